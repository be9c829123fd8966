/*
 * Formats dates and amounts as strings for bank payloads: yyyy-MM-dd dates, two-decimal amounts
 * with a dot, and zero-padded amounts in cents.
 */
using System;

namespace Talledex.UAU.BoletoRegistroOnLine.Bibliotecas
{
    public static class ConversoesBoleto
    {
        public static string ToString(DateTime data)
        {
            return data.ToString("yyyy-MM-dd");
        }

        public static string ToString(Double valor)
        {
            // Replacing ',' keeps the output the same in comma-decimal cultures, e.g. 1234.5 gives
            // "1234.50".
            return String.Format("{0:0.00}",valor).Replace(',', '.');
        }

        public static string ToStringPadLeft(this Double valor, int totalWidth, char paddingChar)
        {
            // Stripping the separator yields cents: 12.5 becomes "1250", and with width 10 and '0'
            // the result is "0000001250". The outer {0:000} has no effect on a string argument.
            return String.Format("{0:000}", String.Format("{0:0.00}", valor).Replace(",", "").Replace(".", "")).ToString().PadLeft(totalWidth, paddingChar);
        }

        public static string ToStringPadLeft(this string valor, int totalWidth, char paddingChar)
        {
            return valor.ToString().PadLeft(totalWidth, paddingChar);
        }
    }
}
