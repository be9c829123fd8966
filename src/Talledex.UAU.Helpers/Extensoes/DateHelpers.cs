using System;

namespace Talledex.UAU.Helpers.Extensoes
{
    public static class DateHelpers
    {
        /// <summary>
        /// Faz a formataçao de datas MM/dd/yyyy para uso no SQL Server
        /// </summary>
        /// <param name="value"></param>
        /// <returns>String de uma data no formato MM/dd/yyyy para comparação com o campo DateTime do SQL Server, ou nulo para a data mínima.</returns>
        public static string FormatarDataBD(this DateTime value, bool dataComHora = false)
        {
            // DateTime.MinValue means no date and gives null, which callers must handle before
            // building SQL.
            if (value.Equals(DateTime.MinValue))
                return null;

            // The result is already quoted, for example 03/07/2024 gives '03/07/2024'. It pairs
            // with the SET DATEFORMAT MDY sent by SqlServerPersistence.
            return (dataComHora)
                ? "'" + value.ToString("MM/dd/yyyy HH:mm:ss") + "'"
                : "'" + value.ToString("MM/dd/yyyy") + "'";
        }

        /// <summary>
        /// Informar o primeiro dia do mês para uma determinada data
        /// </summary>
        /// <param name="value">Informar uma data.</param>
        /// <returns>Data do primeiro dia do mês para uma data informada.</returns>
        public static DateTime RetornaPrimeiroDiaDoMes(this DateTime value)
        {
            return new DateTime(value.Year, value.Month, 1);
        }

        /// <summary>
        /// Informar o último dia do mês para uma determinada data
        /// </summary>
        /// <param name="value">Informar uma data.</param>
        /// <returns>Data do último dia do mês para uma data informada.</returns>
        public static DateTime RetornaUltimoDiaDoMes(this DateTime value)
        {
            // DaysInMonth handles leap years: February 2024 gives the 29th, February 2023 the
            // 28th.
            return new DateTime(value.Year, value.Month, DateTime.DaysInMonth(value.Year, value.Month));
        }
    }
}
