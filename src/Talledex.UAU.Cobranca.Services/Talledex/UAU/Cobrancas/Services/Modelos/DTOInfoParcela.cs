/*
 * Flat record of one installment in a charge: its Obra, sale and company keys, its numbering
 * within its group, its due and calculation dates, its amount with discount and surcharge, and
 * whether it is paid in advance.
 */
using Talledex.UAU.Cobranca.Services.Interfaces;
using Talledex.UAU.Repositorio;
using System;

namespace Talledex.UAU.Cobrancas.Services.Modelos
{
    public class DTOInfoParcela : IInfoParcela
    {
        public int IdParcCob { get; set; }

        public string Obra { get; set; }

        public int NumVenda { get; set; }

        public int NumParcela { get; set; }

        public string TipoParcela { get; set; }

        public string DescTipoParcela { get; set; }

        public int NumParcelaGeral { get; set; }

        public int TotalGrupoParcela { get; set; }

        public int Empresa { get; set; }

        public DateTime DataVencimento { get; set; }

        /// <summary>
        /// Money fields are double, so sums of them can pick up binary rounding error.
        /// </summary>
        public double ValorParcela { get; set; }

        public DateTime DataCalculo { get; set; }

        public bool Antecipacao { get; set; }

        public double ValorDesconto { get; set; }

        public double ValorAcrecimo { get; set; }
    }
}
