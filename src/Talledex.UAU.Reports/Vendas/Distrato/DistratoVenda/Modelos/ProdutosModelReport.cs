/*
 * Internal wrapper that exposes the product rows as one collection for report binding.
 */
using System.Collections.Generic;

namespace Talledex.UAU.Reports.Vendas.Distrato.DistratoVenda.Modelos
{
    internal class ProdutosModelReport
    {
        /// <summary>
        /// Starts with an empty list, so a new instance has a non-null collection before any
        /// assignment.
        /// </summary>
        public ProdutosModelReport()
        {
            Produtos = new List<ProdutosDetailModelReport>();
        }

        public ICollection<ProdutosDetailModelReport> Produtos { get; set; }
    }
}
