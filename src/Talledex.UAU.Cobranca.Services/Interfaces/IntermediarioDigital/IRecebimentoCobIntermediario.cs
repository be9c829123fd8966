using System;

namespace Talledex.UAU.Cobranca.Services.Interfaces.IntermediarioDigital
{
    /// <summary>
    /// Interface dos dados do recebimento da cobrança pelo intermediário digital.
    /// </summary>
    public interface IRecebimentoCobIntermediario : IDisposable
    {
        #region Propriedades

        /// <summary>
        /// Valor.
        /// </summary>
        double Valor { get; set; }

        /// <summary>
        /// Valor original.
        /// </summary>
        double ValorOriginal { get; set; }

        /// <summary>
        /// Valor pago.
        /// </summary>
        double ValorPago { get; set; }

        /// <summary>
        /// Valor líquido.
        /// </summary>
        double ValorLiquido { get; set; }

        /// <summary>
        /// Valor da tarifa.
        /// </summary>
        double ValorTarifa { get; set; }

        /// <summary>
        /// Data de vencimento.
        /// </summary>
        DateTime DataVencimento { get; set; }

        /// <summary>
        /// Data de pagamento.
        /// </summary>
        DateTime DataPagamento { get; set; }

        /// <summary>
        /// Data de crédito.
        /// </summary>
        DateTime DataCredito { get; set; }

        #endregion
    }
}
