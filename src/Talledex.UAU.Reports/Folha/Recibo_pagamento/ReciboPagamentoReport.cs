using DevExpress.XtraReports.UI;
using Talledex.UAU.Reports.Core.BaseReports;
using Talledex.UAU.Reports.Folha.Enum;
using Talledex.UAU.Reports.Folha.Query;
using Talledex.UAU.Reports.Folha.Recibo_pagamento.Modelos;
using Talledex.UAU.Reports.Folha.Rubricas;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.Reports.Folha.Recibo_pagamento
{
    /// <summary>
    /// Pay slip: one slip per employee and payroll (FactoryQueryRecibo), with the credit and debit
    /// items of RubricasReport as a sub-report. RubricasReport writes back how many rows each of
    /// its columns printed, so the slip can size its details area.
    /// </summary>
    public class ReciboPagamentoReport : UAUReportsObject
    {
        /// <summary>Rows printed by the credit (earnings) column of the sub-report.</summary>
        public double SizeHeigthSubReportDetailsProv { get; set; }

        /// <summary>Rows printed by the debit (deductions) column of the sub-report.</summary>
        public double SizeHeigthSubReportDetailsDesc { get; set; }

        private XRSubreport SubRubricas;

        public override string TituloReport => "Recibo de Pagamento";

        public ReciboPagamentoReport()
        {
            SubRubricas = new XRSubreport { Name = "SubRubricas" };
            Detalhes.Controls.Add(SubRubricas);
            UAUDataSource.DataSource = typeof(ReciboPagamentoModelReport);
            CarregarControles = false;
            RemoverCabecario = true;
            DataMember = "ReciboPagamento";
        }

        /// <summary>
        /// Requires the keys tipoDeRelatorio, tipoDeFolha, emprObra, numCap, dataInicio and dataFim
        /// (the ones RubricasReport reads too); tipoSalario is optional and defaults to all.
        /// </summary>
        public override void Carregar(Dictionary<string, object> parametros)
        {
            var tipoDeFolha = (EnumeradoresGerais.EnTipoDeFolhaReport)parametros["tipoDeFolha"];
            var tipoSalario = parametros.ContainsKey("tipoSalario")
                ? (EnumeradoresGerais.EnTipoSalarioReport)parametros["tipoSalario"]
                : EnumeradoresGerais.EnTipoSalarioReport.Todos;
            var empresa = (string)parametros["emprObra"];
            var numCap = (string)parametros["numCap"];
            var dataInicio = (DateTime)parametros["dataInicio"];
            var dataFim = (DateTime)parametros["dataFim"];

            var query = new FactoryQueryRecibo(ReportsConnectionSQL, tipoDeFolha, tipoSalario, empresa, numCap, dataInicio, dataFim);

            var recibo = ReportsConnectionSQL
                        .SQLExecuteToObject<ReciboPagamentoDetailModelReport>(query.SqlRecibo, "ReciboPagamento", query.Parameters.ToArray())
                        .ToList();

            var rubricas = new RubricasReport();
            rubricas.Carregar(parametros);
            SubRubricas.ReportSource = rubricas;

            StartReport(new ReciboPagamentoModelReport
            {
                ReciboPagamento = recibo
            });
        }
    }
}
