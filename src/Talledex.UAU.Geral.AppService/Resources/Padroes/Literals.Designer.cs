namespace Talledex.UAU.Geral.AppService.Resources.Padroes
{
    using System.Globalization;
    using System.Resources;

    /// <summary>
    /// Default texts of the part, from Literals.resx. No file of the part reads one yet, so the
    /// .resx holds none.
    /// </summary>
    internal class Literals
    {
        private static ResourceManager resourceMan;

        internal static ResourceManager ResourceManager
        {
            get
            {
                if (resourceMan == null)
                    resourceMan = new ResourceManager("Talledex.UAU.Geral.AppService.Resources.Padroes.Literals", typeof(Literals).Assembly);
                return resourceMan;
            }
        }

        internal static CultureInfo Culture { get; set; }
    }
}
