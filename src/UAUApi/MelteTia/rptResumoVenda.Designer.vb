Imports UAUApi
#If False Then ' the class is the designer of the root rptResumoVenda (rptResumoVenda.vb, .2.vb), which calls its InitializeComponent
Namespace Global.MelteTia
#End If
Partial Public Class rptResumoVenda
    Inherits GrapeCity.ActiveReports.SectionReport

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptResumoVenda))
        Me.Detalhe = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.txtParcela = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtDtVencimento = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtValorParcSemDesconto = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtValorDesconto = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtValorParcComDesconto = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CabecalhoPagina = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.LinhaCabecalho1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.LinhaCabecalho2 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.imgLogoEmp = New GrapeCity.ActiveReports.SectionReportModel.Picture()
        Me.txtHoras = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label43 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label40 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtDtBase = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.LabelUsu = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtUsuarioRel = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblCabecalho = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label17 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtDataCorrecao = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtDataRelatorio = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblSelecionadas = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtQtdeParcSel = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtEmpresa = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.RodapePagina = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.lblRodape = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtNumeroPagina = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblPagina = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.linhaRodape = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.GrpCliente = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.Label0 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtCliente = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtVenda = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtObra = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.GFtrCliente = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.lblTotPagas = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtJuros = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalDesconto = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalParcComDesconto = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalSemDesconto = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label12 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtTotPg = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtPrincipal = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line6 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtCorrecao = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtJurosAtras = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label19 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblParcSelecionadas = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtQtdeParc = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label13 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label21 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label22 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label23 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label24 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label25 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label26 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label27 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line2 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Label28 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label29 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line7 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Label30 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtMulta = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtResiduo = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtOutros = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotal = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalAtrasadas = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtPorcTotAtras = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotParc = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line8 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtJurosRec = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalRec = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtPrincRec = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCorrecaoRec = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtJurosAtrasRec = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label31 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label32 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label33 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label34 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label35 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label36 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label37 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label38 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtMultaRec = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtResiduoRec = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtOutrosRec = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label39 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label41 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtTotalParcRec = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label42 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label44 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label45 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtRecAtraso = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtPorcRecAtraso = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtRecAdiantadas = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtPorcRecAdian = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtMediaDiaAdiant = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GrpProd = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.lblParcela = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblDtVencimento = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblValorParcela = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line4 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.lblTotalParcComDesc = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblTotalSemDesconto = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line5 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtDescDesconto = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtPorcDesc = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblTipoDesc = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtTipoDesconto = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblHabitese = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtHabitese = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GFtrProd = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.GrpUnidades = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.sbrUnidades = New GrapeCity.ActiveReports.SectionReportModel.SubReport()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line3 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Label11 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line9 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.GFtrUnidades = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        CType(Me.txtParcela, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDtVencimento, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtValorParcSemDesconto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtValorDesconto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtValorParcComDesconto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgLogoEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHoras, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDtBase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelUsu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUsuarioRel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCabecalho, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDataCorrecao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDataRelatorio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSelecionadas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtQtdeParcSel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmpresa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRodape, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNumeroPagina, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPagina, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCliente, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVenda, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtObra, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTotPagas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtJuros, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalDesconto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalParcComDesconto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalSemDesconto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotPg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrincipal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCorrecao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtJurosAtras, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblParcSelecionadas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtQtdeParc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMulta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtResiduo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOutros, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalAtrasadas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPorcTotAtras, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotParc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtJurosRec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalRec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrincRec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCorrecaoRec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtJurosAtrasRec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label37, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label38, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMultaRec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtResiduoRec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOutrosRec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label39, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalParcRec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label44, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRecAtraso, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPorcRecAtraso, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRecAdiantadas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPorcRecAdian, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMediaDiaAdiant, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblParcela, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDtVencimento, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblValorParcela, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTotalParcComDesc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTotalSemDesconto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDescDesconto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPorcDesc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTipoDesc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTipoDesconto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHabitese, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHabitese, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detalhe
        '
        Me.Detalhe.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtParcela, Me.txtDtVencimento, Me.txtValorParcSemDesconto, Me.txtValorDesconto, Me.txtValorParcComDesconto})
        Me.Detalhe.Height = 0.15625!
        Me.Detalhe.Name = "Detalhe"
        '
        'txtParcela
        '
        Me.txtParcela.DataField = "parcela"
        Me.txtParcela.DistinctField = ""
        Me.txtParcela.Height = 0.1354167!
        Me.txtParcela.Left = 0.03125!
        Me.txtParcela.Name = "txtParcela"
        Me.txtParcela.Style = "color: Black; font-size: 6.75pt"
        Me.txtParcela.SummaryGroup = ""
        Me.txtParcela.Text = Nothing
        Me.txtParcela.Top = 0.0!
        Me.txtParcela.Width = 1.883!
        '
        'txtDtVencimento
        '
        Me.txtDtVencimento.DataField = "dataDeVencimento"
        Me.txtDtVencimento.DistinctField = ""
        Me.txtDtVencimento.Height = 0.1354167!
        Me.txtDtVencimento.Left = 2.054!
        Me.txtDtVencimento.Name = "txtDtVencimento"
        Me.txtDtVencimento.OutputFormat = resources.GetString("txtDtVencimento.OutputFormat")
        Me.txtDtVencimento.Style = "color: Black; font-size: 6.75pt; text-align: center"
        Me.txtDtVencimento.SummaryGroup = ""
        Me.txtDtVencimento.Tag = ""
        Me.txtDtVencimento.Text = Nothing
        Me.txtDtVencimento.Top = 0.0!
        Me.txtDtVencimento.Width = 0.946!
        '
        'txtValorParcSemDesconto
        '
        Me.txtValorParcSemDesconto.DataField = "Valor"
        Me.txtValorParcSemDesconto.DistinctField = "Venda"
        Me.txtValorParcSemDesconto.Height = 0.1354167!
        Me.txtValorParcSemDesconto.Left = 3.361!
        Me.txtValorParcSemDesconto.Name = "txtValorParcSemDesconto"
        Me.txtValorParcSemDesconto.OutputFormat = resources.GetString("txtValorParcSemDesconto.OutputFormat")
        Me.txtValorParcSemDesconto.Style = "color: Black; font-size: 6.75pt; text-align: right"
        Me.txtValorParcSemDesconto.SummaryGroup = "GrpCliente"
        Me.txtValorParcSemDesconto.Text = Nothing
        Me.txtValorParcSemDesconto.Top = 0.0!
        Me.txtValorParcSemDesconto.Width = 1.143!
        '
        'txtValorDesconto
        '
        Me.txtValorDesconto.DataField = "ValorDoDesconto"
        Me.txtValorDesconto.DistinctField = ""
        Me.txtValorDesconto.Height = 0.1354167!
        Me.txtValorDesconto.Left = 5.08!
        Me.txtValorDesconto.Name = "txtValorDesconto"
        Me.txtValorDesconto.OutputFormat = resources.GetString("txtValorDesconto.OutputFormat")
        Me.txtValorDesconto.Style = "color: Black; font-size: 6.75pt; text-align: right"
        Me.txtValorDesconto.SummaryGroup = ""
        Me.txtValorDesconto.Text = Nothing
        Me.txtValorDesconto.Top = 0.0!
        Me.txtValorDesconto.Width = 0.972!
        '
        'txtValorParcComDesconto
        '
        Me.txtValorParcComDesconto.DataField = "ValorParcComDesconto"
        Me.txtValorParcComDesconto.DistinctField = ""
        Me.txtValorParcComDesconto.Height = 0.1354167!
        Me.txtValorParcComDesconto.Left = 6.577!
        Me.txtValorParcComDesconto.Name = "txtValorParcComDesconto"
        Me.txtValorParcComDesconto.OutputFormat = resources.GetString("txtValorParcComDesconto.OutputFormat")
        Me.txtValorParcComDesconto.Style = "color: Black; font-size: 6.75pt; text-align: right"
        Me.txtValorParcComDesconto.SummaryGroup = ""
        Me.txtValorParcComDesconto.Text = Nothing
        Me.txtValorParcComDesconto.Top = 0.0!
        Me.txtValorParcComDesconto.Width = 1.329!
        '
        'CabecalhoPagina
        '
        Me.CabecalhoPagina.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.LinhaCabecalho1, Me.LinhaCabecalho2, Me.imgLogoEmp, Me.txtHoras, Me.Label43, Me.Label40, Me.txtDtBase, Me.LabelUsu, Me.txtUsuarioRel, Me.lblCabecalho, Me.Label17, Me.txtDataCorrecao, Me.txtDataRelatorio, Me.lblSelecionadas, Me.txtQtdeParcSel, Me.txtEmpresa})
        Me.CabecalhoPagina.Height = 0.9895833!
        Me.CabecalhoPagina.Name = "CabecalhoPagina"
        '
        'LinhaCabecalho1
        '
        Me.LinhaCabecalho1.Height = 0.0!
        Me.LinhaCabecalho1.Left = 0.0!
        Me.LinhaCabecalho1.LineWeight = 1.0!
        Me.LinhaCabecalho1.Name = "LinhaCabecalho1"
        Me.LinhaCabecalho1.Top = 0.0!
        Me.LinhaCabecalho1.Width = 8.04!
        Me.LinhaCabecalho1.X1 = 0.0!
        Me.LinhaCabecalho1.X2 = 8.04!
        Me.LinhaCabecalho1.Y1 = 0.0!
        Me.LinhaCabecalho1.Y2 = 0.0!
        '
        'LinhaCabecalho2
        '
        Me.LinhaCabecalho2.Height = 0.0!
        Me.LinhaCabecalho2.Left = 0.0!
        Me.LinhaCabecalho2.LineWeight = 1.0!
        Me.LinhaCabecalho2.Name = "LinhaCabecalho2"
        Me.LinhaCabecalho2.Top = 0.9580001!
        Me.LinhaCabecalho2.Width = 8.04!
        Me.LinhaCabecalho2.X1 = 0.0!
        Me.LinhaCabecalho2.X2 = 8.04!
        Me.LinhaCabecalho2.Y1 = 0.9580001!
        Me.LinhaCabecalho2.Y2 = 0.9580001!
        '
        'imgLogoEmp
        '
        Me.imgLogoEmp.Height = 0.438!
        Me.imgLogoEmp.HyperLink = Nothing
        Me.imgLogoEmp.ImageData = Nothing
        Me.imgLogoEmp.Left = 0.06!
        Me.imgLogoEmp.LineColor = System.Drawing.Color.Black
        Me.imgLogoEmp.LineWeight = 1.0!
        Me.imgLogoEmp.Name = "imgLogoEmp"
        Me.imgLogoEmp.PictureAlignment = GrapeCity.ActiveReports.SectionReportModel.PictureAlignment.BottomLeft
        Me.imgLogoEmp.SizeMode = GrapeCity.ActiveReports.SectionReportModel.SizeModes.Zoom
        Me.imgLogoEmp.Top = 0.04!
        Me.imgLogoEmp.Width = 1.06!
        '
        'txtHoras
        '
        Me.txtHoras.Height = 0.1458333!
        Me.txtHoras.Left = 7.108!
        Me.txtHoras.Name = "txtHoras"
        Me.txtHoras.Style = "background-color: rgb(255,255,255); font-size: 8.5pt; text-align: right"
        Me.txtHoras.Text = Nothing
        Me.txtHoras.Top = 0.356!
        Me.txtHoras.Width = 0.7080007!
        '
        'Label43
        '
        Me.Label43.Height = 0.1458333!
        Me.Label43.HyperLink = Nothing
        Me.Label43.Left = 6.242!
        Me.Label43.Name = "Label43"
        Me.Label43.Style = "background-color: rgb(255,255,255); font-size: 8.5pt; text-align: right"
        Me.Label43.Text = "Horário:"
        Me.Label43.Top = 0.356!
        Me.Label43.Width = 0.6041666!
        '
        'Label40
        '
        Me.Label40.Height = 0.1458333!
        Me.Label40.HyperLink = Nothing
        Me.Label40.Left = 6.311917!
        Me.Label40.Name = "Label40"
        Me.Label40.Style = "background-color: rgb(255,255,255); font-size: 8.5pt; text-align: right"
        Me.Label40.Text = "Dt. Base:"
        Me.Label40.Top = 0.5016251!
        Me.Label40.Width = 0.6041666!
        '
        'txtDtBase
        '
        Me.txtDtBase.Height = 0.1458333!
        Me.txtDtBase.Left = 7.087!
        Me.txtDtBase.Name = "txtDtBase"
        Me.txtDtBase.Style = "background-color: rgb(255,255,255); font-size: 8.5pt; text-align: right"
        Me.txtDtBase.Text = Nothing
        Me.txtDtBase.Top = 0.502!
        Me.txtDtBase.Width = 0.726!
        '
        'LabelUsu
        '
        Me.LabelUsu.Height = 0.1458333!
        Me.LabelUsu.HyperLink = Nothing
        Me.LabelUsu.Left = 6.262!
        Me.LabelUsu.Name = "LabelUsu"
        Me.LabelUsu.Style = "background-color: rgb(255,255,255); font-size: 8.5pt; text-align: right"
        Me.LabelUsu.Text = "Usuário:"
        Me.LabelUsu.Top = 0.21!
        Me.LabelUsu.Width = 0.6041666!
        '
        'txtUsuarioRel
        '
        Me.txtUsuarioRel.Height = 0.1458333!
        Me.txtUsuarioRel.Left = 6.877!
        Me.txtUsuarioRel.Name = "txtUsuarioRel"
        Me.txtUsuarioRel.Style = "background-color: rgb(255,255,255); font-size: 8.5pt; text-align: right"
        Me.txtUsuarioRel.Text = Nothing
        Me.txtUsuarioRel.Top = 0.21!
        Me.txtUsuarioRel.Width = 0.9390006!
        '
        'lblCabecalho
        '
        Me.lblCabecalho.DataField = ""
        Me.lblCabecalho.Height = 0.224!
        Me.lblCabecalho.HyperLink = Nothing
        Me.lblCabecalho.Left = 2.099!
        Me.lblCabecalho.Name = "lblCabecalho"
        Me.lblCabecalho.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" &
    "align: center"
        Me.lblCabecalho.Text = "Resumo da venda"
        Me.lblCabecalho.Top = 0.298!
        Me.lblCabecalho.Width = 3.651042!
        '
        'Label17
        '
        Me.Label17.DataField = ""
        Me.Label17.Height = 0.1458333!
        Me.Label17.HyperLink = Nothing
        Me.Label17.Left = 6.273!
        Me.Label17.Name = "Label17"
        Me.Label17.Style = "background-color: #FFFFFF; color: Black; font-size: 8.5pt; text-align: right"
        Me.Label17.Text = "Dt. Corr: "
        Me.Label17.Top = 0.648!
        Me.Label17.Width = 0.6041666!
        '
        'txtDataCorrecao
        '
        Me.txtDataCorrecao.DataField = ""
        Me.txtDataCorrecao.DistinctField = ""
        Me.txtDataCorrecao.Height = 0.1458333!
        Me.txtDataCorrecao.Left = 7.077!
        Me.txtDataCorrecao.Name = "txtDataCorrecao"
        Me.txtDataCorrecao.Style = "background-color: #FFFFFF; color: Black; font-size: 8.5pt; text-align: right"
        Me.txtDataCorrecao.SummaryGroup = ""
        Me.txtDataCorrecao.Text = Nothing
        Me.txtDataCorrecao.Top = 0.648!
        Me.txtDataCorrecao.Width = 0.7410001!
        '
        'txtDataRelatorio
        '
        Me.txtDataRelatorio.DataField = ""
        Me.txtDataRelatorio.DistinctField = ""
        Me.txtDataRelatorio.Height = 0.1458333!
        Me.txtDataRelatorio.Left = 5.898!
        Me.txtDataRelatorio.Name = "txtDataRelatorio"
        Me.txtDataRelatorio.Style = "background-color: #FFFFFF; color: Black; font-size: 8.5pt; text-align: right"
        Me.txtDataRelatorio.SummaryGroup = ""
        Me.txtDataRelatorio.Text = Nothing
        Me.txtDataRelatorio.Top = 0.052!
        Me.txtDataRelatorio.Width = 1.92!
        '
        'lblSelecionadas
        '
        Me.lblSelecionadas.DataField = ""
        Me.lblSelecionadas.Height = 0.1559999!
        Me.lblSelecionadas.HyperLink = Nothing
        Me.lblSelecionadas.Left = 5.764!
        Me.lblSelecionadas.Name = "lblSelecionadas"
        Me.lblSelecionadas.Style = "background-color: #FFFFFF; color: Red; font-size: 8.5pt; text-align: left"
        Me.lblSelecionadas.Text = "*Apenas parcelas selecionadas :"
        Me.lblSelecionadas.Top = 0.7820001!
        Me.lblSelecionadas.Width = 1.839!
        '
        'txtQtdeParcSel
        '
        Me.txtQtdeParcSel.DistinctField = ""
        Me.txtQtdeParcSel.Height = 0.1561666!
        Me.txtQtdeParcSel.Left = 7.564001!
        Me.txtQtdeParcSel.Name = "txtQtdeParcSel"
        Me.txtQtdeParcSel.Style = "color: Red; font-size: 6.75pt; text-align: left"
        Me.txtQtdeParcSel.SummaryGroup = ""
        Me.txtQtdeParcSel.Text = Nothing
        Me.txtQtdeParcSel.Top = 0.8019999!
        Me.txtQtdeParcSel.Width = 0.2480001!
        '
        'txtEmpresa
        '
        Me.txtEmpresa.DataField = ""
        Me.txtEmpresa.DistinctField = ""
        Me.txtEmpresa.Height = 0.1458333!
        Me.txtEmpresa.Left = 1.212!
        Me.txtEmpresa.Name = "txtEmpresa"
        Me.txtEmpresa.Style = "background-color: #FFFFFF; color: Black; font-size: 8.5pt; text-align: left"
        Me.txtEmpresa.SummaryGroup = ""
        Me.txtEmpresa.Text = Nothing
        Me.txtEmpresa.Top = 0.052!
        Me.txtEmpresa.Width = 2.72!
        '
        'RodapePagina
        '
        Me.RodapePagina.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lblRodape, Me.txtNumeroPagina, Me.lblPagina, Me.linhaRodape})
        Me.RodapePagina.Name = "RodapePagina"
        '
        'lblRodape
        '
        Me.lblRodape.Height = 0.1569444!
        Me.lblRodape.HyperLink = Nothing
        Me.lblRodape.Left = 0.04!
        Me.lblRodape.Name = "lblRodape"
        Me.lblRodape.Style = "font-size: 8.5pt; white-space: nowrap"
        Me.lblRodape.Text = "DRADEVIO! Software de Automação e Gestão Empresarial"
        Me.lblRodape.Top = 0.075!
        Me.lblRodape.Width = 3.267361!
        '
        'txtNumeroPagina
        '
        Me.txtNumeroPagina.Height = 0.1569444!
        Me.txtNumeroPagina.Left = 7.812917!
        Me.txtNumeroPagina.Name = "txtNumeroPagina"
        Me.txtNumeroPagina.Style = "font-size: 8.5pt; text-align: right"
        Me.txtNumeroPagina.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.txtNumeroPagina.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.PageCount
        Me.txtNumeroPagina.Text = "#"
        Me.txtNumeroPagina.Top = 0.075!
        Me.txtNumeroPagina.Width = 0.1965278!
        '
        'lblPagina
        '
        Me.lblPagina.Height = 0.1569444!
        Me.lblPagina.HyperLink = Nothing
        Me.lblPagina.Left = 6.988611!
        Me.lblPagina.Name = "lblPagina"
        Me.lblPagina.Style = "font-size: 8.5pt; white-space: nowrap"
        Me.lblPagina.Text = "Página"
        Me.lblPagina.Top = 0.075!
        Me.lblPagina.Width = 0.7875!
        '
        'linhaRodape
        '
        Me.linhaRodape.Height = 0.0!
        Me.linhaRodape.Left = 0.0004166737!
        Me.linhaRodape.LineWeight = 1.0!
        Me.linhaRodape.Name = "linhaRodape"
        Me.linhaRodape.Top = 0.0666666!
        Me.linhaRodape.Width = 8.04!
        Me.linhaRodape.X1 = 0.0004166737!
        Me.linhaRodape.X2 = 8.040417!
        Me.linhaRodape.Y1 = 0.0666666!
        Me.linhaRodape.Y2 = 0.0666666!
        '
        'GrpCliente
        '
        Me.GrpCliente.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Label0, Me.txtCliente, Me.Label1, Me.txtVenda, Me.Label3, Me.txtObra, Me.Line1})
        Me.GrpCliente.DataField = "NomeCliente"
        Me.GrpCliente.Height = 0.4166667!
        Me.GrpCliente.Name = "GrpCliente"
        '
        'Label0
        '
        Me.Label0.Height = 0.1354167!
        Me.Label0.HyperLink = Nothing
        Me.Label0.Left = 0.03!
        Me.Label0.Name = "Label0"
        Me.Label0.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label0.Text = "Cliente :"
        Me.Label0.Top = 0.0!
        Me.Label0.Width = 0.5120001!
        '
        'txtCliente
        '
        Me.txtCliente.DataField = ""
        Me.txtCliente.DistinctField = ""
        Me.txtCliente.Height = 0.1354167!
        Me.txtCliente.Left = 0.5416667!
        Me.txtCliente.Name = "txtCliente"
        Me.txtCliente.Style = "color: Black; font-size: 8.5pt; text-align: justify"
        Me.txtCliente.SummaryGroup = ""
        Me.txtCliente.Text = "Nome do Cliente"
        Me.txtCliente.Top = 0.001736104!
        Me.txtCliente.Width = 4.5!
        '
        'Label1
        '
        Me.Label1.Height = 0.1354167!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 3.440167!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label1.Text = "Venda:"
        Me.Label1.Top = 0.16!
        Me.Label1.Width = 0.4895833!
        '
        'txtVenda
        '
        Me.txtVenda.DataField = ""
        Me.txtVenda.DistinctField = ""
        Me.txtVenda.Height = 0.1354167!
        Me.txtVenda.Left = 3.931!
        Me.txtVenda.Name = "txtVenda"
        Me.txtVenda.Style = "color: Black; font-size: 8.5pt; text-align: justify"
        Me.txtVenda.SummaryGroup = ""
        Me.txtVenda.Text = "998"
        Me.txtVenda.Top = 0.16!
        Me.txtVenda.Width = 0.6875!
        '
        'Label3
        '
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 0.03!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label3.Text = "Obra :"
        Me.Label3.Top = 0.15625!
        Me.Label3.Width = 0.402!
        '
        'txtObra
        '
        Me.txtObra.DataField = ""
        Me.txtObra.DistinctField = ""
        Me.txtObra.Height = 0.15!
        Me.txtObra.Left = 0.437!
        Me.txtObra.Name = "txtObra"
        Me.txtObra.Style = "color: Black; font-size: 8.5pt; text-align: justify"
        Me.txtObra.SummaryGroup = ""
        Me.txtObra.Text = "RESIDENCIAL JARDINS MADRI"
        Me.txtObra.Top = 0.156!
        Me.txtObra.Width = 2.59375!
        '
        'Line1
        '
        Me.Line1.Height = 0.0!
        Me.Line1.Left = 0.0!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 1.010417!
        Me.Line1.Width = 8.04!
        Me.Line1.X1 = 0.0!
        Me.Line1.X2 = 8.04!
        Me.Line1.Y1 = 1.010417!
        Me.Line1.Y2 = 1.010417!
        '
        'GFtrCliente
        '
        Me.GFtrCliente.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lblTotPagas, Me.Line, Me.txtJuros, Me.txtTotalDesconto, Me.txtTotalParcComDesconto, Me.txtTotalSemDesconto, Me.Label12, Me.txtTotPg, Me.txtPrincipal, Me.Line6, Me.txtCorrecao, Me.txtJurosAtras, Me.Label19, Me.lblParcSelecionadas, Me.txtQtdeParc, Me.Label13, Me.Label21, Me.Label22, Me.Label23, Me.Label24, Me.Label25, Me.Label26, Me.Label27, Me.Line2, Me.Label28, Me.Label29, Me.Line7, Me.Label30, Me.txtMulta, Me.txtResiduo, Me.txtOutros, Me.txtTotal, Me.txtTotalAtrasadas, Me.txtPorcTotAtras, Me.txtTotParc, Me.Line8, Me.txtJurosRec, Me.txtTotalRec, Me.txtPrincRec, Me.txtCorrecaoRec, Me.txtJurosAtrasRec, Me.Label31, Me.Label32, Me.Label33, Me.Label34, Me.Label35, Me.Label36, Me.Label37, Me.Label38, Me.txtMultaRec, Me.txtResiduoRec, Me.txtOutrosRec, Me.Label39, Me.Label41, Me.txtTotalParcRec, Me.Label42, Me.Label44, Me.Label45, Me.txtRecAtraso, Me.txtPorcRecAtraso, Me.txtRecAdiantadas, Me.txtPorcRecAdian, Me.txtMediaDiaAdiant})
        Me.GFtrCliente.Height = 2.958334!
        Me.GFtrCliente.Name = "GFtrCliente"
        '
        'lblTotPagas
        '
        Me.lblTotPagas.DataField = ""
        Me.lblTotPagas.Height = 0.125!
        Me.lblTotPagas.HyperLink = Nothing
        Me.lblTotPagas.Left = 0.03125!
        Me.lblTotPagas.Name = "lblTotPagas"
        Me.lblTotPagas.Style = "color: Black; font-size: 7pt; font-weight: bold; text-align: left"
        Me.lblTotPagas.Text = "Totais :"
        Me.lblTotPagas.Top = 0.02083333!
        Me.lblTotPagas.Width = 1.03125!
        '
        'Line
        '
        Me.Line.Height = 0.0!
        Me.Line.Left = 0.0!
        Me.Line.LineWeight = 1.0!
        Me.Line.Name = "Line"
        Me.Line.Top = 0.0!
        Me.Line.Width = 8.04!
        Me.Line.X1 = 0.0!
        Me.Line.X2 = 8.04!
        Me.Line.Y1 = 0.0!
        Me.Line.Y2 = 0.0!
        '
        'txtJuros
        '
        Me.txtJuros.DataField = ""
        Me.txtJuros.DistinctField = ""
        Me.txtJuros.Height = 0.125!
        Me.txtJuros.Left = 1.652!
        Me.txtJuros.Name = "txtJuros"
        Me.txtJuros.OutputFormat = resources.GetString("txtJuros.OutputFormat")
        Me.txtJuros.Style = "color: Black; font-size: 6.75pt; text-align: right"
        Me.txtJuros.SummaryGroup = ""
        Me.txtJuros.Text = "0,00"
        Me.txtJuros.Top = 1.146!
        Me.txtJuros.Width = 0.6875!
        '
        'txtTotalDesconto
        '
        Me.txtTotalDesconto.DistinctField = ""
        Me.txtTotalDesconto.Height = 0.1354167!
        Me.txtTotalDesconto.Left = 5.08!
        Me.txtTotalDesconto.Name = "txtTotalDesconto"
        Me.txtTotalDesconto.OutputFormat = resources.GetString("txtTotalDesconto.OutputFormat")
        Me.txtTotalDesconto.Style = "color: Black; font-size: 7pt; text-align: right"
        Me.txtTotalDesconto.SummaryGroup = "GrpCliente"
        Me.txtTotalDesconto.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.PageTotal
        Me.txtTotalDesconto.Text = "0,00"
        Me.txtTotalDesconto.Top = 0.021!
        Me.txtTotalDesconto.Width = 0.972!
        '
        'txtTotalParcComDesconto
        '
        Me.txtTotalParcComDesconto.DataField = ""
        Me.txtTotalParcComDesconto.DistinctField = ""
        Me.txtTotalParcComDesconto.Height = 0.135!
        Me.txtTotalParcComDesconto.Left = 6.577!
        Me.txtTotalParcComDesconto.Name = "txtTotalParcComDesconto"
        Me.txtTotalParcComDesconto.OutputFormat = resources.GetString("txtTotalParcComDesconto.OutputFormat")
        Me.txtTotalParcComDesconto.Style = "color: Black; font-size: 7pt; text-align: right"
        Me.txtTotalParcComDesconto.SummaryGroup = "GrpCliente"
        Me.txtTotalParcComDesconto.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.PageTotal
        Me.txtTotalParcComDesconto.Text = "0,00"
        Me.txtTotalParcComDesconto.Top = 0.021!
        Me.txtTotalParcComDesconto.Width = 1.329!
        '
        'txtTotalSemDesconto
        '
        Me.txtTotalSemDesconto.DistinctField = ""
        Me.txtTotalSemDesconto.Height = 0.1354167!
        Me.txtTotalSemDesconto.Left = 3.369791!
        Me.txtTotalSemDesconto.Name = "txtTotalSemDesconto"
        Me.txtTotalSemDesconto.OutputFormat = resources.GetString("txtTotalSemDesconto.OutputFormat")
        Me.txtTotalSemDesconto.Style = "color: Black; font-size: 7pt; text-align: right"
        Me.txtTotalSemDesconto.SummaryGroup = "GrpCliente"
        Me.txtTotalSemDesconto.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.PageTotal
        Me.txtTotalSemDesconto.Text = "0,00"
        Me.txtTotalSemDesconto.Top = 0.02083333!
        Me.txtTotalSemDesconto.Width = 1.143!
        '
        'Label12
        '
        Me.Label12.Height = 0.125!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 0.03127!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "font-size: 6.75pt; font-weight: bold; ddo-char-set: 0"
        Me.Label12.Text = "A receber"
        Me.Label12.Top = 0.6875!
        Me.Label12.Width = 0.51073!
        '
        'txtTotPg
        '
        Me.txtTotPg.DataField = ""
        Me.txtTotPg.DistinctField = ""
        Me.txtTotPg.Height = 0.125!
        Me.txtTotPg.Left = 1.652!
        Me.txtTotPg.Name = "txtTotPg"
        Me.txtTotPg.OutputFormat = resources.GetString("txtTotPg.OutputFormat")
        Me.txtTotPg.Style = "color: Black; font-size: 7pt; text-align: right"
        Me.txtTotPg.SummaryGroup = "GrpCliente"
        Me.txtTotPg.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.PageTotal
        Me.txtTotPg.Text = "0,00"
        Me.txtTotPg.Top = 0.875!
        Me.txtTotPg.Width = 0.6875!
        '
        'txtPrincipal
        '
        Me.txtPrincipal.DataField = ""
        Me.txtPrincipal.DistinctField = ""
        Me.txtPrincipal.Height = 0.125!
        Me.txtPrincipal.Left = 1.652!
        Me.txtPrincipal.Name = "txtPrincipal"
        Me.txtPrincipal.OutputFormat = resources.GetString("txtPrincipal.OutputFormat")
        Me.txtPrincipal.Style = "color: Black; font-size: 7pt; text-align: right"
        Me.txtPrincipal.SummaryGroup = "GrpCliente"
        Me.txtPrincipal.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.PageTotal
        Me.txtPrincipal.Text = "0,00"
        Me.txtPrincipal.Top = 1.021!
        Me.txtPrincipal.Width = 0.6875!
        '
        'Line6
        '
        Me.Line6.Height = 0.0!
        Me.Line6.Left = 0.0!
        Me.Line6.LineWeight = 1.0!
        Me.Line6.Name = "Line6"
        Me.Line6.Top = 0.535!
        Me.Line6.Width = 8.04!
        Me.Line6.X1 = 0.0!
        Me.Line6.X2 = 8.04!
        Me.Line6.Y1 = 0.535!
        Me.Line6.Y2 = 0.535!
        '
        'txtCorrecao
        '
        Me.txtCorrecao.DataField = ""
        Me.txtCorrecao.DistinctField = ""
        Me.txtCorrecao.Height = 0.125!
        Me.txtCorrecao.Left = 1.652!
        Me.txtCorrecao.Name = "txtCorrecao"
        Me.txtCorrecao.OutputFormat = resources.GetString("txtCorrecao.OutputFormat")
        Me.txtCorrecao.Style = "color: Black; font-size: 6.75pt; text-align: right"
        Me.txtCorrecao.SummaryGroup = ""
        Me.txtCorrecao.Text = "0,00"
        Me.txtCorrecao.Top = 1.301!
        Me.txtCorrecao.Width = 0.6875!
        '
        'txtJurosAtras
        '
        Me.txtJurosAtras.DataField = ""
        Me.txtJurosAtras.DistinctField = ""
        Me.txtJurosAtras.Height = 0.125!
        Me.txtJurosAtras.Left = 1.652!
        Me.txtJurosAtras.Name = "txtJurosAtras"
        Me.txtJurosAtras.OutputFormat = resources.GetString("txtJurosAtras.OutputFormat")
        Me.txtJurosAtras.Style = "color: Black; font-size: 6.75pt; text-align: right"
        Me.txtJurosAtras.SummaryGroup = ""
        Me.txtJurosAtras.Text = "0,00"
        Me.txtJurosAtras.Top = 1.6!
        Me.txtJurosAtras.Width = 0.6875!
        '
        'Label19
        '
        Me.Label19.Height = 0.1354167!
        Me.Label19.HyperLink = Nothing
        Me.Label19.Left = 0.031!
        Me.Label19.Name = "Label19"
        Me.Label19.Style = "font-size: 7pt; font-weight: bold; text-align: left"
        Me.Label19.Text = "Resumo da venda"
        Me.Label19.Top = 0.38!
        Me.Label19.Width = 1.88275!
        '
        'lblParcSelecionadas
        '
        Me.lblParcSelecionadas.DataField = ""
        Me.lblParcSelecionadas.Height = 0.125!
        Me.lblParcSelecionadas.HyperLink = Nothing
        Me.lblParcSelecionadas.Left = 0.63!
        Me.lblParcSelecionadas.Name = "lblParcSelecionadas"
        Me.lblParcSelecionadas.Style = "background-color: #FFFFFF; color: Red; font-size: 6.75pt; text-align: left"
        Me.lblParcSelecionadas.Text = "Parcelas selecionas:"
        Me.lblParcSelecionadas.Top = 0.688!
        Me.lblParcSelecionadas.Width = 0.964!
        '
        'txtQtdeParc
        '
        Me.txtQtdeParc.DistinctField = ""
        Me.txtQtdeParc.Height = 0.125!
        Me.txtQtdeParc.Left = 1.554!
        Me.txtQtdeParc.Name = "txtQtdeParc"
        Me.txtQtdeParc.Style = "color: Red; font-size: 6.75pt; text-align: left"
        Me.txtQtdeParc.SummaryGroup = ""
        Me.txtQtdeParc.Text = Nothing
        Me.txtQtdeParc.Top = 0.687!
        Me.txtQtdeParc.Width = 0.342!
        '
        'Label13
        '
        Me.Label13.Height = 0.125!
        Me.Label13.HyperLink = Nothing
        Me.Label13.Left = 0.2390001!
        Me.Label13.Name = "Label13"
        Me.Label13.Style = "font-size: 6.75pt; font-weight: normal; ddo-char-set: 0"
        Me.Label13.Text = "Total a pagar:"
        Me.Label13.Top = 0.8750001!
        Me.Label13.Width = 0.9430001!
        '
        'Label21
        '
        Me.Label21.Height = 0.125!
        Me.Label21.HyperLink = Nothing
        Me.Label21.Left = 0.2400001!
        Me.Label21.Name = "Label21"
        Me.Label21.Style = "font-size: 6.75pt; font-weight: normal; ddo-char-set: 0"
        Me.Label21.Text = "Principal:"
        Me.Label21.Top = 1.021!
        Me.Label21.Width = 0.943!
        '
        'Label22
        '
        Me.Label22.Height = 0.125!
        Me.Label22.HyperLink = Nothing
        Me.Label22.Left = 0.2400001!
        Me.Label22.Name = "Label22"
        Me.Label22.Style = "font-size: 6.75pt; font-weight: normal; ddo-char-set: 0"
        Me.Label22.Text = "Juros:"
        Me.Label22.Top = 1.146!
        Me.Label22.Width = 0.943!
        '
        'Label23
        '
        Me.Label23.Height = 0.125!
        Me.Label23.HyperLink = Nothing
        Me.Label23.Left = 0.2400001!
        Me.Label23.Name = "Label23"
        Me.Label23.Style = "font-size: 6.75pt; font-weight: normal; ddo-char-set: 0"
        Me.Label23.Text = "Correção:"
        Me.Label23.Top = 1.281!
        Me.Label23.Width = 0.943!
        '
        'Label24
        '
        Me.Label24.Height = 0.125!
        Me.Label24.HyperLink = Nothing
        Me.Label24.Left = 0.2400001!
        Me.Label24.Name = "Label24"
        Me.Label24.Style = "font-size: 6.75pt; font-weight: normal; ddo-char-set: 0"
        Me.Label24.Text = "Multa:"
        Me.Label24.Top = 1.426!
        Me.Label24.Width = 0.943!
        '
        'Label25
        '
        Me.Label25.Height = 0.125!
        Me.Label25.HyperLink = Nothing
        Me.Label25.Left = 0.2400001!
        Me.Label25.Name = "Label25"
        Me.Label25.Style = "font-size: 6.75pt; font-weight: normal; ddo-char-set: 0"
        Me.Label25.Text = "Juros atras. :"
        Me.Label25.Top = 1.571!
        Me.Label25.Width = 0.943!
        '
        'Label26
        '
        Me.Label26.Height = 0.125!
        Me.Label26.HyperLink = Nothing
        Me.Label26.Left = 0.2390001!
        Me.Label26.Name = "Label26"
        Me.Label26.Style = "font-size: 6.75pt; font-weight: normal; ddo-char-set: 0"
        Me.Label26.Text = "Resíduo ñ gerado:"
        Me.Label26.Top = 1.725!
        Me.Label26.Width = 0.943!
        '
        'Label27
        '
        Me.Label27.Height = 0.125!
        Me.Label27.HyperLink = Nothing
        Me.Label27.Left = 0.2400001!
        Me.Label27.Name = "Label27"
        Me.Label27.Style = "font-size: 6.75pt; font-weight: normal; ddo-char-set: 0"
        Me.Label27.Text = "Outros:"
        Me.Label27.Top = 1.89!
        Me.Label27.Width = 0.943!
        '
        'Line2
        '
        Me.Line2.Height = 0.0!
        Me.Line2.Left = 0.0!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 2.031!
        Me.Line2.Width = 8.04!
        Me.Line2.X1 = 0.0!
        Me.Line2.X2 = 8.04!
        Me.Line2.Y1 = 2.031!
        Me.Line2.Y2 = 2.031!
        '
        'Label28
        '
        Me.Label28.Height = 0.125!
        Me.Label28.HyperLink = Nothing
        Me.Label28.Left = 0.1910001!
        Me.Label28.Name = "Label28"
        Me.Label28.Style = "font-size: 6.75pt; font-weight: bold; ddo-char-set: 0"
        Me.Label28.Text = "Total:"
        Me.Label28.Top = 2.051!
        Me.Label28.Width = 0.51073!
        '
        'Label29
        '
        Me.Label29.Height = 0.125!
        Me.Label29.HyperLink = Nothing
        Me.Label29.Left = 0.2400001!
        Me.Label29.Name = "Label29"
        Me.Label29.Style = "font-size: 6.75pt; font-weight: normal; ddo-char-set: 1"
        Me.Label29.Text = "Total atrasadas:"
        Me.Label29.Top = 2.226!
        Me.Label29.Width = 0.8800001!
        '
        'Line7
        '
        Me.Line7.Height = 0.0!
        Me.Line7.Left = 0.0!
        Me.Line7.LineWeight = 1.0!
        Me.Line7.Name = "Line7"
        Me.Line7.Top = 2.642!
        Me.Line7.Width = 8.04!
        Me.Line7.X1 = 0.0!
        Me.Line7.X2 = 8.04!
        Me.Line7.Y1 = 2.642!
        Me.Line7.Y2 = 2.642!
        '
        'Label30
        '
        Me.Label30.Height = 0.125!
        Me.Label30.HyperLink = Nothing
        Me.Label30.Left = 0.08100009!
        Me.Label30.Name = "Label30"
        Me.Label30.Style = "font-size: 6.75pt; font-weight: bold; ddo-char-set: 0"
        Me.Label30.Text = "Total parcelas:"
        Me.Label30.Top = 2.698!
        Me.Label30.Width = 0.7819999!
        '
        'txtMulta
        '
        Me.txtMulta.DataField = ""
        Me.txtMulta.DistinctField = ""
        Me.txtMulta.Height = 0.125!
        Me.txtMulta.Left = 1.652!
        Me.txtMulta.Name = "txtMulta"
        Me.txtMulta.OutputFormat = resources.GetString("txtMulta.OutputFormat")
        Me.txtMulta.Style = "color: Black; font-size: 6.75pt; text-align: right"
        Me.txtMulta.SummaryGroup = ""
        Me.txtMulta.Text = "0,00"
        Me.txtMulta.Top = 1.446!
        Me.txtMulta.Width = 0.6875!
        '
        'txtResiduo
        '
        Me.txtResiduo.DataField = ""
        Me.txtResiduo.DistinctField = ""
        Me.txtResiduo.Height = 0.125!
        Me.txtResiduo.Left = 1.652!
        Me.txtResiduo.Name = "txtResiduo"
        Me.txtResiduo.Style = "color: Black; font-size: 6.75pt; text-align: right"
        Me.txtResiduo.SummaryGroup = ""
        Me.txtResiduo.Text = "0,00"
        Me.txtResiduo.Top = 1.745!
        Me.txtResiduo.Width = 0.6875!
        '
        'txtOutros
        '
        Me.txtOutros.DataField = ""
        Me.txtOutros.DistinctField = ""
        Me.txtOutros.Height = 0.125!
        Me.txtOutros.Left = 1.652!
        Me.txtOutros.Name = "txtOutros"
        Me.txtOutros.OutputFormat = resources.GetString("txtOutros.OutputFormat")
        Me.txtOutros.Style = "color: Black; font-size: 6.75pt; text-align: right"
        Me.txtOutros.SummaryGroup = ""
        Me.txtOutros.Text = "0,00"
        Me.txtOutros.Top = 1.87!
        Me.txtOutros.Width = 0.6875!
        '
        'txtTotal
        '
        Me.txtTotal.DataField = ""
        Me.txtTotal.DistinctField = ""
        Me.txtTotal.Height = 0.125!
        Me.txtTotal.Left = 1.652!
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.Style = "color: Black; font-size: 6.75pt; text-align: right"
        Me.txtTotal.SummaryGroup = ""
        Me.txtTotal.Text = "0"
        Me.txtTotal.Top = 2.051!
        Me.txtTotal.Width = 0.6875!
        '
        'txtTotalAtrasadas
        '
        Me.txtTotalAtrasadas.DataField = ""
        Me.txtTotalAtrasadas.DistinctField = ""
        Me.txtTotalAtrasadas.Height = 0.125!
        Me.txtTotalAtrasadas.Left = 1.652!
        Me.txtTotalAtrasadas.Name = "txtTotalAtrasadas"
        Me.txtTotalAtrasadas.Style = "color: Black; font-size: 6.75pt; text-align: right"
        Me.txtTotalAtrasadas.SummaryGroup = ""
        Me.txtTotalAtrasadas.Text = "0"
        Me.txtTotalAtrasadas.Top = 2.226!
        Me.txtTotalAtrasadas.Width = 0.6875!
        '
        'txtPorcTotAtras
        '
        Me.txtPorcTotAtras.CurrencyCulture = New System.Globalization.CultureInfo("pt-BR")
        Me.txtPorcTotAtras.DataField = ""
        Me.txtPorcTotAtras.DistinctField = ""
        Me.txtPorcTotAtras.Height = 0.125!
        Me.txtPorcTotAtras.Left = 2.378!
        Me.txtPorcTotAtras.Name = "txtPorcTotAtras"
        Me.txtPorcTotAtras.OutputFormat = resources.GetString("txtPorcTotAtras.OutputFormat")
        Me.txtPorcTotAtras.Style = "color: Black; font-size: 6.75pt; text-align: right"
        Me.txtPorcTotAtras.SummaryGroup = ""
        Me.txtPorcTotAtras.Text = "0,00 %"
        Me.txtPorcTotAtras.Top = 2.226!
        Me.txtPorcTotAtras.Width = 0.4289999!
        '
        'txtTotParc
        '
        Me.txtTotParc.DataField = ""
        Me.txtTotParc.DistinctField = ""
        Me.txtTotParc.Height = 0.125!
        Me.txtTotParc.Left = 0.8629999!
        Me.txtTotParc.Name = "txtTotParc"
        Me.txtTotParc.Style = "color: Black; font-size: 6.75pt; text-align: left"
        Me.txtTotParc.SummaryGroup = ""
        Me.txtTotParc.Text = "0"
        Me.txtTotParc.Top = 2.698!
        Me.txtTotParc.Width = 0.4289999!
        '
        'Line8
        '
        Me.Line8.Height = 2.107083!
        Me.Line8.Left = 3.887!
        Me.Line8.LineWeight = 1.0!
        Me.Line8.Name = "Line8"
        Me.Line8.Top = 0.5349168!
        Me.Line8.Width = 0.0!
        Me.Line8.X1 = 3.887!
        Me.Line8.X2 = 3.887!
        Me.Line8.Y1 = 2.642!
        Me.Line8.Y2 = 0.5349168!
        '
        'txtJurosRec
        '
        Me.txtJurosRec.DataField = ""
        Me.txtJurosRec.DistinctField = ""
        Me.txtJurosRec.Height = 0.135!
        Me.txtJurosRec.Left = 5.553!
        Me.txtJurosRec.Name = "txtJurosRec"
        Me.txtJurosRec.OutputFormat = resources.GetString("txtJurosRec.OutputFormat")
        Me.txtJurosRec.Style = "color: Black; font-size: 6.75pt; text-align: right"
        Me.txtJurosRec.SummaryGroup = ""
        Me.txtJurosRec.Text = "0,00"
        Me.txtJurosRec.Top = 1.146!
        Me.txtJurosRec.Width = 0.6875!
        '
        'txtTotalRec
        '
        Me.txtTotalRec.DataField = ""
        Me.txtTotalRec.DistinctField = ""
        Me.txtTotalRec.Height = 0.135!
        Me.txtTotalRec.Left = 5.554!
        Me.txtTotalRec.Name = "txtTotalRec"
        Me.txtTotalRec.OutputFormat = resources.GetString("txtTotalRec.OutputFormat")
        Me.txtTotalRec.Style = "color: Black; font-size: 7pt; text-align: right"
        Me.txtTotalRec.SummaryGroup = "GrpCliente"
        Me.txtTotalRec.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.PageTotal
        Me.txtTotalRec.Text = "0,00"
        Me.txtTotalRec.Top = 0.875!
        Me.txtTotalRec.Width = 0.6875!
        '
        'txtPrincRec
        '
        Me.txtPrincRec.DataField = ""
        Me.txtPrincRec.DistinctField = ""
        Me.txtPrincRec.Height = 0.135!
        Me.txtPrincRec.Left = 5.554!
        Me.txtPrincRec.Name = "txtPrincRec"
        Me.txtPrincRec.OutputFormat = resources.GetString("txtPrincRec.OutputFormat")
        Me.txtPrincRec.Style = "color: Black; font-size: 7pt; text-align: right"
        Me.txtPrincRec.SummaryGroup = "GrpCliente"
        Me.txtPrincRec.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.PageTotal
        Me.txtPrincRec.Text = "0,00"
        Me.txtPrincRec.Top = 1.021!
        Me.txtPrincRec.Width = 0.6875!
        '
        'txtCorrecaoRec
        '
        Me.txtCorrecaoRec.DataField = ""
        Me.txtCorrecaoRec.DistinctField = ""
        Me.txtCorrecaoRec.Height = 0.135!
        Me.txtCorrecaoRec.Left = 5.551!
        Me.txtCorrecaoRec.Name = "txtCorrecaoRec"
        Me.txtCorrecaoRec.OutputFormat = resources.GetString("txtCorrecaoRec.OutputFormat")
        Me.txtCorrecaoRec.Style = "color: Black; font-size: 6.75pt; text-align: right"
        Me.txtCorrecaoRec.SummaryGroup = ""
        Me.txtCorrecaoRec.Text = "0,00"
        Me.txtCorrecaoRec.Top = 1.281!
        Me.txtCorrecaoRec.Width = 0.6875!
        '
        'txtJurosAtrasRec
        '
        Me.txtJurosAtrasRec.DataField = ""
        Me.txtJurosAtrasRec.DistinctField = ""
        Me.txtJurosAtrasRec.Height = 0.135!
        Me.txtJurosAtrasRec.Left = 5.554!
        Me.txtJurosAtrasRec.Name = "txtJurosAtrasRec"
        Me.txtJurosAtrasRec.Style = "color: Black; font-size: 6.75pt; text-align: right"
        Me.txtJurosAtrasRec.SummaryGroup = ""
        Me.txtJurosAtrasRec.Text = "0,00"
        Me.txtJurosAtrasRec.Top = 1.571!
        Me.txtJurosAtrasRec.Width = 0.6875!
        '
        'Label31
        '
        Me.Label31.Height = 0.135!
        Me.Label31.HyperLink = Nothing
        Me.Label31.Left = 4.141!
        Me.Label31.Name = "Label31"
        Me.Label31.Style = "font-size: 6.75pt; font-weight: normal; ddo-char-set: 0"
        Me.Label31.Text = "Total pago:"
        Me.Label31.Top = 0.875!
        Me.Label31.Width = 0.943!
        '
        'Label32
        '
        Me.Label32.Height = 0.135!
        Me.Label32.HyperLink = Nothing
        Me.Label32.Left = 4.142!
        Me.Label32.Name = "Label32"
        Me.Label32.Style = "font-size: 6.75pt; font-weight: normal; ddo-char-set: 0"
        Me.Label32.Text = "Principal:"
        Me.Label32.Top = 1.021!
        Me.Label32.Width = 0.943!
        '
        'Label33
        '
        Me.Label33.Height = 0.135!
        Me.Label33.HyperLink = Nothing
        Me.Label33.Left = 4.141!
        Me.Label33.Name = "Label33"
        Me.Label33.Style = "font-size: 6.75pt; font-weight: normal; ddo-char-set: 0"
        Me.Label33.Text = "Juros:"
        Me.Label33.Top = 1.146!
        Me.Label33.Width = 0.943!
        '
        'Label34
        '
        Me.Label34.Height = 0.135!
        Me.Label34.HyperLink = Nothing
        Me.Label34.Left = 4.148001!
        Me.Label34.Name = "Label34"
        Me.Label34.Style = "font-size: 6.75pt; font-weight: normal; ddo-char-set: 0"
        Me.Label34.Text = "Correção:"
        Me.Label34.Top = 1.281!
        Me.Label34.Width = 0.943!
        '
        'Label35
        '
        Me.Label35.Height = 0.135!
        Me.Label35.HyperLink = Nothing
        Me.Label35.Left = 4.149001!
        Me.Label35.Name = "Label35"
        Me.Label35.Style = "font-size: 6.75pt; font-weight: normal; ddo-char-set: 0"
        Me.Label35.Text = "Multa:"
        Me.Label35.Top = 1.426!
        Me.Label35.Width = 0.943!
        '
        'Label36
        '
        Me.Label36.Height = 0.135!
        Me.Label36.HyperLink = Nothing
        Me.Label36.Left = 4.149001!
        Me.Label36.Name = "Label36"
        Me.Label36.Style = "font-size: 6.75pt; font-weight: normal; ddo-char-set: 0"
        Me.Label36.Text = "Juros atras. :"
        Me.Label36.Top = 1.571!
        Me.Label36.Width = 0.943!
        '
        'Label37
        '
        Me.Label37.Height = 0.135!
        Me.Label37.HyperLink = Nothing
        Me.Label37.Left = 4.148001!
        Me.Label37.Name = "Label37"
        Me.Label37.Style = "font-size: 6.75pt; font-weight: normal; ddo-char-set: 0"
        Me.Label37.Text = "Desc/Acres:"
        Me.Label37.Top = 1.725!
        Me.Label37.Width = 0.943!
        '
        'Label38
        '
        Me.Label38.Height = 0.135!
        Me.Label38.HyperLink = Nothing
        Me.Label38.Left = 4.149001!
        Me.Label38.Name = "Label38"
        Me.Label38.Style = "font-size: 6.75pt; font-weight: normal; ddo-char-set: 0"
        Me.Label38.Text = "Outros:"
        Me.Label38.Top = 1.89!
        Me.Label38.Width = 0.943!
        '
        'txtMultaRec
        '
        Me.txtMultaRec.DataField = ""
        Me.txtMultaRec.DistinctField = ""
        Me.txtMultaRec.Height = 0.135!
        Me.txtMultaRec.Left = 5.554!
        Me.txtMultaRec.Name = "txtMultaRec"
        Me.txtMultaRec.OutputFormat = resources.GetString("txtMultaRec.OutputFormat")
        Me.txtMultaRec.Style = "color: Black; font-size: 6.75pt; text-align: right"
        Me.txtMultaRec.SummaryGroup = ""
        Me.txtMultaRec.Text = "0,00"
        Me.txtMultaRec.Top = 1.426!
        Me.txtMultaRec.Width = 0.6875!
        '
        'txtResiduoRec
        '
        Me.txtResiduoRec.DataField = ""
        Me.txtResiduoRec.DistinctField = ""
        Me.txtResiduoRec.Height = 0.135!
        Me.txtResiduoRec.Left = 5.551!
        Me.txtResiduoRec.Name = "txtResiduoRec"
        Me.txtResiduoRec.OutputFormat = resources.GetString("txtResiduoRec.OutputFormat")
        Me.txtResiduoRec.Style = "color: Black; font-size: 6.75pt; text-align: right"
        Me.txtResiduoRec.SummaryGroup = ""
        Me.txtResiduoRec.Text = "0,00"
        Me.txtResiduoRec.Top = 1.725!
        Me.txtResiduoRec.Width = 0.6875!
        '
        'txtOutrosRec
        '
        Me.txtOutrosRec.DataField = ""
        Me.txtOutrosRec.DistinctField = ""
        Me.txtOutrosRec.Height = 0.135!
        Me.txtOutrosRec.Left = 5.551!
        Me.txtOutrosRec.Name = "txtOutrosRec"
        Me.txtOutrosRec.OutputFormat = resources.GetString("txtOutrosRec.OutputFormat")
        Me.txtOutrosRec.Style = "color: Black; font-size: 6.75pt; text-align: right"
        Me.txtOutrosRec.SummaryGroup = ""
        Me.txtOutrosRec.Text = "0,00"
        Me.txtOutrosRec.Top = 1.89!
        Me.txtOutrosRec.Width = 0.6875!
        '
        'Label39
        '
        Me.Label39.Height = 0.125!
        Me.Label39.HyperLink = Nothing
        Me.Label39.Left = 4.002!
        Me.Label39.Name = "Label39"
        Me.Label39.Style = "font-size: 6.75pt; font-weight: bold; ddo-char-set: 0"
        Me.Label39.Text = "Recebidas"
        Me.Label39.Top = 0.688!
        Me.Label39.Width = 0.51073!
        '
        'Label41
        '
        Me.Label41.Height = 0.125!
        Me.Label41.HyperLink = Nothing
        Me.Label41.Left = 4.149!
        Me.Label41.Name = "Label41"
        Me.Label41.Style = "font-size: 6.75pt; font-weight: bold; ddo-char-set: 0"
        Me.Label41.Text = "Total:"
        Me.Label41.Top = 2.051!
        Me.Label41.Width = 0.51073!
        '
        'txtTotalParcRec
        '
        Me.txtTotalParcRec.DataField = ""
        Me.txtTotalParcRec.DistinctField = ""
        Me.txtTotalParcRec.Height = 0.125!
        Me.txtTotalParcRec.Left = 5.551!
        Me.txtTotalParcRec.Name = "txtTotalParcRec"
        Me.txtTotalParcRec.OutputFormat = resources.GetString("txtTotalParcRec.OutputFormat")
        Me.txtTotalParcRec.Style = "color: Black; font-size: 6.75pt; text-align: right"
        Me.txtTotalParcRec.SummaryGroup = ""
        Me.txtTotalParcRec.Text = "0"
        Me.txtTotalParcRec.Top = 2.051!
        Me.txtTotalParcRec.Width = 0.6875!
        '
        'Label42
        '
        Me.Label42.Height = 0.125!
        Me.Label42.HyperLink = Nothing
        Me.Label42.Left = 4.212!
        Me.Label42.Name = "Label42"
        Me.Label42.Style = "font-size: 6.75pt; font-weight: normal; ddo-char-set: 1"
        Me.Label42.Text = "Recebidas em atraso:"
        Me.Label42.Top = 2.226!
        Me.Label42.Width = 1.339!
        '
        'Label44
        '
        Me.Label44.Height = 0.125!
        Me.Label44.HyperLink = Nothing
        Me.Label44.Left = 4.212!
        Me.Label44.Name = "Label44"
        Me.Label44.Style = "font-size: 6.75pt; font-weight: normal; ddo-char-set: 1"
        Me.Label44.Text = "Recebidas adiantadas:"
        Me.Label44.Top = 2.351!
        Me.Label44.Width = 1.339!
        '
        'Label45
        '
        Me.Label45.Height = 0.125!
        Me.Label45.HyperLink = Nothing
        Me.Label45.Left = 4.212!
        Me.Label45.Name = "Label45"
        Me.Label45.Style = "font-size: 6.75pt; font-weight: normal; ddo-char-set: 1"
        Me.Label45.Text = "Média dias de adiantamento:"
        Me.Label45.Top = 2.487!
        Me.Label45.Width = 1.339!
        '
        'txtRecAtraso
        '
        Me.txtRecAtraso.DataField = ""
        Me.txtRecAtraso.DistinctField = ""
        Me.txtRecAtraso.Height = 0.125!
        Me.txtRecAtraso.Left = 5.551!
        Me.txtRecAtraso.Name = "txtRecAtraso"
        Me.txtRecAtraso.OutputFormat = resources.GetString("txtRecAtraso.OutputFormat")
        Me.txtRecAtraso.Style = "color: Black; font-size: 6.75pt; text-align: right"
        Me.txtRecAtraso.SummaryGroup = ""
        Me.txtRecAtraso.Text = "0"
        Me.txtRecAtraso.Top = 2.226!
        Me.txtRecAtraso.Width = 0.6875!
        '
        'txtPorcRecAtraso
        '
        Me.txtPorcRecAtraso.DataField = ""
        Me.txtPorcRecAtraso.DistinctField = ""
        Me.txtPorcRecAtraso.Height = 0.125!
        Me.txtPorcRecAtraso.Left = 6.277!
        Me.txtPorcRecAtraso.Name = "txtPorcRecAtraso"
        Me.txtPorcRecAtraso.OutputFormat = resources.GetString("txtPorcRecAtraso.OutputFormat")
        Me.txtPorcRecAtraso.Style = "color: Black; font-size: 6.75pt; text-align: right"
        Me.txtPorcRecAtraso.SummaryGroup = ""
        Me.txtPorcRecAtraso.Text = "0,00 %"
        Me.txtPorcRecAtraso.Top = 2.226!
        Me.txtPorcRecAtraso.Width = 0.4289999!
        '
        'txtRecAdiantadas
        '
        Me.txtRecAdiantadas.DataField = ""
        Me.txtRecAdiantadas.DistinctField = ""
        Me.txtRecAdiantadas.Height = 0.125!
        Me.txtRecAdiantadas.Left = 5.559!
        Me.txtRecAdiantadas.Name = "txtRecAdiantadas"
        Me.txtRecAdiantadas.OutputFormat = resources.GetString("txtRecAdiantadas.OutputFormat")
        Me.txtRecAdiantadas.Style = "color: Black; font-size: 6.75pt; text-align: right"
        Me.txtRecAdiantadas.SummaryGroup = ""
        Me.txtRecAdiantadas.Text = "0"
        Me.txtRecAdiantadas.Top = 2.362!
        Me.txtRecAdiantadas.Width = 0.6875!
        '
        'txtPorcRecAdian
        '
        Me.txtPorcRecAdian.DataField = ""
        Me.txtPorcRecAdian.DistinctField = ""
        Me.txtPorcRecAdian.Height = 0.125!
        Me.txtPorcRecAdian.Left = 6.285!
        Me.txtPorcRecAdian.Name = "txtPorcRecAdian"
        Me.txtPorcRecAdian.OutputFormat = resources.GetString("txtPorcRecAdian.OutputFormat")
        Me.txtPorcRecAdian.Style = "color: Black; font-size: 6.75pt; text-align: right"
        Me.txtPorcRecAdian.SummaryGroup = ""
        Me.txtPorcRecAdian.Text = "0,00 %"
        Me.txtPorcRecAdian.Top = 2.362!
        Me.txtPorcRecAdian.Width = 0.4289999!
        '
        'txtMediaDiaAdiant
        '
        Me.txtMediaDiaAdiant.DataField = ""
        Me.txtMediaDiaAdiant.DistinctField = ""
        Me.txtMediaDiaAdiant.Height = 0.125!
        Me.txtMediaDiaAdiant.Left = 5.559!
        Me.txtMediaDiaAdiant.Name = "txtMediaDiaAdiant"
        Me.txtMediaDiaAdiant.OutputFormat = resources.GetString("txtMediaDiaAdiant.OutputFormat")
        Me.txtMediaDiaAdiant.Style = "color: Black; font-size: 6.75pt; text-align: right"
        Me.txtMediaDiaAdiant.SummaryGroup = ""
        Me.txtMediaDiaAdiant.Text = "0"
        Me.txtMediaDiaAdiant.Top = 2.487!
        Me.txtMediaDiaAdiant.Width = 0.6875!
        '
        'GrpProd
        '
        Me.GrpProd.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lblParcela, Me.lblDtVencimento, Me.lblValorParcela, Me.Line4, Me.lblTotalParcComDesc, Me.lblTotalSemDesconto, Me.Line5, Me.Label2, Me.txtDescDesconto, Me.Label14, Me.txtPorcDesc, Me.lblTipoDesc, Me.txtTipoDesconto, Me.lblHabitese, Me.txtHabitese})
        Me.GrpProd.Height = 0.5729166!
        Me.GrpProd.Name = "GrpProd"
        '
        'lblParcela
        '
        Me.lblParcela.Height = 0.1354167!
        Me.lblParcela.HyperLink = Nothing
        Me.lblParcela.Left = 0.031!
        Me.lblParcela.Name = "lblParcela"
        Me.lblParcela.Style = "font-size: 7pt; font-weight: bold; text-align: left"
        Me.lblParcela.Text = "Parcela"
        Me.lblParcela.Top = 0.367!
        Me.lblParcela.Width = 1.88275!
        '
        'lblDtVencimento
        '
        Me.lblDtVencimento.Height = 0.1354167!
        Me.lblDtVencimento.HyperLink = Nothing
        Me.lblDtVencimento.Left = 2.05375!
        Me.lblDtVencimento.Name = "lblDtVencimento"
        Me.lblDtVencimento.Style = "font-size: 7pt; font-weight: bold; text-align: center"
        Me.lblDtVencimento.Text = "Dt Vencimento"
        Me.lblDtVencimento.Top = 0.3671251!
        Me.lblDtVencimento.Width = 0.9460001!
        '
        'lblValorParcela
        '
        Me.lblValorParcela.Height = 0.135!
        Me.lblValorParcela.HyperLink = Nothing
        Me.lblValorParcela.Left = 5.079751!
        Me.lblValorParcela.Name = "lblValorParcela"
        Me.lblValorParcela.Style = "font-size: 7pt; font-weight: bold; text-align: right"
        Me.lblValorParcela.Text = "Vlr. desconto"
        Me.lblValorParcela.Top = 0.362125!
        Me.lblValorParcela.Width = 0.9720001!
        '
        'Line4
        '
        Me.Line4.Height = 0.0!
        Me.Line4.Left = 0.0!
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 0.5231249!
        Me.Line4.Width = 8.04!
        Me.Line4.X1 = 0.0!
        Me.Line4.X2 = 8.04!
        Me.Line4.Y1 = 0.5231249!
        Me.Line4.Y2 = 0.5231249!
        '
        'lblTotalParcComDesc
        '
        Me.lblTotalParcComDesc.DataField = ""
        Me.lblTotalParcComDesc.Height = 0.1354167!
        Me.lblTotalParcComDesc.HyperLink = Nothing
        Me.lblTotalParcComDesc.Left = 6.57675!
        Me.lblTotalParcComDesc.Name = "lblTotalParcComDesc"
        Me.lblTotalParcComDesc.Style = "color: Black; font-size: 7pt; font-weight: bold; text-align: right"
        Me.lblTotalParcComDesc.Text = "Vlr. total com desconto"
        Me.lblTotalParcComDesc.Top = 0.3671251!
        Me.lblTotalParcComDesc.Width = 1.329!
        '
        'lblTotalSemDesconto
        '
        Me.lblTotalSemDesconto.DataField = ""
        Me.lblTotalSemDesconto.Height = 0.135!
        Me.lblTotalSemDesconto.HyperLink = Nothing
        Me.lblTotalSemDesconto.Left = 3.36075!
        Me.lblTotalSemDesconto.Name = "lblTotalSemDesconto"
        Me.lblTotalSemDesconto.Style = "color: Black; font-size: 7pt; font-weight: bold; text-align: right; ddo-char-set:" &
    " 1"
        Me.lblTotalSemDesconto.Text = "Vlr. total sem desconto"
        Me.lblTotalSemDesconto.Top = 0.362125!
        Me.lblTotalSemDesconto.Width = 1.143!
        '
        'Line5
        '
        Me.Line5.Height = 0.0!
        Me.Line5.Left = 0.0!
        Me.Line5.LineWeight = 1.0!
        Me.Line5.Name = "Line5"
        Me.Line5.Top = 0.0!
        Me.Line5.Width = 8.04!
        Me.Line5.X1 = 0.0!
        Me.Line5.X2 = 8.04!
        Me.Line5.Y1 = 0.0!
        Me.Line5.Y2 = 0.0!
        '
        'Label2
        '
        Me.Label2.Height = 0.1354167!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 0.081!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 7pt; font-weight: bold; text-align: left"
        Me.Label2.Text = "Tipo do desconto :"
        Me.Label2.Top = 0.078!
        Me.Label2.Width = 0.919!
        '
        'txtDescDesconto
        '
        Me.txtDescDesconto.DataField = ""
        Me.txtDescDesconto.DistinctField = ""
        Me.txtDescDesconto.Height = 0.1354167!
        Me.txtDescDesconto.Left = 1.062!
        Me.txtDescDesconto.Name = "txtDescDesconto"
        Me.txtDescDesconto.Style = "color: Black; font-size: 6.75pt"
        Me.txtDescDesconto.SummaryGroup = ""
        Me.txtDescDesconto.Text = "Tipo do desconto"
        Me.txtDescDesconto.Top = 0.07800001!
        Me.txtDescDesconto.Width = 1.883!
        '
        'Label14
        '
        Me.Label14.Height = 0.1354167!
        Me.Label14.HyperLink = Nothing
        Me.Label14.Left = 3.029!
        Me.Label14.Name = "Label14"
        Me.Label14.Style = "font-size: 7pt; font-weight: bold; text-align: left"
        Me.Label14.Text = "% Desconto :"
        Me.Label14.Top = 0.07800001!
        Me.Label14.Width = 0.7210003!
        '
        'txtPorcDesc
        '
        Me.txtPorcDesc.DataField = "Parcela"
        Me.txtPorcDesc.DistinctField = ""
        Me.txtPorcDesc.Height = 0.1354167!
        Me.txtPorcDesc.Left = 3.75!
        Me.txtPorcDesc.Name = "txtPorcDesc"
        Me.txtPorcDesc.Style = "color: Black; font-size: 6.75pt"
        Me.txtPorcDesc.SummaryGroup = ""
        Me.txtPorcDesc.Text = "% 3"
        Me.txtPorcDesc.Top = 0.07800001!
        Me.txtPorcDesc.Width = 0.3990003!
        '
        'lblTipoDesc
        '
        Me.lblTipoDesc.DataField = ""
        Me.lblTipoDesc.Height = 0.1354167!
        Me.lblTipoDesc.HyperLink = Nothing
        Me.lblTipoDesc.Left = 4.341!
        Me.lblTipoDesc.Name = "lblTipoDesc"
        Me.lblTipoDesc.Style = "color: Black; font-size: 7pt; font-weight: bold; text-align: left"
        Me.lblTipoDesc.Text = "Tipo :"
        Me.lblTipoDesc.Top = 0.07800001!
        Me.lblTipoDesc.Width = 0.346!
        '
        'txtTipoDesconto
        '
        Me.txtTipoDesconto.DataField = ""
        Me.txtTipoDesconto.DistinctField = ""
        Me.txtTipoDesconto.Height = 0.1354167!
        Me.txtTipoDesconto.Left = 4.687!
        Me.txtTipoDesconto.Name = "txtTipoDesconto"
        Me.txtTipoDesconto.Style = "color: Black; font-size: 6.75pt"
        Me.txtTipoDesconto.SummaryGroup = ""
        Me.txtTipoDesconto.Text = "1 - Simples"
        Me.txtTipoDesconto.Top = 0.078!
        Me.txtTipoDesconto.Width = 0.9070002!
        '
        'lblHabitese
        '
        Me.lblHabitese.DataField = ""
        Me.lblHabitese.Height = 0.1354167!
        Me.lblHabitese.HyperLink = Nothing
        Me.lblHabitese.Left = 6.0!
        Me.lblHabitese.Name = "lblHabitese"
        Me.lblHabitese.Style = "color: Black; font-size: 7pt; font-weight: bold; text-align: left"
        Me.lblHabitese.Text = "Até habite-se :"
        Me.lblHabitese.Top = 0.07800001!
        Me.lblHabitese.Width = 0.7690003!
        '
        'txtHabitese
        '
        Me.txtHabitese.DataField = ""
        Me.txtHabitese.DistinctField = ""
        Me.txtHabitese.Height = 0.1354167!
        Me.txtHabitese.Left = 6.769001!
        Me.txtHabitese.Name = "txtHabitese"
        Me.txtHabitese.Style = "color: Black; font-size: 6.75pt"
        Me.txtHabitese.SummaryGroup = ""
        Me.txtHabitese.Text = "0 - Não"
        Me.txtHabitese.Top = 0.078!
        Me.txtHabitese.Width = 0.9069999!
        '
        'GFtrProd
        '
        Me.GFtrProd.Height = 0.0!
        Me.GFtrProd.Name = "GFtrProd"
        '
        'GrpUnidades
        '
        Me.GrpUnidades.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.sbrUnidades, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.Label9, Me.Label10, Me.Line3, Me.Label11, Me.Line9})
        Me.GrpUnidades.Height = 0.4268333!
        Me.GrpUnidades.Name = "GrpUnidades"
        '
        'sbrUnidades
        '
        Me.sbrUnidades.CloseBorder = False
        Me.sbrUnidades.Height = 0.158!
        Me.sbrUnidades.Left = 0.0!
        Me.sbrUnidades.Name = "sbrUnidades"
        Me.sbrUnidades.Report = Nothing
        Me.sbrUnidades.ReportName = ""
        Me.sbrUnidades.Top = 0.258!
        Me.sbrUnidades.Width = 8.0625!
        '
        'Label4
        '
        Me.Label4.Height = 0.125!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 0.0625!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 7pt; font-weight: bold; text-align: left"
        Me.Label4.Text = "Prod."
        Me.Label4.Top = 0.07050002!
        Me.Label4.Width = 0.375!
        '
        'Label5
        '
        Me.Label5.Height = 0.125!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 0.4375!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 7pt; font-weight: bold; text-align: left"
        Me.Label5.Text = "Descrição"
        Me.Label5.Top = 0.07050002!
        Me.Label5.Width = 2.25!
        '
        'Label6
        '
        Me.Label6.Height = 0.125!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 2.6875!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 7pt; font-weight: bold; text-align: left"
        Me.Label6.Text = "Person."
        Me.Label6.Top = 0.07050002!
        Me.Label6.Width = 0.875!
        '
        'Label7
        '
        Me.Label7.Height = 0.125!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 3.5625!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-size: 7pt; font-weight: bold; text-align: left"
        Me.Label7.Text = "Qtde"
        Me.Label7.Top = 0.07050002!
        Me.Label7.Width = 0.625!
        '
        'Label8
        '
        Me.Label8.Height = 0.125!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 4.1875!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 7pt; font-weight: bold; text-align: right"
        Me.Label8.Text = "Preço"
        Me.Label8.Top = 0.07050002!
        Me.Label8.Width = 0.875!
        '
        'Label9
        '
        Me.Label9.Height = 0.125!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 5.0625!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "font-size: 7pt; font-weight: bold; text-align: right"
        Me.Label9.Text = "Total Produto"
        Me.Label9.Top = 0.07050002!
        Me.Label9.Width = 1.125!
        '
        'Label10
        '
        Me.Label10.Height = 0.125!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 6.1875!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "font-size: 7pt; font-weight: bold; text-align: right"
        Me.Label10.Text = "Contrato"
        Me.Label10.Top = 0.07050002!
        Me.Label10.Width = 0.75!
        '
        'Line3
        '
        Me.Line3.Height = 0.0!
        Me.Line3.Left = 0.0!
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 0.216!
        Me.Line3.Width = 8.04!
        Me.Line3.X1 = 0.0!
        Me.Line3.X2 = 8.04!
        Me.Line3.Y1 = 0.216!
        Me.Line3.Y2 = 0.216!
        '
        'Label11
        '
        Me.Label11.Height = 0.125!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 7.0!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "font-size: 7pt; font-weight: bold; text-align: left"
        Me.Label11.Text = "Identificador"
        Me.Label11.Top = 0.07050002!
        Me.Label11.Width = 1.0!
        '
        'Line9
        '
        Me.Line9.Height = 0.0!
        Me.Line9.Left = 0.0!
        Me.Line9.LineWeight = 1.0!
        Me.Line9.Name = "Line9"
        Me.Line9.Top = 0.011!
        Me.Line9.Width = 8.04!
        Me.Line9.X1 = 0.0!
        Me.Line9.X2 = 8.04!
        Me.Line9.Y1 = 0.011!
        Me.Line9.Y2 = 0.011!
        '
        'GFtrUnidades
        '
        Me.GFtrUnidades.Height = 0.0!
        Me.GFtrUnidades.Name = "GFtrUnidades"
        '
        'rptResumoVenda
        '
        Me.MasterReport = False
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.9!
        Me.PageSettings.Margins.Left = 0.1!
        Me.PageSettings.Margins.Right = 0.0!
        Me.PageSettings.Margins.Top = 0.2!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.1!
        Me.PrintWidth = 8.125!
        Me.Sections.Add(Me.CabecalhoPagina)
        Me.Sections.Add(Me.GrpCliente)
        Me.Sections.Add(Me.GrpUnidades)
        Me.Sections.Add(Me.GrpProd)
        Me.Sections.Add(Me.Detalhe)
        Me.Sections.Add(Me.GFtrProd)
        Me.Sections.Add(Me.GFtrUnidades)
        Me.Sections.Add(Me.GFtrCliente)
        Me.Sections.Add(Me.RodapePagina)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-s" &
            "ize: 10pt; color: Black", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Hea" &
            "ding2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtParcela, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDtVencimento, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtValorParcSemDesconto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtValorDesconto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtValorParcComDesconto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgLogoEmp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHoras, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label43, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label40, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDtBase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelUsu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUsuarioRel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCabecalho, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDataCorrecao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDataRelatorio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSelecionadas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtQtdeParcSel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmpresa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRodape, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNumeroPagina, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPagina, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCliente, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVenda, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtObra, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTotPagas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtJuros, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalDesconto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalParcComDesconto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalSemDesconto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotPg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrincipal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCorrecao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtJurosAtras, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblParcSelecionadas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtQtdeParc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMulta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtResiduo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOutros, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalAtrasadas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPorcTotAtras, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotParc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtJurosRec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalRec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrincRec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCorrecaoRec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtJurosAtrasRec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label36, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label37, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label38, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMultaRec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtResiduoRec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOutrosRec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label39, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalParcRec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label42, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label44, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRecAtraso, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPorcRecAtraso, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRecAdiantadas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPorcRecAdian, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMediaDiaAdiant, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblParcela, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDtVencimento, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblValorParcela, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTotalParcComDesc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTotalSemDesconto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDescDesconto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPorcDesc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTipoDesc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTipoDesconto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHabitese, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHabitese, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Friend WithEvents txtParcela As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtDtVencimento As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtValorParcSemDesconto As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtValorDesconto As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtValorParcComDesconto As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents LinhaCabecalho1 As GrapeCity.ActiveReports.SectionReportModel.Line
    Friend WithEvents LinhaCabecalho2 As GrapeCity.ActiveReports.SectionReportModel.Line
    Friend WithEvents imgLogoEmp As GrapeCity.ActiveReports.SectionReportModel.Picture
    Friend WithEvents txtHoras As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents Label43 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label40 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents txtDtBase As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents LabelUsu As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents txtUsuarioRel As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents lblCabecalho As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label17 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents txtDataCorrecao As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtDataRelatorio As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents lblSelecionadas As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents txtQtdeParcSel As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents lblRodape As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents txtNumeroPagina As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents lblPagina As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents linhaRodape As GrapeCity.ActiveReports.SectionReportModel.Line
    Friend WithEvents Label0 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents txtCliente As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents txtVenda As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents txtObra As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents Line1 As GrapeCity.ActiveReports.SectionReportModel.Line
    Friend WithEvents lblTotPagas As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents txtTotalDesconto As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtTotalParcComDesconto As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtTotalSemDesconto As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents Label19 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblParcela As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblDtVencimento As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblValorParcela As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Line4 As GrapeCity.ActiveReports.SectionReportModel.Line
    Friend WithEvents lblTotalParcComDesc As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents lblTotalSemDesconto As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents txtDescDesconto As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents Label14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents txtPorcDesc As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents lblTipoDesc As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents txtTipoDesconto As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents lblHabitese As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents txtHabitese As GrapeCity.ActiveReports.SectionReportModel.TextBox

End Class
#If False Then ' closes the namespace left out above
End Namespace
#End If
