using Talledex.UAU.Dal.Interfaces.Dto;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Internal, so only this assembly can create it. Every value is nullable except the text date.
    /// </summary>
    internal class SimulacaoProjecaoOrcDTO : ISimulacaoProjecaoOrcDTO
    {
        /// <summary>
        /// Data de solicitação
        /// </summary>
        public string DataSolicitacao { get; set; }

        /// <summary>
        /// Data de pagamento
        /// </summary>
        public DateTime? DataPagamento { get; set; }

        /// <summary>
        /// Quantidade solicitada
        /// </summary>
        public double? QtdeSolicitada { get; set; }

        /// <summary>
        /// Preço
        /// </summary>
        public double? Preco { get; set; }

        /// <summary>
        /// Total
        /// </summary>
        public double? Total { get; set; }

        /// <summary>
        /// Tipo da parcela
        /// </summary>
        public byte? TipoParcela { get; set; }
    }
}
