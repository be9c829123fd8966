/*
 * Holds one collection charge as a domain aggregate: its amounts, its due, payment and credit
 * dates, the intermediary installment number, and two lists tying it to the posted installments
 * and to the proposal rows it was built from. The constructor fills both lists, so callers can add
 * to them at once, and Dispose only suppresses finalization without freeing anything.
 */
using Talledex.UAU.Cobranca.Services.Interfaces.IntermediarioDigital;
using Talledex.UAU.Cobrancas.Services.Data;
using Talledex.UAU.Repositorio;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Cobrancas.Services.Dominios
{
    public class Boleto : BoletoInfo, IAggregateRoot, IRecebimentoCobIntermediario, IDisposable
    {
        /// <summary>
        /// Numero da parcela do intermediario.
        /// </summary>
        public int Num_pcbIntermediario { get; set; }

        public int NumIntermediario_idc { get; set; }

        /// <summary>
        /// Parcelas lançadas
        /// </summary>
        public List<RecebAutoInfo> Parcelas { get; set; }

        /// <summary>
        /// Proposta que foi usada para gerar a cobrança
        /// </summary>
        public List<PropostaRecebAutoInfo> ParcelasProposta { get; set; }

        public double Valor { get; set; }

        public double ValorOriginal { get; set; }

        public double ValorPago { get; set; }

        public double ValorLiquido { get; set; }

        public double ValorTarifa { get; set; }

        /// <summary>
        /// Data de vencimento original da parcela.
        /// </summary>
        public DateTime DataVencimento { get; set; }

        public DateTime DataPagamento { get; set; }

        public DateTime DataCredito { get; set; }

        public Boleto()
        {
            // Both lists start empty rather than null, though the public setters can still replace
            // them with null.
            Parcelas = new List<RecebAutoInfo>();
            ParcelasProposta = new List<PropostaRecebAutoInfo>();
        }

        public void Dispose()
        {
            GC.SuppressFinalize(this);
        }
    }
}
