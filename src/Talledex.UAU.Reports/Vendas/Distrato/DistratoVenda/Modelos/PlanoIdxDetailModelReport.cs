/*
 * Holds index-plan data for the distrato, namely the plan's date, index and group, plus separate
 * index settings for product correction and installment correction.
 */
using System;

namespace Talledex.UAU.Reports.Vendas.Distrato.DistratoVenda.Modelos
{
    public class PlanoIdxDetailModelReport
    {
        public DateTime? dataPlano { get; set; }

        public string indicePlano { get; set; }

        public int ? grupoPlano { get; set; }

        public int tipoIndicePlano { get; set; }

        public string descricaoIndicePlano { get; set; }

        /// <summary>
        /// The comparison is lifted, so a null or non-positive grupoPlano yields an empty string.
        /// Group 2 with index "X1" and description "Geral" gives "X1 - Geral". The setter discards
        /// writes.
        /// </summary>
        public string descricao
        {
            get { return ( grupoPlano > 0 ) ? indicePlano + " - " + descricaoIndicePlano : string.Empty; }
            set { }
        }

        public int corrigirProduto { get; set; }

        public int comPlanoIdxProduto { get; set; }

        public int grupoIdxProduto { get; set; }

        public string codigoIdxProduto { get; set; }

        public string descricaoIndiceProd { get; set; }

        public int corrigirParcela { get; set; }

        public int comPlanoIdxParcela { get; set; }

        public string codigoIdxParcela { get; set; }

        public string descricaoIndiceParc { get; set; }

    }
}
