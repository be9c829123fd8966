using Talledex.UAU.Reports.Core.BaseReports;
using System;
using System.Collections.Generic;
using System.Drawing.Printing;
using System.Linq;
using Talledex.UAU.Reports.Folha.Rubricas.Modelos;
using Talledex.UAU.Reports.Folha.Rubricas.Query;
using Talledex.UAU.Reports.Folha.Enum;

namespace Talledex.UAU.Reports.Folha.Rubricas
{
    /// <summary>
    /// Credit column of RubricasReport, the counterpart of RubricasDebitoReport: the credit items
    /// of the payroll (SqlCredito), filtered by the pEmpresa, pDataFolha and pNumCap parameters
    /// that the parent binds. Its total goes to the parent's TotalCredito.
    /// </summary>
    public class RubricasCreditoReport : UAUReportsObject
    {
        EnumeradoresGerais.EnTipoRelatorioReport tipoRelatorio;
        private List<RubricasCreditoDetailModelReport> creditoDetalhe = new List<RubricasCreditoDetailModelReport>();

        public DevExpress.XtraReports.Parameters.Parameter pEmpresa;
        public DevExpress.XtraReports.Parameters.Parameter pDataFolha;
        public DevExpress.XtraReports.Parameters.Parameter pNumCap;

        public override string TituloReport { get => "Crédito"; }

        public RubricasCreditoReport()
        {
            pEmpresa = new DevExpress.XtraReports.Parameters.Parameter { Name = "pEmpresa", Type = typeof(int), ValueInfo = "0", Visible = false };
            pDataFolha = new DevExpress.XtraReports.Parameters.Parameter { Name = "pDataFolha", Type = typeof(DateTime), Visible = false };
            pNumCap = new DevExpress.XtraReports.Parameters.Parameter { Name = "pNumCap", Type = typeof(int), ValueInfo = "0", Visible = false };
            Parameters.AddRange(new DevExpress.XtraReports.Parameters.Parameter[] { pEmpresa, pDataFolha, pNumCap });

            UAUDataSource.DataSource = typeof(RubricasCreditoModelReport);
            CarregarControles = false;
            RemoverCabecario = true;
            RemoverRodape = true;
            DataMember = "RubricaCreditoDetalhe";
            FilterString = "[Empresa] = ?pEmpresa And [DataFolha] = ?pDataFolha And [NumCap] = ?pNumCap";
            Margins = new Margins(15, 15, 0, 0);
            PageWidth = 400;
            PaperKind = PaperKind.Custom;
            BeforePrint += RubricasCreditoReport_BeforePrint;
        }

        /// <summary>
        /// Same widths as the debit column: 364 for monthly receipts, 370 inside a 390 page for
        /// vacation receipts. Also hands the credit total to the parent report.
        /// </summary>
        private void RubricasCreditoReport_BeforePrint(object sender, PrintEventArgs e)
        {
            if (tipoRelatorio.Equals(EnumeradoresGerais.EnTipoRelatorioReport.ReciboMensal))
                this.PageWidth = 364;
            else if (tipoRelatorio.Equals(EnumeradoresGerais.EnTipoRelatorioReport.ReciboFerias))
                this.PageWidth = 390;

            if (this.MasterReport is RubricasReport master)
                master.TotalCredito = creditoDetalhe.Sum(x => x.ValorRubrica);
        }

        /// <summary>
        /// Requires the keys tipoDeRelatorio, tipoDeFolha, emprObra, numCap, dataInicio and dataFim,
        /// as RubricasDebitoReport does.
        /// </summary>
        public override void Carregar(Dictionary<string, object> parametros)
        {
            tipoRelatorio = (EnumeradoresGerais.EnTipoRelatorioReport)parametros["tipoDeRelatorio"];

            var tpFolha = (EnumeradoresGerais.EnTipoDeFolhaReport)parametros["tipoDeFolha"];
            var empresa = (string)parametros["emprObra"];
            var numCap = (string)parametros["numCap"];
            var dataInicio = (DateTime)parametros["dataInicio"];
            var dataFim = (DateTime)parametros["dataFim"];

            var folhaQueryRubricas = new FactoryQueryRubricas(ReportsConnectionSQL, tpFolha, empresa, numCap, dataInicio, dataFim);

            creditoDetalhe = ReportsConnectionSQL
                            .SQLExecuteToObject<RubricasCreditoDetailModelReport>(folhaQueryRubricas.SqlCredito, "RubricaCreditoDetalhe", folhaQueryRubricas.Parameters.ToArray())
                            .ToList();

            this.StartReport(new RubricasCreditoModelReport()
            {
                RubricaCreditoDetalhe = creditoDetalhe
            });
        }
    }
}
