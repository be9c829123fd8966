using System;
using System.Text;

namespace Talledex.UAU.Helpers
{
    public static class StringBuilderLogExtensions
    {
        /// <summary>
        /// Appends one log line stamped with the current date and time, as "date , text".
        /// </summary>
        public static StringBuilder AppendLog(this StringBuilder log, string texto)
        {
            return log.AppendLine($"{DateTime.Now} , {texto}");
        }
    }
}
