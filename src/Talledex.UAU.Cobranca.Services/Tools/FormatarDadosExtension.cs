/*
 * Extension helpers that turn dates and amounts into the text shapes bank payloads use and read
 * such text back, returning 0 instead of throwing for unparsable numbers.
 */
using System;
using System.Globalization;

namespace Talledex.UAU.Cobranca.Services.Tools
{
    public static class FormatarDadosExtension
    {
        static public string FormatarDataParaString(this DateTime data)
        {
            return data.ToString("yyyy-MM-dd");
        }

        static public string FormatarDataParaStringBradesco(this DateTime data)
        {
            return data.Date.ToString("dd-MM-yyyy");
        }

        static public string FormatarDataParaStringPJBank(this DateTime data)
        {
            // In a custom format "/" stands for the current culture's date separator, so slashes
            // appear only under cultures that use them.
            return data.ToString("MM/dd/yyyy");
        }

        static public string FormatarValorParaString(this double valor)
        {
            // Rounds to two decimals in the current culture, then swaps a comma for a dot: 1234.5
            // under a comma culture gives "1234,50" and then "1234.50".
            return (string.Format("{0:0.00}", valor)).Replace(',', '.');
        }

        static public string FormatarValorParaString(this decimal valor)
        {
            return (string.Format("{0:0.00}", valor)).Replace(',', '.');
        }

        static public DateTime FormatarStringParaDatetimePJBank(this string data)
        {
            DateTime dataFormatada = DateTime.ParseExact(data, "MM/dd/yyyy", CultureInfo.InvariantCulture);
            return new DateTime(dataFormatada.Year, dataFormatada.Month, dataFormatada.Day);
        }

        static public double FormatarStringParaDouble(this string valor)
        {
            double val = 0;
            // Failure, including null, leaves val at 0; the invariant culture reads "1,234.50" as
            // 1234.5.
            double.TryParse(valor, NumberStyles.Number | NumberStyles.AllowCurrencySymbol, CultureInfo.InvariantCulture, out val);

            return val;
        }

        static public string ToStringPadLeft(this double valor, int totalWidth, char paddingChar)
        {
            // Two-decimal text with commas removed, padded on the left: under a comma culture 12.5
            // becomes "1250", and width 8 with '0' gives "00001250".
            return (string.Format("{0:000}", string.Format("{0:0.00}", valor).Replace(",", ""))).ToString().PadLeft(totalWidth, paddingChar);
        }

        static public int StringToInt(this string valor)
        {
            int valorConvertido = 0;
            int.TryParse(valor, out valorConvertido);

            return valorConvertido;
        }

        static public string ToStringPadLeft(string valor, int totalWidth, char paddingChar)
        {
            return valor.ToString().PadLeft(totalWidth, paddingChar);
        }

        static public byte[] FormatarBase64ParaBytes(this string valor)
        {
            return Convert.FromBase64String(valor);
        }

    }
}
