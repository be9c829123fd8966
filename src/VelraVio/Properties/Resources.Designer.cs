namespace VelraVio.Properties
{
    using System.Drawing;
    using System.Globalization;
    using System.Resources;

    /// <summary>
    /// Images of the main window's buttons, from Resources.resx. The icon files are not in the
    /// repository, so the .resx holds none and each property gives null (a button without image).
    /// </summary>
    internal class Resources
    {
        private static ResourceManager resourceMan;

        internal static ResourceManager ResourceManager
        {
            get
            {
                if (resourceMan == null)
                    resourceMan = new ResourceManager("VelraVio.Properties.Resources", typeof(Resources).Assembly);
                return resourceMan;
            }
        }

        internal static CultureInfo Culture { get; set; }

        internal static Bitmap LoadMap_16x16 => (Bitmap)ResourceManager.GetObject("LoadMap_16x16", Culture);

        internal static Bitmap IDE_16x16 => (Bitmap)ResourceManager.GetObject("IDE_16x16", Culture);

        internal static Bitmap AjustarModulos_16x16 => (Bitmap)ResourceManager.GetObject("AjustarModulos_16x16", Culture);

        internal static Bitmap PackageProduct_16x16 => (Bitmap)ResourceManager.GetObject("PackageProduct_16x16", Culture);

        internal static Bitmap CopyModelDifferences_16x16 => (Bitmap)ResourceManager.GetObject("CopyModelDifferences_16x16", Culture);
    }
}
