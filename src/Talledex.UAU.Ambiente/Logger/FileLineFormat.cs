/*
 * Extension methods that assemble one log line step by step. The line starts with a padded
 * severity column, then appends the message, the key, positional parameters, dictionary data and a
 * short exception summary, each after a " | " separator and only when present. CreateLineLog runs
 * last: it flattens line breaks and tabs and prefixes the time. The exception summary reports the
 * assembly file, type, method and stack line of the chosen exception, followed by its message.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.IO;

namespace Talledex.UAU.Ambiente.Logger
{
    internal static class FileLineFormat
    {
        /// <summary>
        /// Separator placed between the time and every optional segment.
        /// </summary>
        private const string TAG_SEPARADOR = "|";

        public static string CreateLineLog(this string message)
        {
            // "\r\n" is replaced before "\n" and "\r" so a Windows line break becomes one space,
            // not two. The double-space pass runs once over the string, so three spaces in a row
            // end up as two.
            message = message
                .Replace("\r\n", " ")
                .Replace("\n", " ")
                .Replace("\r", " ")
                .Replace("\t", " ")
                .Replace("  ", " ")
                .Replace(Environment.NewLine, " ");

            // The message is substituted last into a fixed template, so braces inside it need no
            // escaping as they would with string.Format. Example: "abc" logged at 14:05:09 gives
            // "14:05:09 | abc".
            return "{0} {1} {2}"
                .Replace("{0}", DateTime.Now.ToString("HH:mm:ss"))
                .Replace("{1}", FileLineFormat.TAG_SEPARADOR)
                .Replace("{2}", message);
        }

        public static string FormatItemLineLog(this UAULoggerType input, string message)
        {
            // The severity name is padded to the longest enum name so columns line up. The pad
            // width includes the two surrounding spaces.
            Int32 length = Enum.GetValues(typeof(UAULoggerType)).Cast<UAULoggerType>().Max(x => x.ToString().Length);
            // If Information (11 letters) is the longest name, the width is 13 and " Sql " gets
            // eight trailing spaces. The padded text then goes to the string overload with no
            // name, which appends " | message" only when the message is not empty.
            return (string.Format(" {0} ", input)).PadRight(length + 2, ' ').FormatItemLineLog(message);
        }

        /// <summary>
        /// With no name this appends " | message", and with a name it appends " | name : message".
        /// An empty or null message leaves the input unchanged even when a name is given, so a null
        /// key adds no "CHAVE" segment.
        /// </summary>
        public static string FormatItemLineLog(this string input, string message, string name = null)
        {
            if (!string.IsNullOrEmpty(message) && string.IsNullOrEmpty(name))
                input = input + " "+FileLineFormat.TAG_SEPARADOR + " " + message;
            else if (!string.IsNullOrEmpty(message) && !string.IsNullOrEmpty(name))
                input = input + " "+FileLineFormat.TAG_SEPARADOR+" " + name + " : " + message;
            return input;
        }

        /// <summary>
        /// A null array adds nothing, while an empty array still adds "PARAMETROS = [  ]".
        /// </summary>
        public static string FormatItemLineLog(this string message, object[] parameters = null)
        {
            string messageLog = message;
            if (parameters != null)
                messageLog = messageLog + " "+FileLineFormat.TAG_SEPARADOR+" " + parameters.ObjectParametersToString();
            return messageLog;
        }

        public static string FormatItemLineLog(this string message, Dictionary<string, object> parameters = null)
        {
            string messageLog = message;
            if (parameters != null)
                messageLog = messageLog + " "+FileLineFormat.TAG_SEPARADOR+" " + parameters.ObjectDictionaryToString();
            return messageLog;
        }

        public static string FormatItemLineLog(this string message, Exception exception = null)
        {
            string messageLog = message;
            if (exception != null)
                messageLog = messageLog + " "+FileLineFormat.TAG_SEPARADOR+" " + exception.ObjectExceptionToString();
            return messageLog;
        }

        /// <summary>
        /// Formatação de array de parâmetros 
        /// </summary>
        public static string ObjectParametersToString(this Object[] parameters)
        {
            // Each element is keyed by its index. Example: {"a", 5} gives PARAMETROS = [ "0":"a",
            // "1":"5" ], and a null element prints as an empty value.
            return "PARAMETROS = [ " + string.Join(", ", parameters.Select((x, i) => string.Format("\"{0}\":\"{1}\"", i, x)).ToArray()) + " ]";
        }

        /// <summary>
        /// Formatação de dicionario de string, para chave e valores
        /// </summary>
        public static string ObjectDictionaryToString(this Dictionary<string, object> parameters)
        {
            // Example: {"Servidor": "srv"} gives DADOS = [ "Servidor":"srv" ]. Keys and values are
            // inserted without escaping, so quotes inside them appear as is.
            return "DADOS = [ " + string.Join(", ", parameters.Select(x => string.Format("\"{0}\":\"{1}\"", x.Key, x.Value)).ToArray()) + " ]";
        }

        /// <summary>
        /// Formatacao da exceção para string curta
        /// </summary>
        public static string ObjectExceptionToString(this Exception exception)
        {
            // Walks the inner-exception chain and keeps the deepest inner exception whose stack
            // trace mentions "talledex." or "uau.". If none matches, it stays on the outermost
            // exception.
            Exception inicioOrigem = exception;
            while (exception != null)
            {
                // The match is case-insensitive because the trace is lowered first. The outermost
                // exception's own trace is never tested; it is only the default.
                if (exception.InnerException != null && !string.IsNullOrEmpty(exception.InnerException.StackTrace))
                    if (exception.InnerException.StackTrace.ToLower().IndexOf("talledex.") > -1 ||
                        exception.InnerException.StackTrace.ToLower().IndexOf("uau.") > -1)
                        inicioOrigem = exception.InnerException;
                exception = exception.InnerException;
            }

            // Builds "file - type - method", for example "Core.dll - Pedido - Salvar", leaving out
            // any part whose source is null.
            String eLocal = string.Empty;
            if (inicioOrigem.TargetSite != null)
            {
                if (inicioOrigem.TargetSite.DeclaringType != null)
                {
                    if (inicioOrigem.TargetSite.DeclaringType.Assembly != null)
                        eLocal += Path.GetFileName(inicioOrigem.TargetSite.DeclaringType.Assembly.Location);
                    eLocal = eLocal + (string.IsNullOrEmpty(eLocal) ? string.Empty : " - ") + inicioOrigem.TargetSite.DeclaringType.Name;
                }
                eLocal = eLocal + (string.IsNullOrEmpty(eLocal) ? string.Empty : " - ") + inicioOrigem.TargetSite.Name;
            }

            int eNumLinha = inicioOrigem.GetLineNumber();
            // Only -1 is skipped, so the 0 from a failed parse still adds " - Line: 0". With
            // nothing else in the location, the bare number is used, giving "42 - message".
            if (eNumLinha > -1)
                eLocal = eLocal + (string.IsNullOrEmpty(eLocal) ? string.Empty : " - Line: ") + eNumLinha;

            if (string.IsNullOrEmpty(eLocal))
                return inicioOrigem.Message;
            else
                return eLocal + " - " + inicioOrigem.Message;
        }

        /// <summary>
        /// Takes the first stack-trace line and reads the number in the last ':' field, for example
        /// "...cs:line 42" gives 42. Returns -1 when there is no trace or no ':' field, and 0 when
        /// parsing fails.
        /// </summary>
        private static int GetLineNumber(this Exception ex)
        {
            string eStackTrace = ex.StackTrace;
            int eNumLinha = -1;
            if (!string.IsNullOrEmpty(eStackTrace))
            {
                // The first line of a stack trace is the frame where the exception was thrown.
                string[] eLines = eStackTrace.Split((Char[])new Char[] { '\n' });
                if (eLines.Length > 0)
                {
                    // A frame with no file information, such as "at A.B()", has no ':' and keeps
                    // -1.
                    string[] eLineFinal = eLines[0].Split((Char[])new Char[] { ':' });

                    if (eLineFinal.Length >= 2)
                        Int32.TryParse(eLineFinal[eLineFinal.Length - 1].Trim().Split(' ').Last(), out eNumLinha);
                }
            }
            return eNumLinha;
        }
    }
}
