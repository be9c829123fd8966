/*
 * Returns the text between the first occurrence of a start marker and the first occurrence of an
 * end marker.
 */
using System;

namespace Talledex.UAU.BoletoRegistroOnLine.Bibliotecas
{
    public static class TextHelper
    {
        public static string SubstringBetween(this string texto, string textoInicial, string textoFinal)
        {
            int indice = texto.IndexOf(textoInicial) + textoInicial.Length;

            int indiceFinal = texto.IndexOf(textoFinal);

            // Example: "a[b]" with "[" and "]" gives indice 2 and indiceFinal 3, so the result is
            // "b". An end marker before the start returns "".
            if (indiceFinal < indice)
            {
                return "";
            }

            return texto.Substring(indice, indiceFinal - indice);
        }
    }
}
