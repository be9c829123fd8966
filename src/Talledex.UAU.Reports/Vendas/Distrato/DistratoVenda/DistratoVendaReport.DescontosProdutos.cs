/*
 * Fills the sales-cancellation report's discount and surcharge total labels, attaches a loaded
 * products subreport to the main report, and disposes the designer components together with the
 * base report.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using DevExpress.XtraReports.UI;
using Talledex.UAU.Reports.Core.BaseReports;
using Talledex.UAU.Reports.Vendas.Distrato.DistratoVenda.Modelos;


namespace Talledex.UAU.Reports.Vendas.Distrato.DistratoVenda
{
    public partial class DistratoVendaReport : UAUReportsObject
    {
        private void CalcularTotalDescAcres(List<DescontosDetailModelReport> descontos)
        {
            // Entries with tipo 0 count as discounts and every other tipo value counts as a
            // surcharge, so the two sums never overlap; an empty list shows 0.00.
            xrTotalDescontos.Text = descontos.Where(d => d.tipo == 0).Sum(d => d.totalDesconto).ToString("N");
            xrTotalAcrescimos.Text = descontos.Where(d => d.tipo != 0).Sum(d => d.totalDesconto).ToString("N");
        }

        private void CarregarProdutos(Dictionary<string, object> parametros) 
        {
            try
            {
                var produtos = new ProdutosReport();
                produtos.Carregar(parametros);
                xrProdutos.ReportSource = produtos;
                // DataMember is set on the ReportSource assigned just above, after Carregar has
                // loaded it from the same parameters.
                xrProdutos.ReportSource.DataMember = "Produtos";
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        protected override void Dispose(bool disposing)
        {
            // Designer components are released only on explicit disposal, not during finalization.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
    }
}
