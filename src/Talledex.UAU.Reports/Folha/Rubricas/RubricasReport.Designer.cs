namespace Talledex.UAU.Reports.Folha.Rubricas {
    partial class RubricasReport {
        /// <summary> 
        /// Variável de designer necessária.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// Limpar os recursos que estão sendo usados.
        /// </summary>
        /// <param name="disposing">true se for necessário descartar os recursos gerenciados; caso contrário, false.</param>
        protected override void Dispose(bool disposing) {
            if (disposing && (components != null)) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Designer generated code

        /// <summary> 
        /// Método necessário para o suporte do Designer - não modifique 
        /// o conteúdo deste método com o editor de código.
        /// </summary>
        private void InitializeComponent() {
			DevExpress.XtraReports.UI.XRSummary xrSummary4 = new DevExpress.XtraReports.UI.XRSummary();
			this.SubRubricasDebito = new DevExpress.XtraReports.UI.XRSubreport();
			this.SubRubricasCredito = new DevExpress.XtraReports.UI.XRSubreport();
			this.pEmpresa = new DevExpress.XtraReports.Parameters.Parameter();
			this.pDataFolha = new DevExpress.XtraReports.Parameters.Parameter();
			this.pNumCap = new DevExpress.XtraReports.Parameters.Parameter();
			this.GroupHeader2 = new DevExpress.XtraReports.UI.GroupHeaderBand();
			this.ReportFooter = new DevExpress.XtraReports.UI.ReportFooterBand();
			this.xrLineDebito = new DevExpress.XtraReports.UI.XRLine();
			this.xrLineCredito = new DevExpress.XtraReports.UI.XRLine();
			this.xrTotalLiquido = new DevExpress.XtraReports.UI.XRTable();
			this.xrTableRow6 = new DevExpress.XtraReports.UI.XRTableRow();
			this.xrTableCell2 = new DevExpress.XtraReports.UI.XRTableCell();
			this.xrTableCellTotalLiquido = new DevExpress.XtraReports.UI.XRTableCell();
			this.pTotalLiquido = new DevExpress.XtraReports.Parameters.Parameter();
			((System.ComponentModel.ISupportInitialize)(this.UAUDataSource)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.xrTable1)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.xrTotalLiquido)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
			// 
			// UAUDataSource
			// 
			this.UAUDataSource.Constructor = null;
			this.UAUDataSource.DataSource = typeof(Talledex.UAU.Reports.Folha.Rubricas.Modelos.RubricasModelReport);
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
						this.SubRubricasDebito,
						this.SubRubricasCredito});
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
			// SubRubricasDebito
			// 
			this.SubRubricasDebito.CanShrink = true;
			this.SubRubricasDebito.LocationFloat = new DevExpress.Utils.PointFloat(362F, 0F);
			this.SubRubricasDebito.Name = "SubRubricasDebito";
			this.SubRubricasDebito.ParameterBindings.AddRange(new DevExpress.XtraReports.UI.ParameterBinding[] {
						new DevExpress.XtraReports.UI.ParameterBinding("pEmpresa", this.pEmpresa, null),
						new DevExpress.XtraReports.UI.ParameterBinding("pDataFolha", this.pDataFolha, null),
						new DevExpress.XtraReports.UI.ParameterBinding("pNumCap", this.pNumCap, null)});
			this.SubRubricasDebito.ReportSource = new Talledex.UAU.Reports.Folha.Rubricas.RubricasDebitoReport();
			this.SubRubricasDebito.SizeF = new System.Drawing.SizeF(360F, 14F);
			// 
			// SubRubricasCredito
			// 
			this.SubRubricasCredito.CanShrink = true;
			this.SubRubricasCredito.LocationFloat = new DevExpress.Utils.PointFloat(0F, 0F);
			this.SubRubricasCredito.Name = "SubRubricasCredito";
			this.SubRubricasCredito.ParameterBindings.AddRange(new DevExpress.XtraReports.UI.ParameterBinding[] {
						new DevExpress.XtraReports.UI.ParameterBinding("pEmpresa", this.pEmpresa, null),
						new DevExpress.XtraReports.UI.ParameterBinding("pDataFolha", this.pDataFolha, null),
						new DevExpress.XtraReports.UI.ParameterBinding("pNumCap", this.pNumCap, null)});
			this.SubRubricasCredito.ReportSource = new Talledex.UAU.Reports.Folha.Rubricas.RubricasCreditoReport();
			this.SubRubricasCredito.SizeF = new System.Drawing.SizeF(360F, 14F);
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
			this.pDataFolha.Type = typeof(System.DateTime);
			this.pDataFolha.Visible = false;
			// 
			// pNumCap
			// 
			this.pNumCap.Name = "pNumCap";
			this.pNumCap.Type = typeof(int);
			this.pNumCap.ValueInfo = "0";
			this.pNumCap.Visible = false;
			// 
			// GroupHeader2
			// 
			this.GroupHeader2.GroupFields.AddRange(new DevExpress.XtraReports.UI.GroupField[] {
						new DevExpress.XtraReports.UI.GroupField("Empresa", DevExpress.XtraReports.UI.XRColumnSortOrder.Ascending),
						new DevExpress.XtraReports.UI.GroupField("DataFolha", DevExpress.XtraReports.UI.XRColumnSortOrder.Ascending),
						new DevExpress.XtraReports.UI.GroupField("NumCap", DevExpress.XtraReports.UI.XRColumnSortOrder.Ascending)});
			this.GroupHeader2.HeightF = 0F;
			this.GroupHeader2.Name = "GroupHeader2";
			// 
			// ReportFooter
			// 
			this.ReportFooter.Controls.AddRange(new DevExpress.XtraReports.UI.XRControl[] {
						this.xrLineDebito,
						this.xrLineCredito,
						this.xrTotalLiquido});
			this.ReportFooter.HeightF = 24.00001F;
			this.ReportFooter.Name = "ReportFooter";
			this.ReportFooter.PrintAtBottom = true;
			this.ReportFooter.SnapLinePadding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
			this.ReportFooter.BeforePrint += new System.Drawing.Printing.PrintEventHandler(this.ReportFooter_BeforePrint);
			// 
			// xrLineDebito
			// 
			this.xrLineDebito.ForeColor = System.Drawing.Color.LightGray;
			this.xrLineDebito.LocationFloat = new DevExpress.Utils.PointFloat(362F, 0F);
			this.xrLineDebito.Name = "xrLineDebito";
			this.xrLineDebito.SizeF = new System.Drawing.SizeF(360F, 2F);
			this.xrLineDebito.StylePriority.UseForeColor = false;
			// 
			// xrLineCredito
			// 
			this.xrLineCredito.ForeColor = System.Drawing.Color.LightGray;
			this.xrLineCredito.LocationFloat = new DevExpress.Utils.PointFloat(0F, 0F);
			this.xrLineCredito.Name = "xrLineCredito";
			this.xrLineCredito.SizeF = new System.Drawing.SizeF(360F, 2F);
			this.xrLineCredito.StylePriority.UseForeColor = false;
			// 
			// xrTotalLiquido
			// 
			this.xrTotalLiquido.BorderColor = System.Drawing.Color.LightGray;
			this.xrTotalLiquido.Borders = ((DevExpress.XtraPrinting.BorderSide)(((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right)
						| DevExpress.XtraPrinting.BorderSide.Bottom)));
			this.xrTotalLiquido.LocationFloat = new DevExpress.Utils.PointFloat(362F, 8F);
			this.xrTotalLiquido.Name = "xrTotalLiquido";
			this.xrTotalLiquido.Rows.AddRange(new DevExpress.XtraReports.UI.XRTableRow[] {
						this.xrTableRow6});
			this.xrTotalLiquido.SizeF = new System.Drawing.SizeF(350.3334F, 16F);
			this.xrTotalLiquido.StylePriority.UseBorderColor = false;
			this.xrTotalLiquido.StylePriority.UseBorders = false;
			// 
			// xrTableRow6
			// 
			this.xrTableRow6.Cells.AddRange(new DevExpress.XtraReports.UI.XRTableCell[] {
						this.xrTableCell2,
						this.xrTableCellTotalLiquido});
			this.xrTableRow6.Name = "xrTableRow6";
			this.xrTableRow6.Weight = 1;
			// 
			// xrTableCell2
			// 
			this.xrTableCell2.Borders = ((DevExpress.XtraPrinting.BorderSide)(((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right)
						| DevExpress.XtraPrinting.BorderSide.Bottom)));
			this.xrTableCell2.CanGrow = false;
			this.xrTableCell2.Font = new System.Drawing.Font("Segoe UI", 9F, System.Drawing.FontStyle.Bold);
			this.xrTableCell2.Name = "xrTableCell2";
			this.xrTableCell2.StylePriority.UseBorders = false;
			this.xrTableCell2.StylePriority.UseFont = false;
			this.xrTableCell2.Text = "LÍQUIDO A RECEBER";
			this.xrTableCell2.Weight = 0.8944860091878492;
			this.xrTableCell2.WordWrap = false;
			// 
			// xrTableCellTotalLiquido
			// 
			this.xrTableCellTotalLiquido.Borders = ((DevExpress.XtraPrinting.BorderSide)(((DevExpress.XtraPrinting.BorderSide.Top | DevExpress.XtraPrinting.BorderSide.Right)
						| DevExpress.XtraPrinting.BorderSide.Bottom)));
			this.xrTableCellTotalLiquido.CanGrow = false;
			this.xrTableCellTotalLiquido.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
						new DevExpress.XtraReports.UI.XRBinding("Text", this.pTotalLiquido, "", true, DevExpress.XtraReports.UI.DataSourceUpdateMode.OnPropertyChanged, null, "{0:#,##0.00}")});
			this.xrTableCellTotalLiquido.Font = new System.Drawing.Font("Segoe UI", 9F, System.Drawing.FontStyle.Bold);
			this.xrTableCellTotalLiquido.Name = "xrTableCellTotalLiquido";
			this.xrTableCellTotalLiquido.StylePriority.UseBorders = false;
			this.xrTableCellTotalLiquido.StylePriority.UseFont = false;
			this.xrTableCellTotalLiquido.StylePriority.UseTextAlignment = false;
			xrSummary4.FormatString = "{0:#,##0.00}";
			this.xrTableCellTotalLiquido.Summary = xrSummary4;
			this.xrTableCellTotalLiquido.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
			this.xrTableCellTotalLiquido.Weight = 1.339960041933311;
			this.xrTableCellTotalLiquido.WordWrap = false;
			// 
			// pTotalLiquido
			// 
			this.pTotalLiquido.Description = "pTotalLiquido";
			this.pTotalLiquido.Name = "pTotalLiquido";
			this.pTotalLiquido.Type = typeof(double);
			this.pTotalLiquido.ValueInfo = "0";
			this.pTotalLiquido.Visible = false;
			// 
			// RubricasReport
			// 
			this.Bands.AddRange(new DevExpress.XtraReports.UI.Band[] {
						this.Cabecario,
						this.Detalhes,
						this.FimPagina,
						this.Rodape,
						this.GroupHeader2,
						this.ReportFooter});
			this.CarregarControles = false;
			this.ComponentStorage.AddRange(new System.ComponentModel.IComponent[] {
						this.UAUDataSource});
			this.DataMember = "Rubrica";
			this.FilterString = "[Empresa] = ?pEmpresa And [DataFolha] = ?pDataFolha And [NumCap] = ?pNumCap";
			this.Margins = new System.Drawing.Printing.Margins(0, 0, 0, 0);
			this.PageWidth = 780;
			this.PaperKind = System.Drawing.Printing.PaperKind.Custom;
			this.Parameters.AddRange(new DevExpress.XtraReports.Parameters.Parameter[] {
						this.pEmpresa,
						this.pDataFolha,
						this.pNumCap,
						this.pTotalLiquido});
			this.RemoverCabecario = true;
			this.RemoverRodape = true;
			this.Version = "17.1";
			this.BeforePrint += new System.Drawing.Printing.PrintEventHandler(this.RubricasReport_BeforePrint);
			this.AfterPrint += new System.EventHandler(this.RubricasReport_AfterPrint);
			this.Controls.SetChildIndex(this.ReportFooter, 0);
			this.Controls.SetChildIndex(this.GroupHeader2, 0);
			this.Controls.SetChildIndex(this.Rodape, 0);
			this.Controls.SetChildIndex(this.FimPagina, 0);
			this.Controls.SetChildIndex(this.Detalhes, 0);
			this.Controls.SetChildIndex(this.Cabecario, 0);
			((System.ComponentModel.ISupportInitialize)(this.UAUDataSource)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.xrTable1)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.xrTotalLiquido)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this)).EndInit();

		}
		private DevExpress.XtraReports.UI.XRSubreport SubRubricasDebito;
		private DevExpress.XtraReports.UI.XRSubreport SubRubricasCredito;
		private DevExpress.XtraReports.Parameters.Parameter pEmpresa;
		private DevExpress.XtraReports.Parameters.Parameter pDataFolha;
		private DevExpress.XtraReports.Parameters.Parameter pNumCap;
		private DevExpress.XtraReports.UI.GroupHeaderBand GroupHeader2;
		private DevExpress.XtraReports.UI.ReportFooterBand ReportFooter;
		private DevExpress.XtraReports.UI.XRTable xrTotalLiquido;
		private DevExpress.XtraReports.UI.XRTableRow xrTableRow6;
		private DevExpress.XtraReports.UI.XRTableCell xrTableCell2;
		private DevExpress.XtraReports.UI.XRTableCell xrTableCellTotalLiquido;
		private DevExpress.XtraReports.UI.XRLine xrLineDebito;
		private DevExpress.XtraReports.UI.XRLine xrLineCredito;
		private DevExpress.XtraReports.Parameters.Parameter pTotalLiquido;
		#endregion
    }
}
