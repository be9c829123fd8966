using System;

namespace Talledex.UAU.Cobranca.Services.Interfaces
{
    /// <summary>
    /// Due-date data for a charge.
    /// </summary>
    public interface ICalendario
    {
        /// <summary>
        /// Data de vencimento
        /// </summary>
        DateTime DataVencimento { get; set; }
    }
}
