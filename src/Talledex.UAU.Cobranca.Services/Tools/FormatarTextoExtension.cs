/*
 * String helpers that clean description text, split certificate text at its first "-----" marker
 * and strip diacritics.
 */
using System;
using System.Linq;
using System.Text;
using System.Globalization;

namespace Talledex.UAU.Cobranca.Services.Tools
{
    public static class FormatarTextoExtension
    {
        static public string TratarDescricao(this string texto)
        {
            texto = texto.Replace("'", "`").Replace("\"", "`").Replace("|", " ").Replace("\u0090", " ");
            return texto;
        }

        public static string RemoverSecret(this string texto)
        {
            if (!string.IsNullOrWhiteSpace(texto))
            {
                var indexSecret = texto.IndexOf("-----", StringComparison.Ordinal);

                // A marker at index 0 or none at all (-1) returns the whole text; otherwise only
                // what precedes it.
                if (indexSecret <= 0) return texto;

                var certificado = texto.Substring(0, indexSecret);

                return certificado;
            }

            return string.Empty;
        }

        public static string ObterBeginRequest(this string texto)
        {
            if (!string.IsNullOrWhiteSpace(texto))
            {
                var indexSecret = texto.IndexOf("-----");

                // With no marker IndexOf returns -1 and Substring throws
                // ArgumentOutOfRangeException.
                var certificado = texto.Substring(indexSecret);

                return certificado;
            }

            return string.Empty;
        }

        public static string RemoverAcentuacao(this string text)
        {
            // FormD splits letters from their accents, which are then dropped: "ação" becomes
            // "acao".
            return new string(text.Normalize(NormalizationForm.FormD)
                .Where(ch => char.GetUnicodeCategory(ch) != UnicodeCategory.NonSpacingMark).ToArray());
        }
    }
}
