using Talledex.UAU.Cobrancas.Services.Data;
using Talledex.UAU.Repositorio;
using System.Collections.Generic;

namespace Talledex.UAU.Cobrancas.Services.Dominios
{
    /// <summary>
    /// Aggregate root for a PIX transaction, holding the instalments and the proposal instalments
    /// it was built from.
    /// </summary>
    public class TransacaoPix : PixTransacaoCobInfo, IAggregateRoot
    {
        /// <summary>
        /// Both lists are allocated so a new transaction can be filled or enumerated immediately.
        /// </summary>
        public TransacaoPix()
        {
            Parcelas = new List<ParcelaPix>();
            ParcelasProposta = new List<ParcelaPropostaPix>();
        }

        /// <summary>
        /// Parcelas tratadas pelo PIX
        /// </summary>
        public List<ParcelaPix> Parcelas { get; set; }

        /// <summary>
        /// Proposta que foi usada para gerar a cobrança PIX
        /// </summary>
        public List<ParcelaPropostaPix> ParcelasProposta { get; set; }
    }
}
