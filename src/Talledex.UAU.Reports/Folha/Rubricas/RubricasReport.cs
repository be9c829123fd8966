/*
 * Lays out a two-column section with credit entries on the left and debit entries on the right,
 * plus a footer showing the net amount. Carregar hands the same parameter dictionary to both
 * subreports, runs the main query for the "Rubrica" rows and starts the report with them. Before
 * printing, the layout is resized for the report type. The footer fills pTotalLiquido with
 * TotalCredito minus TotalDebito. After printing, both subreports' row counts are passed to the
 * master ReciboPagamentoReport.
 */
namespace Talledex.UAU.Reports.Folha.Rubricas {
    #region Using References
    using Talledex.UAU.Reports.Core.BaseReports;
    using Talledex.UAU.Reports.Folha.Enum;
    using Talledex.UAU.Reports.Folha.Recibo_pagamento;
    using Talledex.UAU.Reports.Folha.Rubricas.Modelos;
    using Talledex.UAU.Reports.Folha.Rubricas.Query;
    using System;
    using System.Collections.Generic;
    using System.Drawing.Printing;
    using System.Linq;
    using static Talledex.UAU.Reports.Folha.Enum.EnumeradoresGerais;
    #endregion


    public partial class RubricasReport : UAUReportsObject {
        /// <summary>
        /// Set by Carregar and read later by RubricasReport_BeforePrint, so Carregar must run
        /// before the report prints.
        /// </summary>
        EnTipoRelatorioReport tipoRelatorio;
        /// <summary>
        /// Public totals read by ReportFooter_BeforePrint to compute the net amount.
        /// </summary>
        public double TotalCredito = 0;
        public double TotalDebito = 0;
        public double SizeHeigthSubReportDetailsProv = 0;

        #region Constructor
       
        public RubricasReport() {
            InitializeComponent();
        }

        #endregion
        #region Methods
        
        public override void Carregar(Dictionary<String, Object> parametros) {
            try {
                // Each cast throws if its key is missing from the dictionary or holds a different
                // type.
                tipoRelatorio = (EnTipoRelatorioReport)parametros["tipoDeRelatorio"];

                EnTipoDeFolhaReport tipoDeFolha = (EnTipoDeFolhaReport)parametros["tipoDeFolha"];
                string codigoEmpresa = (string)parametros["emprObra"];
                string numCap = (string)parametros["numCap"];
                DateTime dataInicio = (DateTime)parametros["dataInicio"];
                DateTime dataFim = (DateTime)parametros["dataFim"];
                // Both subreports get the whole dictionary and load their own data before the main
                // query runs.
                CarregarSubRubricasCredito(parametros);
                CarregarSubRubricasDebito(parametros);
                FactoryQueryCalculos query = new FactoryQueryCalculos(ReportsConnectionSQL, tipoDeFolha, codigoEmpresa, numCap, dataInicio, dataFim);

                // The rows are registered as "Rubrica", the report's DataMember. The designer
                // filter keeps only rows whose Empresa, DataFolha and NumCap match the bound
                // parameters.
                List<RubricasDetailModelReport> rubrica = ReportsConnectionSQL.SQLExecuteToObject<RubricasDetailModelReport>(query.SqlPrincipal, "Rubrica", query.Parameters.ToArray()).ToList();

                RubricasModelReport rubricaCalculo = new RubricasModelReport {
                    Rubrica = rubrica.ToList()
                };

                StartReport(rubricaCalculo);

            } catch (Exception) {

                // Rethrows unchanged, so the caller sees the original exception and stack trace.
                throw;
            }
        }

        private void CarregarSubRubricasDebito(Dictionary<String, Object> parametros)
        {
            RubricasDebitoReport report = new RubricasDebitoReport();
            report.Carregar(parametros);

            // The loaded instance replaces the one created in the designer. The DataMember is
            // therefore set on the new source afterwards.
            SubRubricasDebito.ReportSource = report;
            SubRubricasDebito.ReportSource.DataMember = "RubricaDebitoDetalhe";
        }

        private void CarregarSubRubricasCredito(Dictionary<String, Object> parametros)
        {
            RubricasCreditoReport report = new RubricasCreditoReport();
            report.Carregar(parametros);

            SubRubricasCredito.ReportSource = report;
            SubRubricasCredito.ReportSource.DataMember = "RubricaCreditoDetalhe";
        }
        #endregion

        public override string TituloReport => "Rubricas";

        private void RubricasReport_BeforePrint(object sender, PrintEventArgs e)
        {
            // Widths add up to the page width: for ReciboMensal, 364 + 10 + 364 = 738. The debit
            // column and the total start at 374. For ReciboFerias the sum is 370 + 10 + 370 = 750.
            // Any other type keeps the designer layout: 360-wide columns, debit at 362, page width
            // 780.
            if (tipoRelatorio.Equals(EnTipoRelatorioReport.ReciboMensal))
            {
                PageWidth = 738;

                SubRubricasCredito.WidthF = 364;
                SubRubricasDebito.WidthF = 364;
                SubRubricasDebito.LeftF = SubRubricasCredito.WidthF + 10;

                xrTotalLiquido.WidthF = 364;
                xrTotalLiquido.LeftF = SubRubricasCredito.WidthF + 10;

                xrLineCredito.WidthF = 364;
                xrLineDebito.WidthF = 364;
                xrLineDebito.LeftF = SubRubricasCredito.WidthF + 10;

                return;
            }

            if (tipoRelatorio.Equals(EnTipoRelatorioReport.ReciboFerias))
            {
                PageWidth = 750;

                SubRubricasCredito.WidthF = 370;
                SubRubricasDebito.WidthF = 370;
                SubRubricasDebito.LeftF = SubRubricasCredito.WidthF + 10;

                xrTotalLiquido.WidthF = 370;
                xrTotalLiquido.LeftF = SubRubricasCredito.WidthF + 10;

                xrLineCredito.WidthF = 370;
                xrLineDebito.WidthF = 370;
                xrLineDebito.LeftF = SubRubricasCredito.WidthF + 10;

                return;
            }
        }

        /// <summary>
        /// Needs a ReciboPagamentoReport as MasterReport. With any other master, the as cast gives
        /// null and the assignment throws NullReferenceException.
        /// </summary>
        private void RubricasReport_AfterPrint(object sender, EventArgs e)
        {
            (MasterReport as ReciboPagamentoReport).SizeHeigthSubReportDetailsProv = SubRubricasCredito.ReportSource.RowCount;
            (MasterReport as ReciboPagamentoReport).SizeHeigthSubReportDetailsDesc = SubRubricasDebito.ReportSource.RowCount;

        }

        /// <summary>
        /// Example: credits 1500 and debits 320.5 give 1179.5. The bound cell prints it with the
        /// format #,##0.00 as 1,179.50, with culture-dependent separators.
        /// </summary>
        private void ReportFooter_BeforePrint(object sender, PrintEventArgs e)
        {
            pTotalLiquido.Value = 0;
            pTotalLiquido.Value = TotalCredito - TotalDebito;
        }
    }
}
