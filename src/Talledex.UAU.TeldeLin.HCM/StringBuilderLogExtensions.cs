using System.Text;

namespace Talledex.UAU.TeldeLin.HCM
{
    /// <summary>
    /// Log lines of the HCM integration, stamped with the date and time as the helpers' AppendLog does.
    /// </summary>
    internal static class StringBuilderLogExtensions
    {
        public static StringBuilder AppendLog(this StringBuilder log, string texto)
        {
            return Talledex.UAU.Helpers.StringBuilderLogExtensions.AppendLog(log, texto);
        }

        public static StringBuilder AppendLogFormat(this StringBuilder log, string formato, params object[] args)
        {
            return AppendLog(log, string.Format(formato, args));
        }
    }
}
