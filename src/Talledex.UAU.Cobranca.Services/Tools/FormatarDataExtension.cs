/*
 * Date helpers for UTC-style text and for time remaining until a given date.
 */
using System;

namespace Talledex.UAU.Cobranca.Services.Tools
{
    static class FormatarDataExtension
    {
        public static string UtcDateToString(this DateTime Date)
        {
            // Appends Z to the sortable form without converting, so the value must already be UTC.
            return string.Format("{0}Z", Date.ToString("s"));
        }

        static public TimeSpan ObterDiferencaEntreDatas(this DateTime dataFinal)
        {
            var dataInicial = DateTime.Now;

            return dataFinal.Subtract(dataInicial);
        }

        static public double ObterDiferencaEntreDatasEmSegundos(this DateTime dataFinal)
        {
            DateTime dataInicial = DateTime.Now;
            // The target is dataFinal plus 23h55m59s, measured from DateTime.Now; a midnight value
            // means 23:55:59 that same day.
            dataFinal = dataFinal.AddHours(23);
            dataFinal = dataFinal.AddMinutes(55);
            dataFinal = dataFinal.AddSeconds(59);

            return Math.Round(dataFinal.Subtract(dataInicial).TotalSeconds);
        }
    }
}
