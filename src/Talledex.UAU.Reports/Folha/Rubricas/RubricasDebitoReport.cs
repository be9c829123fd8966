/*
 * Loads payroll item rows from a debit query, and lays them out as a narrow table with a running
 * total. Carregar reads the filter values and stores the receipt type. It runs the query built by
 * FactoryQueryRubricas and hands the rows to StartReport inside a master model. Before printing,
 * the stored receipt type picks the page and control widths. When the footer total is computed, it
 * is written to TotalDebito on the hosting RubricasReport, so this report must run as a subreport
 * of one.
 */
using Talledex.UAU.Reports.Core.BaseReports;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Printing;
using DevExpress.XtraReports.UI;
using Talledex.UAU.Reports.Folha.Rubricas.Modelos;
using Talledex.UAU.Reports.Folha.Rubricas.Query;
using System.Linq;
using UAU.Reports.Folha.Rubricas.Extensions;
using Talledex.UAU.Reports.Folha.Enum;

namespace Talledex.UAU.Reports.Folha.Rubricas
{
    public class RubricasDebitoReport : UAUReportsObject
    {
        /// <summary>
        /// Set only by Carregar and read in BeforePrint, so Carregar must run before printing;
        /// until then it holds the enum's default value.
        /// </summary>
        EnumeradoresGerais.EnTipoRelatorioReport tipoRelatorio;
        private IContainer components = null;
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        public override string TituloReport { get => "Débito"; }

        public RubricasDebitoReport()
        {
            InitializeComponent();
        }

        /// <summary>
        /// ReciboMensal sets the page and all five width-bearing controls to 364, and ReciboFerias
        /// sets the page to 390 and the controls to 370. Any other type keeps the designer sizes:
        /// page 400, controls 370.
        /// </summary>
        private void RubricasDebitoReport_BeforePrint(object sender, PrintEventArgs e)
        {
            if (tipoRelatorio.Equals(EnumeradoresGerais.EnTipoRelatorioReport.ReciboMensal))
            {
                this.PageWidth = 364;
                this.xrLblDescontos.WidthF = 364;
                this.xrLblTitulo.WidthF = 364;
                this.xrTableValores.WidthF = 364;
                this.xrTableDescricao.WidthF = 364;
                this.xrTotalDesconto.WidthF = 364;
            }
            else if (tipoRelatorio.Equals(EnumeradoresGerais.EnTipoRelatorioReport.ReciboFerias))
            {
                this.PageWidth = 390;
                this.xrLblDescontos.WidthF = 370;
                this.xrLblTitulo.WidthF = 370;
                this.xrTableValores.WidthF = 370;
                this.xrTableDescricao.WidthF = 370;
                this.xrTotalDesconto.WidthF = 370;
            }
        }

        /// <summary>
        /// Each of the six keys must be present with the exact type cast here. A missing key throws
        /// KeyNotFoundException, a wrong type throws InvalidCastException, and the catch rethrows
        /// either one unchanged.
        /// </summary>
        public override void Carregar(Dictionary<string, object> parametros)
        {
            try
            {
                tipoRelatorio = (EnumeradoresGerais.EnTipoRelatorioReport)parametros["tipoDeRelatorio"];

                var tpFolha = (EnumeradoresGerais.EnTipoDeFolhaReport)parametros["tipoDeFolha"];
                var empresa = (string)parametros["emprObra"];
                var numCap = (string)parametros["numCap"];
                var dataInicio = (DateTime)parametros["dataInicio"];
                var dataFim = (DateTime)parametros["dataFim"];

                var folhaQueryRubricas = new FactoryQueryRubricas(ReportsConnectionSQL, tpFolha, empresa, numCap, dataInicio, dataFim);

                // The rows land in RubricaDebitoDetalhe, which is the report's DataMember, so each
                // row prints as one detail band. These rows also pass through FilterString against
                // pEmpresa, pDataFolha and pNumCap.
                var DebitoDetalhe = ReportsConnectionSQL
                                .SQLExecuteToObject<RubricasDebitoDetailModelReport>(folhaQueryRubricas.SqlDebito, "RubricaDebitoDetalhe", folhaQueryRubricas.Parameters.ToArray())
                                .ToList();

                var DebitoMasterModel = new RubricasDebitoModelReport()
                {
                    RubricaDebitoDetalhe = DebitoDetalhe.ToList()
                };

                this.StartReport(DebitoMasterModel);
            }
            catch (Exception)
            {
                throw;
            }
        }

        #region Component Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        
        private void InitializeComponent()
        {
            DevExpress.XtraReports.UI.XRSummary xrSummary1 = new DevExpress.XtraReports.UI.XRSummary();
            DevExpress.XtraReports.UI.XRSummary xrSummary2 = new DevExpress.XtraReports.UI.XRSummary();
            this.xrTableValores = new DevExpress.XtraReports.UI.XRTable();
            this.xrTableRow4 = new DevExpress.XtraReports.UI.XRTableRow();
            this.xrTableCell1 = new DevExpress.XtraReports.UI.XRTableCell();
            this.xrCelulaQuantidade = new DevExpress.XtraReports.UI.XRTableCell();
            this.xrCelularValor = new DevExpress.XtraReports.UI.XRTableCell();
            this.xrLblDescontos = new DevExpress.XtraReports.UI.XRLabel();
            this.xrTableDescricao = new DevExpress.XtraReports.UI.XRTable();
            this.xrTableRow5 = new DevExpress.XtraReports.UI.XRTableRow();
            this.xrTableCell4 = new DevExpress.XtraReports.UI.XRTableCell();
            this.xrTableCell5 = new DevExpress.XtraReports.UI.XRTableCell();
            this.xrTableCell6 = new DevExpress.XtraReports.UI.XRTableCell();
            this.xrLblTitulo = new DevExpress.XtraReports.UI.XRLabel();
            this.xrTotalDesconto = new DevExpress.XtraReports.UI.XRTable();
            this.xrTableRow6 = new DevExpress.XtraReports.UI.XRTableRow();
            this.xrTableCell2 = new DevExpress.XtraReports.UI.XRTableCell();
            this.xrTableCellTotalDesc = new DevExpress.XtraReports.UI.XRTableCell();
            this.DescricaoRubricaFormatada = new DevExpress.XtraReports.UI.CalculatedField();
            this.pEmpresa = new DevExpress.XtraReports.Parameters.Parameter();
            this.pDataFolha = new DevExpress.XtraReports.Parameters.Parameter();
            this.pNumCap = new DevExpress.XtraReports.Parameters.Parameter();
            this.GroupHeader1 = new DevExpress.XtraReports.UI.GroupHeaderBand();
            this.ReportFooter = new DevExpress.XtraReports.UI.ReportFooterBand();
            ((System.ComponentModel.ISupportInitialize)(this.UAUDataSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.xrTable1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.xrTableValores)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.xrTableDescricao)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.xrTotalDesconto)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
            // 
            // UAUDataSource
            // 
            this.UAUDataSource.Constructor = null;
            this.UAUDataSource.DataSource = typeof(RubricasDebitoModelReport);
            // 
            // Cabecario
            // 
            this.Cabecario.HeightF = 0F;
            this.Cabecario.StylePriority.UseFont = false;
            this.Cabecario.StylePriority.UsePadding = false;
            this.Cabecario.Visible = false;
            // 
            // pcLogo
            // 
            this.pcLogo.StylePriority.UseBorders = false;
            this.pcLogo.StylePriority.UsePadding = false;
            // 
            // Detalhes
            // 
            this.Detalhes.Controls.AddRange(new DevExpress.XtraReports.UI.XRControl[] {
            this.xrTableValores});
            this.Detalhes.HeightF = 14F;
            // 
            // FimPagina
            // 
            this.FimPagina.HeightF = 0F;
            // 
            // xrlTitulo
            // 
            this.xrlTitulo.StylePriority.UseFont = false;
            this.xrlTitulo.StylePriority.UsePadding = false;
            this.xrlTitulo.StylePriority.UseTextAlignment = false;
            // 
            // xrlSubtitulo
            // 
            this.xrlSubtitulo.StylePriority.UseFont = false;
            this.xrlSubtitulo.StylePriority.UsePadding = false;
            this.xrlSubtitulo.StylePriority.UseTextAlignment = false;
            // 
            // xrlDescricaoEmpresa
            // 
            this.xrlDescricaoEmpresa.StylePriority.UseFont = false;
            this.xrlDescricaoEmpresa.StylePriority.UsePadding = false;
            this.xrlDescricaoEmpresa.StylePriority.UseTextAlignment = false;
            // 
            // xrTable1
            // 
            this.xrTable1.StylePriority.UseFont = false;
            this.xrTable1.StylePriority.UseTextAlignment = false;
            // 
            // xrlCaptionUsuario
            // 
            this.xrlCaptionUsuario.StylePriority.UseFont = false;
            this.xrlCaptionUsuario.StylePriority.UseTextAlignment = false;
            // 
            // xrtUsuario
            // 
            this.xrtUsuario.StylePriority.UseFont = false;
            this.xrtUsuario.StylePriority.UsePadding = false;
            this.xrtUsuario.StylePriority.UseTextAlignment = false;
            // 
            // xrlCaptionData
            // 
            this.xrlCaptionData.StylePriority.UseFont = false;
            // 
            // xrtData
            // 
            this.xrtData.StylePriority.UseFont = false;
            this.xrtData.StylePriority.UsePadding = false;
            this.xrtData.StylePriority.UseTextAlignment = false;
            // 
            // xrlCaptionHora
            // 
            this.xrlCaptionHora.StylePriority.UseFont = false;
            this.xrlCaptionHora.StylePriority.UseTextAlignment = false;
            // 
            // xrtHora
            // 
            this.xrtHora.StylePriority.UseFont = false;
            this.xrtHora.StylePriority.UsePadding = false;
            this.xrtHora.StylePriority.UseTextAlignment = false;
            // 
            // Rodape
            // 
            this.Rodape.HeightF = 0F;
            this.Rodape.Visible = false;
            // 
            // xrlMarcaUauReports
            // 
            this.xrlMarcaUauReports.StylePriority.UseFont = false;
            // 
            // xrlcaptionPage
            // 
            this.xrlcaptionPage.StylePriority.UseFont = false;
            // 
            // xrpPageTotal
            // 
            this.xrpPageTotal.StylePriority.UseFont = false;
            this.xrpPageTotal.StylePriority.UsePadding = false;
            this.xrpPageTotal.StylePriority.UseTextAlignment = false;
            // 
            // xrTableValores
            // 
            this.xrTableValores.BorderColor = System.Drawing.Color.LightGray;
            this.xrTableValores.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrTableValores.LocationFloat = new DevExpress.Utils.PointFloat(1.271566E-05F, 0F);
            this.xrTableValores.Name = "xrTableValores";
            this.xrTableValores.Rows.AddRange(new DevExpress.XtraReports.UI.XRTableRow[] {
            this.xrTableRow4});
            this.xrTableValores.SizeF = new System.Drawing.SizeF(370F, 14F);
            this.xrTableValores.StylePriority.UseBorderColor = false;
            this.xrTableValores.StylePriority.UseBorders = false;
            // 
            // xrTableRow4
            // 
            this.xrTableRow4.Cells.AddRange(new DevExpress.XtraReports.UI.XRTableCell[] {
            this.xrTableCell1,
            this.xrCelulaQuantidade,
            this.xrCelularValor});
            this.xrTableRow4.Name = "xrTableRow4";
            this.xrTableRow4.Weight = 11.5D;
            // 
            // xrTableCell1
            // 
            this.xrTableCell1.BorderColor = System.Drawing.Color.LightGray;
            this.xrTableCell1.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrTableCell1.CanGrow = false;
            this.xrTableCell1.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "RubricaDebitoDetalhe.DescricaoRubricaFormatada")});
            this.xrTableCell1.Font = new System.Drawing.Font("Segoe UI", 7.2F);
            this.xrTableCell1.Name = "xrTableCell1";
            this.xrTableCell1.StylePriority.UseBorderColor = false;
            this.xrTableCell1.StylePriority.UseBorders = false;
            this.xrTableCell1.StylePriority.UseFont = false;
            this.xrTableCell1.StylePriority.UseTextAlignment = false;
            this.xrTableCell1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.xrTableCell1.Weight = 2.1788450333544879D;
            this.xrTableCell1.WordWrap = false;
            // 
            // xrCelulaQuantidade
            // 
            this.xrCelulaQuantidade.BorderColor = System.Drawing.Color.LightGray;
            this.xrCelulaQuantidade.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrCelulaQuantidade.CanGrow = false;
            this.xrCelulaQuantidade.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "RubricaDebitoDetalhe.QuantidadeRubrica", "{0}")});
            this.xrCelulaQuantidade.Font = new System.Drawing.Font("Segoe UI", 7.2F);
            this.xrCelulaQuantidade.Name = "xrCelulaQuantidade";
            this.xrCelulaQuantidade.StylePriority.UseBorderColor = false;
            this.xrCelulaQuantidade.StylePriority.UseBorders = false;
            this.xrCelulaQuantidade.StylePriority.UseFont = false;
            this.xrCelulaQuantidade.StylePriority.UseTextAlignment = false;
            this.xrCelulaQuantidade.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            this.xrCelulaQuantidade.Weight = 0.42844241603822514D;
            this.xrCelulaQuantidade.WordWrap = false;
            // 
            // xrCelularValor
            // 
            this.xrCelularValor.BorderColor = System.Drawing.Color.LightGray;
            this.xrCelularValor.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrCelularValor.CanGrow = false;
            this.xrCelularValor.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "RubricaDebitoDetalhe.ValorRubrica", "{0:#,##0.00}")});
            this.xrCelularValor.Font = new System.Drawing.Font("Segoe UI", 7.2F);
            this.xrCelularValor.Name = "xrCelularValor";
            this.xrCelularValor.StylePriority.UseBorderColor = false;
            this.xrCelularValor.StylePriority.UseBorders = false;
            this.xrCelularValor.StylePriority.UseFont = false;
            this.xrCelularValor.StylePriority.UseTextAlignment = false;
            xrSummary1.FormatString = "{0:#,##0.00}";
            this.xrCelularValor.Summary = xrSummary1;
            this.xrCelularValor.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            this.xrCelularValor.Weight = 0.5910931174089069D;
            this.xrCelularValor.WordWrap = false;
            // 
            // xrLblDescontos
            // 
            this.xrLblDescontos.BackColor = System.Drawing.Color.Gainsboro;
            this.xrLblDescontos.BorderColor = System.Drawing.Color.LightGray;
            this.xrLblDescontos.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.xrLblDescontos.CanGrow = false;
            this.xrLblDescontos.Font = new System.Drawing.Font("Segoe UI", 7.8F, System.Drawing.FontStyle.Bold);
            this.xrLblDescontos.LocationFloat = new DevExpress.Utils.PointFloat(1.271566E-05F, 0F);
            this.xrLblDescontos.Name = "xrLblDescontos";
            this.xrLblDescontos.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrLblDescontos.SizeF = new System.Drawing.SizeF(370F, 14F);
            this.xrLblDescontos.StylePriority.UseBackColor = false;
            this.xrLblDescontos.StylePriority.UseBorderColor = false;
            this.xrLblDescontos.StylePriority.UseBorders = false;
            this.xrLblDescontos.StylePriority.UseFont = false;
            this.xrLblDescontos.StylePriority.UsePadding = false;
            this.xrLblDescontos.StylePriority.UseTextAlignment = false;
            this.xrLblDescontos.Text = "Descontos";
            this.xrLblDescontos.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter;
            this.xrLblDescontos.WordWrap = false;
            // 
            // xrTableDescricao
            // 
            this.xrTableDescricao.BorderColor = System.Drawing.Color.Maroon;
            this.xrTableDescricao.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrTableDescricao.Font = new System.Drawing.Font("Segoe UI", 9F, System.Drawing.FontStyle.Bold);
            this.xrTableDescricao.LocationFloat = new DevExpress.Utils.PointFloat(1.271566E-05F, 14F);
            this.xrTableDescricao.Name = "xrTableDescricao";
            this.xrTableDescricao.Rows.AddRange(new DevExpress.XtraReports.UI.XRTableRow[] {
            this.xrTableRow5});
            this.xrTableDescricao.SizeF = new System.Drawing.SizeF(370F, 14F);
            this.xrTableDescricao.StylePriority.UseBorderColor = false;
            this.xrTableDescricao.StylePriority.UseBorders = false;
            this.xrTableDescricao.StylePriority.UseFont = false;
            // 
            // xrTableRow5
            // 
            this.xrTableRow5.Cells.AddRange(new DevExpress.XtraReports.UI.XRTableCell[] {
            this.xrTableCell4,
            this.xrTableCell5,
            this.xrTableCell6});
            this.xrTableRow5.Name = "xrTableRow5";
            this.xrTableRow5.Weight = 1D;
            // 
            // xrTableCell4
            // 
            this.xrTableCell4.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrTableCell4.Font = new System.Drawing.Font("Segoe UI", 7.8F, System.Drawing.FontStyle.Bold);
            this.xrTableCell4.Name = "xrTableCell4";
            this.xrTableCell4.StylePriority.UseBorders = false;
            this.xrTableCell4.StylePriority.UseFont = false;
            this.xrTableCell4.Text = "Descrição";
            this.xrTableCell4.Weight = 3.3181623222275567D;
            // 
            // xrTableCell5
            // 
            this.xrTableCell5.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrTableCell5.Font = new System.Drawing.Font("Segoe UI", 7.8F, System.Drawing.FontStyle.Bold);
            this.xrTableCell5.Name = "xrTableCell5";
            this.xrTableCell5.StylePriority.UseBorders = false;
            this.xrTableCell5.StylePriority.UseFont = false;
            this.xrTableCell5.StylePriority.UseTextAlignment = false;
            this.xrTableCell5.Text = "Qtde";
            this.xrTableCell5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight;
            this.xrTableCell5.Weight = 0.6524741853104384D;
            // 
            // xrTableCell6
            // 
            this.xrTableCell6.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrTableCell6.Font = new System.Drawing.Font("Segoe UI", 7.8F, System.Drawing.FontStyle.Bold);
            this.xrTableCell6.Name = "xrTableCell6";
            this.xrTableCell6.StylePriority.UseBorders = false;
            this.xrTableCell6.StylePriority.UseFont = false;
            this.xrTableCell6.StylePriority.UseTextAlignment = false;
            this.xrTableCell6.Text = "Valor";
            this.xrTableCell6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight;
            this.xrTableCell6.Weight = 0.9001752553451181D;
            // 
            // xrLblTitulo
            // 
            this.xrLblTitulo.BorderColor = System.Drawing.Color.Gainsboro;
            this.xrLblTitulo.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.xrLblTitulo.CanGrow = false;
            this.xrLblTitulo.LocationFloat = new DevExpress.Utils.PointFloat(1.271566E-05F, 14F);
            this.xrLblTitulo.Name = "xrLblTitulo";
            this.xrLblTitulo.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrLblTitulo.SizeF = new System.Drawing.SizeF(370F, 14F);
            this.xrLblTitulo.StylePriority.UseBorderColor = false;
            this.xrLblTitulo.StylePriority.UseBorders = false;
            this.xrLblTitulo.StylePriority.UsePadding = false;
            this.xrLblTitulo.WordWrap = false;
            // 
            // xrTotalDesconto
            // 
            this.xrTotalDesconto.BorderColor = System.Drawing.Color.LightGray;
            this.xrTotalDesconto.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrTotalDesconto.LocationFloat = new DevExpress.Utils.PointFloat(1.271566E-05F, 0F);
            this.xrTotalDesconto.Name = "xrTotalDesconto";
            this.xrTotalDesconto.Rows.AddRange(new DevExpress.XtraReports.UI.XRTableRow[] {
            this.xrTableRow6});
            this.xrTotalDesconto.SizeF = new System.Drawing.SizeF(370F, 16F);
            this.xrTotalDesconto.StylePriority.UseBorderColor = false;
            this.xrTotalDesconto.StylePriority.UseBorders = false;
            // 
            // xrTableRow6
            // 
            this.xrTableRow6.Cells.AddRange(new DevExpress.XtraReports.UI.XRTableCell[] {
            this.xrTableCell2,
            this.xrTableCellTotalDesc});
            this.xrTableRow6.Name = "xrTableRow6";
            this.xrTableRow6.Weight = 1D;
            // 
            // xrTableCell2
            // 
            this.xrTableCell2.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrTableCell2.CanGrow = false;
            this.xrTableCell2.Font = new System.Drawing.Font("Segoe UI", 7.8F, System.Drawing.FontStyle.Bold);
            this.xrTableCell2.Name = "xrTableCell2";
            this.xrTableCell2.StylePriority.UseBorders = false;
            this.xrTableCell2.StylePriority.UseFont = false;
            this.xrTableCell2.StylePriority.UseTextAlignment = false;
            this.xrTableCell2.Text = "TOTAL DE DESCONTOS";
            this.xrTableCell2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.xrTableCell2.Weight = 1.564181843696282D;
            this.xrTableCell2.WordWrap = false;
            // 
            // xrTableCellTotalDesc
            // 
            this.xrTableCellTotalDesc.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrTableCellTotalDesc.CanGrow = false;
            this.xrTableCellTotalDesc.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "RubricaDebitoDetalhe.ValorRubrica")});
            this.xrTableCellTotalDesc.Font = new System.Drawing.Font("Segoe UI", 7.8F);
            this.xrTableCellTotalDesc.Name = "xrTableCellTotalDesc";
            this.xrTableCellTotalDesc.StylePriority.UseBorders = false;
            this.xrTableCellTotalDesc.StylePriority.UseFont = false;
            this.xrTableCellTotalDesc.StylePriority.UseTextAlignment = false;
            xrSummary2.FormatString = "{0:#,##0.00}";
            xrSummary2.Running = DevExpress.XtraReports.UI.SummaryRunning.Report;
            this.xrTableCellTotalDesc.Summary = xrSummary2;
            this.xrTableCellTotalDesc.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            this.xrTableCellTotalDesc.Weight = 0.73191907793457769D;
            this.xrTableCellTotalDesc.WordWrap = false;
            this.xrTableCellTotalDesc.SummaryCalculated += new DevExpress.XtraReports.UI.TextFormatEventHandler(this.xrTableCellTotalDesc_SummaryCalculated);
            // 
            // DescricaoRubricaFormatada
            // 
            this.DescricaoRubricaFormatada.DataMember = "RubricaDebitoDetalhe";
            this.DescricaoRubricaFormatada.Expression = "Concat(PadLeft([CodigoRubrica], 4 , \'0\'), \'-\', IsNull([DescricaoRubricaFuncionar" +
    "io],[DescricaoRubricaEmpresa]))";
            this.DescricaoRubricaFormatada.Name = "DescricaoRubricaFormatada";
            // 
            // pEmpresa
            // 
            this.pEmpresa.Name = "pEmpresa";
            this.pEmpresa.Type = typeof(int);
            this.pEmpresa.ValueInfo = "0";
            this.pEmpresa.Visible = false;
            // 
            // pDataFolha
            // 
            this.pDataFolha.Name = "pDataFolha";
            this.pDataFolha.Type = typeof(DateTime);
            this.pDataFolha.Visible = false;
            // 
            // pNumCap
            // 
            this.pNumCap.Name = "pNumCap";
            this.pNumCap.Type = typeof(int);
            this.pNumCap.ValueInfo = "0";
            this.pNumCap.Visible = false;
            // 
            // GroupHeader1
            // 
            this.GroupHeader1.Controls.AddRange(new DevExpress.XtraReports.UI.XRControl[] {
            this.xrLblTitulo,
            this.xrTableDescricao,
            this.xrLblDescontos});
            this.GroupHeader1.GroupFields.AddRange(new DevExpress.XtraReports.UI.GroupField[] {
            new DevExpress.XtraReports.UI.GroupField("Empresa", DevExpress.XtraReports.UI.XRColumnSortOrder.None),
            new DevExpress.XtraReports.UI.GroupField("DataFolha", DevExpress.XtraReports.UI.XRColumnSortOrder.None),
            new DevExpress.XtraReports.UI.GroupField("NumCap", DevExpress.XtraReports.UI.XRColumnSortOrder.None)});
            this.GroupHeader1.HeightF = 28F;
            this.GroupHeader1.Name = "GroupHeader1";
            this.GroupHeader1.SnapLinePadding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            // 
            // ReportFooter
            // 
            this.ReportFooter.Controls.AddRange(new DevExpress.XtraReports.UI.XRControl[] {
            this.xrTotalDesconto});
            this.ReportFooter.HeightF = 16F;
            this.ReportFooter.Name = "ReportFooter";
            this.ReportFooter.PrintAtBottom = true;
            this.ReportFooter.SnapLinePadding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            // 
            // RubricasDebitoReport
            // 
            this.Bands.AddRange(new DevExpress.XtraReports.UI.Band[] {
            this.Cabecario,
            this.Detalhes,
            this.FimPagina,
            this.Rodape,
            this.GroupHeader1,
            this.ReportFooter});
            this.CalculatedFields.AddRange(new DevExpress.XtraReports.UI.CalculatedField[] {
            this.DescricaoRubricaFormatada});
            this.CarregarControles = false;
            this.ComponentStorage.AddRange(new System.ComponentModel.IComponent[] {
            this.UAUDataSource});
            this.DataMember = "RubricaDebitoDetalhe";
            this.FilterString = "[Empresa] = ?pEmpresa And [DataFolha] = ?pDataFolha And [NumCap] = ?pNumCap";
            this.Margins = new System.Drawing.Printing.Margins(15, 15, 0, 0);
            this.PageWidth = 400;
            this.PaperKind = System.Drawing.Printing.PaperKind.Custom;
            this.Parameters.AddRange(new DevExpress.XtraReports.Parameters.Parameter[] {
            this.pEmpresa,
            this.pDataFolha,
            this.pNumCap});
            this.RemoverCabecario = true;
            this.RemoverRodape = true;
            this.Version = "17.1";
            this.BeforePrint += new System.Drawing.Printing.PrintEventHandler(this.RubricasDebitoReport_BeforePrint);
            this.Controls.SetChildIndex(this.ReportFooter, 0);
            this.Controls.SetChildIndex(this.GroupHeader1, 0);
            this.Controls.SetChildIndex(this.Rodape, 0);
            this.Controls.SetChildIndex(this.FimPagina, 0);
            this.Controls.SetChildIndex(this.Detalhes, 0);
            this.Controls.SetChildIndex(this.Cabecario, 0);
            ((System.ComponentModel.ISupportInitialize)(this.UAUDataSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.xrTable1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.xrTableValores)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.xrTableDescricao)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.xrTotalDesconto)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();

        }

        #endregion

        /// <summary>
        /// e.Value is the report-wide running sum of ValorRubrica, for example rows 100.50 and
        /// 20.00 give 120.50. A null sum, as with no rows, stores 0.
        /// </summary>
        private void xrTableCellTotalDesc_SummaryCalculated(object sender, TextFormatEventArgs e)
        {
            if (e.Value != null)
                ((RubricasReport)this.MasterReport).TotalDebito = Convert.ToDouble(e.Value);
            else
                ((RubricasReport)this.MasterReport).TotalDebito = 0;
        }

        private XRTable xrTableValores;
        private XRTableRow xrTableRow4;
        private XRTableCell xrTableCell1;
        private XRTableCell xrCelulaQuantidade;
        private XRTableCell xrCelularValor;
        private XRTable xrTableDescricao;
        private XRTableRow xrTableRow5;
        private XRTableCell xrTableCell4;
        private XRTableCell xrTableCell5;
        private XRTableCell xrTableCell6;
        private XRLabel xrLblTitulo;
        private XRLabel xrLblDescontos;
        /// <summary>
        /// FilterString compares these parameters with Empresa, DataFolha and NumCap. The two int
        /// parameters default to 0, so the host must set all three or rows may be filtered out.
        /// </summary>
        public DevExpress.XtraReports.Parameters.Parameter pEmpresa;
        public DevExpress.XtraReports.Parameters.Parameter pDataFolha;
        public DevExpress.XtraReports.Parameters.Parameter pNumCap;
        private XRTable xrTotalDesconto;
        private XRTableRow xrTableRow6;
        private XRTableCell xrTableCell2;
        private XRTableCell xrTableCellTotalDesc;
        private GroupHeaderBand GroupHeader1;
        private ReportFooterBand ReportFooter;
        /// <summary>
        /// Pads CodigoRubrica to four digits with zeros and appends the employee description, or
        /// the company one when that is null. For example, code 12 gives "0012-" followed by the
        /// description.
        /// </summary>
        private CalculatedField DescricaoRubricaFormatada;
    }
}
