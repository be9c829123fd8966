Partial Public Class rptEvolucaoSaldoDevedor
    Inherits GrapeCity.ActiveReports.SectionReport

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptEvolucaoSaldoDevedor))
        Me.Detalhe = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.txtMes = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtPrincipalJuros = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCorrrecaoEJuros = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtJuros = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtValorCorrigido = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtPagamentoCEF = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PagamentoCliente = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtSomaPagamentoCEFCliente = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtPrincipalParcela = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtPrincipal = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtIndiceMes = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtPrincipalRecebido = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtJurosRecebido = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtSaldoDevedor = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtIndice = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line15 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtRetroacaoParc = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtIndiceRetroacao = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtIndiceAcumulado = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtIndicePercentual = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line13 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line17 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.lineVirada = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.CabecalhoPagina = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.LinhaCabecalho2 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.imgLogoEmp = New GrapeCity.ActiveReports.SectionReportModel.Picture()
        Me.txtHoras = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.LabelHor = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.LabelUsu = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtUsuarioRel = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblCabecalho = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtDataRelatorio = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtEmpresa = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.TextBox6 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox7 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.TextBox8 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox9 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtValorFinanciado = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtRetroacao = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox13 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblValorPreFinanciado = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label11 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.TextBox14 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtValorPreFinanciado = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line8 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.RodapePagina = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.lblRodape = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtNumeroPagina = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblPagina = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.linhaRodape = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.GrpCliente = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.Label30 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label34 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Label67 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label35 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label38 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label39 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label42 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label13 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label43 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label69 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label41 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label16 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label36 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label37 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label44 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label68 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label45 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label40 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line14 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line16 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line12 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.GFtrCliente = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.Label27 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblPreFinanciamento = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line2 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Label50 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label51 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label31 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label32 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label70 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label33 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line3 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Label54 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label55 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label56 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label57 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line4 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Label58 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblDif = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Field24 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Field23 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Field25 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Field18 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Field19 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Field20 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Field21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Field22 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtValorPreFin = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label62 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label64 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label71 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label65 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtTotalIndice = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalPagoCliente = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtResFin = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalCreditoCorrecao = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtSaldoAPagar = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label63 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtValorFinanciamento = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalPagamentoCef = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label46 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtSaldoFinanciadoAPagar = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtSaldoDevedorTotal = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtDif = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line11 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line6 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line7 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line5 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line9 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line10 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        CType(Me.txtMes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrincipalJuros, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCorrrecaoEJuros, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtJuros, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtValorCorrigido, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPagamentoCEF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PagamentoCliente, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSomaPagamentoCEFCliente, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrincipalParcela, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrincipal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtIndiceMes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrincipalRecebido, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtJurosRecebido, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSaldoDevedor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtIndice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRetroacaoParc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtIndiceRetroacao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtIndiceAcumulado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtIndicePercentual, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgLogoEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHoras, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelHor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelUsu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUsuarioRel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCabecalho, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDataRelatorio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmpresa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtValorFinanciado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRetroacao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblValorPreFinanciado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtValorPreFinanciado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRodape, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNumeroPagina, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPagina, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label67, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label38, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label39, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label69, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label37, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label44, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label68, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPreFinanciamento, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label50, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label70, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label54, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label55, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label56, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label57, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label58, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDif, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtValorPreFin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label62, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label64, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label71, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label65, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalIndice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalPagoCliente, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtResFin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalCreditoCorrecao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSaldoAPagar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label63, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtValorFinanciamento, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalPagamentoCef, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label46, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSaldoFinanciadoAPagar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSaldoDevedorTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDif, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detalhe
        '
        Me.Detalhe.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtMes, Me.txtPrincipalJuros, Me.txtCorrrecaoEJuros, Me.txtJuros, Me.txtValorCorrigido, Me.txtPagamentoCEF, Me.PagamentoCliente, Me.txtSomaPagamentoCEFCliente, Me.txtPrincipalParcela, Me.txtPrincipal, Me.txtIndiceMes, Me.txtPrincipalRecebido, Me.txtJurosRecebido, Me.txtSaldoDevedor, Me.txtIndice, Me.Line15, Me.txtRetroacaoParc, Me.txtIndiceRetroacao, Me.txtIndiceAcumulado, Me.txtIndicePercentual, Me.Line13, Me.Line17, Me.lineVirada})
        Me.Detalhe.Height = 0.2146944!
        Me.Detalhe.Name = "Detalhe"
        '
        'txtMes
        '
        Me.txtMes.DataField = "Mes"
        Me.txtMes.DistinctField = ""
        Me.txtMes.Height = 0.187!
        Me.txtMes.Left = 0.03125!
        Me.txtMes.Name = "txtMes"
        Me.txtMes.OutputFormat = resources.GetString("txtMes.OutputFormat")
        Me.txtMes.Style = "color: Black; font-size: 6.5pt; ddo-char-set: 1"
        Me.txtMes.SummaryGroup = ""
        Me.txtMes.Text = Nothing
        Me.txtMes.Top = 0.0!
        Me.txtMes.Width = 0.40575!
        '
        'txtPrincipalJuros
        '
        Me.txtPrincipalJuros.DataField = "PrincipalJuros"
        Me.txtPrincipalJuros.DistinctField = ""
        Me.txtPrincipalJuros.Height = 0.187!
        Me.txtPrincipalJuros.Left = 2.312!
        Me.txtPrincipalJuros.Name = "txtPrincipalJuros"
        Me.txtPrincipalJuros.OutputFormat = resources.GetString("txtPrincipalJuros.OutputFormat")
        Me.txtPrincipalJuros.Style = "color: Black; font-size: 6.5pt; text-align: right"
        Me.txtPrincipalJuros.SummaryGroup = ""
        Me.txtPrincipalJuros.Text = Nothing
        Me.txtPrincipalJuros.Top = 0.0!
        Me.txtPrincipalJuros.Width = 0.7800003!
        '
        'txtCorrrecaoEJuros
        '
        Me.txtCorrrecaoEJuros.DataField = "JurosMaisCorrecao"
        Me.txtCorrrecaoEJuros.DistinctField = ""
        Me.txtCorrrecaoEJuros.Height = 0.187!
        Me.txtCorrrecaoEJuros.Left = 3.875!
        Me.txtCorrrecaoEJuros.Name = "txtCorrrecaoEJuros"
        Me.txtCorrrecaoEJuros.OutputFormat = resources.GetString("txtCorrrecaoEJuros.OutputFormat")
        Me.txtCorrrecaoEJuros.Style = "color: Black; font-size: 6.5pt; text-align: right"
        Me.txtCorrrecaoEJuros.SummaryGroup = ""
        Me.txtCorrrecaoEJuros.Text = Nothing
        Me.txtCorrrecaoEJuros.Top = 0.0!
        Me.txtCorrrecaoEJuros.Width = 0.6839998!
        '
        'txtJuros
        '
        Me.txtJuros.DataField = "Juros"
        Me.txtJuros.DistinctField = ""
        Me.txtJuros.Height = 0.187!
        Me.txtJuros.Left = 1.92!
        Me.txtJuros.Name = "txtJuros"
        Me.txtJuros.OutputFormat = resources.GetString("txtJuros.OutputFormat")
        Me.txtJuros.Style = "color: Black; font-size: 6.5pt; text-align: right"
        Me.txtJuros.SummaryGroup = ""
        Me.txtJuros.Text = Nothing
        Me.txtJuros.Top = 0.0!
        Me.txtJuros.Width = 0.386!
        '
        'txtValorCorrigido
        '
        Me.txtValorCorrigido.DataField = "ValorCorrigido"
        Me.txtValorCorrigido.DistinctField = ""
        Me.txtValorCorrigido.Height = 0.187!
        Me.txtValorCorrigido.Left = 4.572!
        Me.txtValorCorrigido.Name = "txtValorCorrigido"
        Me.txtValorCorrigido.OutputFormat = resources.GetString("txtValorCorrigido.OutputFormat")
        Me.txtValorCorrigido.Style = "color: Black; font-size: 6.5pt; text-align: right"
        Me.txtValorCorrigido.SummaryGroup = ""
        Me.txtValorCorrigido.Text = Nothing
        Me.txtValorCorrigido.Top = 0.0!
        Me.txtValorCorrigido.Width = 0.6780006!
        '
        'txtPagamentoCEF
        '
        Me.txtPagamentoCEF.DataField = "PagamentoCEF"
        Me.txtPagamentoCEF.DistinctField = ""
        Me.txtPagamentoCEF.Height = 0.187!
        Me.txtPagamentoCEF.Left = 5.3!
        Me.txtPagamentoCEF.Name = "txtPagamentoCEF"
        Me.txtPagamentoCEF.OutputFormat = resources.GetString("txtPagamentoCEF.OutputFormat")
        Me.txtPagamentoCEF.Style = "color: Black; font-size: 6.5pt; text-align: right"
        Me.txtPagamentoCEF.SummaryGroup = ""
        Me.txtPagamentoCEF.Text = Nothing
        Me.txtPagamentoCEF.Top = 0.0!
        Me.txtPagamentoCEF.Width = 0.7909999!
        '
        'PagamentoCliente
        '
        Me.PagamentoCliente.DataField = "PagamentoCliente"
        Me.PagamentoCliente.DistinctField = ""
        Me.PagamentoCliente.Height = 0.187!
        Me.PagamentoCliente.Left = 6.119!
        Me.PagamentoCliente.Name = "PagamentoCliente"
        Me.PagamentoCliente.OutputFormat = resources.GetString("PagamentoCliente.OutputFormat")
        Me.PagamentoCliente.Style = "color: Black; font-size: 6.5pt; text-align: right"
        Me.PagamentoCliente.SummaryGroup = ""
        Me.PagamentoCliente.Text = Nothing
        Me.PagamentoCliente.Top = 0.0!
        Me.PagamentoCliente.Width = 0.6830001!
        '
        'txtSomaPagamentoCEFCliente
        '
        Me.txtSomaPagamentoCEFCliente.DataField = "SomaPagamentoCEFCliente"
        Me.txtSomaPagamentoCEFCliente.DistinctField = ""
        Me.txtSomaPagamentoCEFCliente.Height = 0.187!
        Me.txtSomaPagamentoCEFCliente.Left = 6.822001!
        Me.txtSomaPagamentoCEFCliente.Name = "txtSomaPagamentoCEFCliente"
        Me.txtSomaPagamentoCEFCliente.OutputFormat = resources.GetString("txtSomaPagamentoCEFCliente.OutputFormat")
        Me.txtSomaPagamentoCEFCliente.Style = "color: Black; font-size: 6.5pt; text-align: right"
        Me.txtSomaPagamentoCEFCliente.SummaryGroup = ""
        Me.txtSomaPagamentoCEFCliente.Text = Nothing
        Me.txtSomaPagamentoCEFCliente.Top = 0.0!
        Me.txtSomaPagamentoCEFCliente.Width = 0.7530003!
        '
        'txtPrincipalParcela
        '
        Me.txtPrincipalParcela.DataField = "PrincipalDoFinanciamento"
        Me.txtPrincipalParcela.DistinctField = ""
        Me.txtPrincipalParcela.Height = 0.187!
        Me.txtPrincipalParcela.Left = 1.315!
        Me.txtPrincipalParcela.Name = "txtPrincipalParcela"
        Me.txtPrincipalParcela.OutputFormat = resources.GetString("txtPrincipalParcela.OutputFormat")
        Me.txtPrincipalParcela.Style = "color: Black; font-size: 6.5pt; text-align: right"
        Me.txtPrincipalParcela.SummaryGroup = ""
        Me.txtPrincipalParcela.Text = Nothing
        Me.txtPrincipalParcela.Top = 0.0!
        Me.txtPrincipalParcela.Width = 0.6199999!
        '
        'txtPrincipal
        '
        Me.txtPrincipal.DataField = "Principal"
        Me.txtPrincipal.Height = 0.187!
        Me.txtPrincipal.Left = 0.459!
        Me.txtPrincipal.Name = "txtPrincipal"
        Me.txtPrincipal.OutputFormat = resources.GetString("txtPrincipal.OutputFormat")
        Me.txtPrincipal.Style = "font-size: 6.5pt; text-align: right"
        Me.txtPrincipal.Text = Nothing
        Me.txtPrincipal.Top = 0.0!
        Me.txtPrincipal.Width = 0.8310001!
        '
        'txtIndiceMes
        '
        Me.txtIndiceMes.DataField = "IndiceMes"
        Me.txtIndiceMes.DistinctField = ""
        Me.txtIndiceMes.Height = 0.187!
        Me.txtIndiceMes.Left = 3.112!
        Me.txtIndiceMes.Name = "txtIndiceMes"
        Me.txtIndiceMes.OutputFormat = resources.GetString("txtIndiceMes.OutputFormat")
        Me.txtIndiceMes.Style = "color: Black; font-size: 6.5pt; text-align: right"
        Me.txtIndiceMes.SummaryGroup = ""
        Me.txtIndiceMes.Text = Nothing
        Me.txtIndiceMes.Top = 0.0!
        Me.txtIndiceMes.Width = 0.7410002!
        '
        'txtPrincipalRecebido
        '
        Me.txtPrincipalRecebido.DataField = "PrincipalRecebido"
        Me.txtPrincipalRecebido.DistinctField = ""
        Me.txtPrincipalRecebido.Height = 0.187!
        Me.txtPrincipalRecebido.Left = 7.597!
        Me.txtPrincipalRecebido.Name = "txtPrincipalRecebido"
        Me.txtPrincipalRecebido.OutputFormat = resources.GetString("txtPrincipalRecebido.OutputFormat")
        Me.txtPrincipalRecebido.Style = "color: Black; font-size: 6.5pt; text-align: right"
        Me.txtPrincipalRecebido.SummaryGroup = ""
        Me.txtPrincipalRecebido.Text = Nothing
        Me.txtPrincipalRecebido.Top = 0.0!
        Me.txtPrincipalRecebido.Width = 0.7030008!
        '
        'txtJurosRecebido
        '
        Me.txtJurosRecebido.DataField = "JurosRecebido"
        Me.txtJurosRecebido.DistinctField = ""
        Me.txtJurosRecebido.Height = 0.187!
        Me.txtJurosRecebido.Left = 8.31!
        Me.txtJurosRecebido.Name = "txtJurosRecebido"
        Me.txtJurosRecebido.OutputFormat = resources.GetString("txtJurosRecebido.OutputFormat")
        Me.txtJurosRecebido.Style = "color: Black; font-size: 6.5pt; text-align: right"
        Me.txtJurosRecebido.SummaryGroup = ""
        Me.txtJurosRecebido.Text = Nothing
        Me.txtJurosRecebido.Top = 0.0!
        Me.txtJurosRecebido.Width = 0.687!
        '
        'txtSaldoDevedor
        '
        Me.txtSaldoDevedor.DataField = "SaldoDevedor"
        Me.txtSaldoDevedor.DistinctField = ""
        Me.txtSaldoDevedor.Height = 0.187!
        Me.txtSaldoDevedor.Left = 9.017!
        Me.txtSaldoDevedor.Name = "txtSaldoDevedor"
        Me.txtSaldoDevedor.OutputFormat = resources.GetString("txtSaldoDevedor.OutputFormat")
        Me.txtSaldoDevedor.Style = "color: Black; font-size: 6.5pt; text-align: right"
        Me.txtSaldoDevedor.SummaryGroup = ""
        Me.txtSaldoDevedor.Text = Nothing
        Me.txtSaldoDevedor.Top = 0.0!
        Me.txtSaldoDevedor.Width = 0.937!
        '
        'txtIndice
        '
        Me.txtIndice.DataField = "Indice"
        Me.txtIndice.DistinctField = ""
        Me.txtIndice.Height = 0.187!
        Me.txtIndice.Left = 10.057!
        Me.txtIndice.Name = "txtIndice"
        Me.txtIndice.OutputFormat = resources.GetString("txtIndice.OutputFormat")
        Me.txtIndice.Style = "color: Black; font-size: 6.5pt; text-align: right"
        Me.txtIndice.SummaryGroup = ""
        Me.txtIndice.Text = Nothing
        Me.txtIndice.Top = 0.0!
        Me.txtIndice.Width = 0.4799993!
        '
        'Line15
        '
        Me.Line15.Height = 0.199!
        Me.Line15.Left = 5.272!
        Me.Line15.LineWeight = 1.0!
        Me.Line15.Name = "Line15"
        Me.Line15.Top = 0!
        Me.Line15.Width = 4.768372E-07!
        Me.Line15.X1 = 5.272!
        Me.Line15.X2 = 5.272001!
        Me.Line15.Y1 = 0!
        Me.Line15.Y2 = 0.199!
        '
        'txtRetroacaoParc
        '
        Me.txtRetroacaoParc.DataField = "RetroacaoParc"
        Me.txtRetroacaoParc.DistinctField = ""
        Me.txtRetroacaoParc.Height = 0.187!
        Me.txtRetroacaoParc.Left = 10.57!
        Me.txtRetroacaoParc.Name = "txtRetroacaoParc"
        Me.txtRetroacaoParc.OutputFormat = resources.GetString("txtRetroacaoParc.OutputFormat")
        Me.txtRetroacaoParc.Style = "color: Black; font-size: 6.5pt; text-align: right"
        Me.txtRetroacaoParc.SummaryGroup = ""
        Me.txtRetroacaoParc.Text = Nothing
        Me.txtRetroacaoParc.Top = 0.0!
        Me.txtRetroacaoParc.Width = 0.6000001!
        '
        'txtIndiceRetroacao
        '
        Me.txtIndiceRetroacao.DataField = "IndiceRetroacao"
        Me.txtIndiceRetroacao.DistinctField = ""
        Me.txtIndiceRetroacao.Height = 0.187!
        Me.txtIndiceRetroacao.Left = 11.17!
        Me.txtIndiceRetroacao.Name = "txtIndiceRetroacao"
        Me.txtIndiceRetroacao.OutputFormat = resources.GetString("txtIndiceRetroacao.OutputFormat")
        Me.txtIndiceRetroacao.Style = "color: Black; font-size: 6.5pt; text-align: right"
        Me.txtIndiceRetroacao.SummaryGroup = ""
        Me.txtIndiceRetroacao.Text = Nothing
        Me.txtIndiceRetroacao.Top = 0.0!
        Me.txtIndiceRetroacao.Width = 0.5449998!
        '
        'txtIndiceAcumulado
        '
        Me.txtIndiceAcumulado.DataField = "Coeficiente"
        Me.txtIndiceAcumulado.DistinctField = ""
        Me.txtIndiceAcumulado.Height = 0.187!
        Me.txtIndiceAcumulado.Left = 11.715!
        Me.txtIndiceAcumulado.Name = "txtIndiceAcumulado"
        Me.txtIndiceAcumulado.OutputFormat = resources.GetString("txtIndiceAcumulado.OutputFormat")
        Me.txtIndiceAcumulado.Style = "color: Black; font-size: 6.5pt; text-align: right"
        Me.txtIndiceAcumulado.SummaryGroup = ""
        Me.txtIndiceAcumulado.Text = Nothing
        Me.txtIndiceAcumulado.Top = 0.0!
        Me.txtIndiceAcumulado.Width = 0.6249997!
        '
        'txtIndicePercentual
        '
        Me.txtIndicePercentual.DataField = "IndicePercentual"
        Me.txtIndicePercentual.DistinctField = ""
        Me.txtIndicePercentual.Height = 0.187!
        Me.txtIndicePercentual.Left = 12.37!
        Me.txtIndicePercentual.Name = "txtIndicePercentual"
        Me.txtIndicePercentual.OutputFormat = resources.GetString("txtIndicePercentual.OutputFormat")
        Me.txtIndicePercentual.Style = "color: Black; font-size: 6.5pt; text-align: right"
        Me.txtIndicePercentual.SummaryGroup = ""
        Me.txtIndicePercentual.Text = Nothing
        Me.txtIndicePercentual.Top = 0.0!
        Me.txtIndicePercentual.Visible = False
        Me.txtIndicePercentual.Width = 0.6049992!
        '
        'Line13
        '
        Me.Line13.Height = 0.197!
        Me.Line13.Left = 0.453!
        Me.Line13.LineWeight = 1.0!
        Me.Line13.Name = "Line13"
        Me.Line13.Top = 0!
        Me.Line13.Width = 0!
        Me.Line13.X1 = 0.453!
        Me.Line13.X2 = 0.453!
        Me.Line13.Y1 = 0!
        Me.Line13.Y2 = 0.197!
        '
        'Line17
        '
        Me.Line17.Height = 0.199!
        Me.Line17.Left = 10.004!
        Me.Line17.LineWeight = 1.0!
        Me.Line17.Name = "Line17"
        Me.Line17.Top = 0!
        Me.Line17.Width = 9.536743E-07!
        Me.Line17.X1 = 10.004!
        Me.Line17.X2 = 10.004!
        Me.Line17.Y1 = 0!
        Me.Line17.Y2 = 0.199!
        '
        'lineVirada
        '
        Me.lineVirada.Height = 0.0!
        Me.lineVirada.Left = 0.0!
        Me.lineVirada.LineWeight = 1.0!
        Me.lineVirada.Name = "lineVirada"
        Me.lineVirada.Top = 0.21!
        Me.lineVirada.Width = 14.919!
        Me.lineVirada.X1 = 0.0!
        Me.lineVirada.X2 = 14.919!
        Me.lineVirada.Y1 = 0.21!
        Me.lineVirada.Y2 = 0.21!
        '
        'CabecalhoPagina
        '
        Me.CabecalhoPagina.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.LinhaCabecalho2, Me.imgLogoEmp, Me.txtHoras, Me.LabelHor, Me.LabelUsu, Me.txtUsuarioRel, Me.lblCabecalho, Me.txtDataRelatorio, Me.txtEmpresa, Me.Label1, Me.Label2, Me.TextBox6, Me.TextBox7, Me.Label4, Me.Label5, Me.TextBox8, Me.TextBox9, Me.Label6, Me.Label7, Me.txtValorFinanciado, Me.TextBox11, Me.Label8, Me.Label9, Me.txtRetroacao, Me.TextBox13, Me.lblValorPreFinanciado, Me.Label11, Me.TextBox14, Me.txtValorPreFinanciado, Me.Line8})
        Me.CabecalhoPagina.Height = 1.052083!
        Me.CabecalhoPagina.Name = "CabecalhoPagina"
        '
        'LinhaCabecalho2
        '
        Me.LinhaCabecalho2.Height = 0.0!
        Me.LinhaCabecalho2.Left = 0.062!
        Me.LinhaCabecalho2.LineWeight = 1.0!
        Me.LinhaCabecalho2.Name = "LinhaCabecalho2"
        Me.LinhaCabecalho2.Top = 0.567!
        Me.LinhaCabecalho2.Width = 14.813!
        Me.LinhaCabecalho2.X1 = 0.062!
        Me.LinhaCabecalho2.X2 = 14.875!
        Me.LinhaCabecalho2.Y1 = 0.567!
        Me.LinhaCabecalho2.Y2 = 0.567!
        '
        'imgLogoEmp
        '
        Me.imgLogoEmp.Height = 0.438!
        Me.imgLogoEmp.HyperLink = Nothing
        Me.imgLogoEmp.ImageData = Nothing
        Me.imgLogoEmp.Left = 0.004!
        Me.imgLogoEmp.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.imgLogoEmp.LineWeight = 1.0!
        Me.imgLogoEmp.Name = "imgLogoEmp"
        Me.imgLogoEmp.PictureAlignment = GrapeCity.ActiveReports.SectionReportModel.PictureAlignment.Center
        Me.imgLogoEmp.SizeMode = GrapeCity.ActiveReports.SectionReportModel.SizeModes.Zoom
        Me.imgLogoEmp.Top = 0.04!
        Me.imgLogoEmp.Width = 1.06!
        '
        'txtHoras
        '
        Me.txtHoras.Height = 0.1458333!
        Me.txtHoras.Left = 12.437!
        Me.txtHoras.Name = "txtHoras"
        Me.txtHoras.Style = "background-color: rgb(255,255,255); font-size: 8.5pt; text-align: right"
        Me.txtHoras.Text = Nothing
        Me.txtHoras.Top = 0.3919998!
        Me.txtHoras.Width = 0.7080011!
        '
        'LabelHor
        '
        Me.LabelHor.DataField = ""
        Me.LabelHor.Height = 0.1458333!
        Me.LabelHor.HyperLink = Nothing
        Me.LabelHor.Left = 11.581!
        Me.LabelHor.Name = "LabelHor"
        Me.LabelHor.Style = "background-color: #FFFFFF; color: Black; font-size: 8.5pt; text-align: right"
        Me.LabelHor.Text = "Horário:"
        Me.LabelHor.Top = 0.392!
        Me.LabelHor.Width = 0.604167!
        '
        'LabelUsu
        '
        Me.LabelUsu.Height = 0.1458333!
        Me.LabelUsu.HyperLink = Nothing
        Me.LabelUsu.Left = 11.584!
        Me.LabelUsu.Name = "LabelUsu"
        Me.LabelUsu.Style = "background-color: rgb(255,255,255); font-size: 8.5pt; text-align: right"
        Me.LabelUsu.Text = "Usuário:"
        Me.LabelUsu.Top = 0.261!
        Me.LabelUsu.Width = 0.6041666!
        '
        'txtUsuarioRel
        '
        Me.txtUsuarioRel.Height = 0.1458333!
        Me.txtUsuarioRel.Left = 12.206!
        Me.txtUsuarioRel.Name = "txtUsuarioRel"
        Me.txtUsuarioRel.Style = "background-color: rgb(255,255,255); font-size: 8.5pt; text-align: right"
        Me.txtUsuarioRel.Text = Nothing
        Me.txtUsuarioRel.Top = 0.2459999!
        Me.txtUsuarioRel.Width = 0.9390011!
        '
        'lblCabecalho
        '
        Me.lblCabecalho.DataField = ""
        Me.lblCabecalho.Height = 0.224!
        Me.lblCabecalho.HyperLink = Nothing
        Me.lblCabecalho.Left = 4.75!
        Me.lblCabecalho.Name = "lblCabecalho"
        Me.lblCabecalho.Style = "background-color: White; color: Black; font-size: 12pt; font-weight: bold; text-" &
    "align: center"
        Me.lblCabecalho.Text = "Evolução do Saldo Devedor - Financiamento"
        Me.lblCabecalho.Top = 0.192!
        Me.lblCabecalho.Width = 3.651042!
        '
        'txtDataRelatorio
        '
        Me.txtDataRelatorio.DistinctField = ""
        Me.txtDataRelatorio.Height = 0.1458333!
        Me.txtDataRelatorio.Left = 11.077!
        Me.txtDataRelatorio.Name = "txtDataRelatorio"
        Me.txtDataRelatorio.Style = "background-color: #FFFFFF; color: Black; font-size: 8.5pt; text-align: right"
        Me.txtDataRelatorio.SummaryGroup = ""
        Me.txtDataRelatorio.Text = Nothing
        Me.txtDataRelatorio.Top = 0.088!
        Me.txtDataRelatorio.Width = 2.11!
        '
        'txtEmpresa
        '
        Me.txtEmpresa.DistinctField = ""
        Me.txtEmpresa.Height = 0.1458333!
        Me.txtEmpresa.Left = 1.156!
        Me.txtEmpresa.Name = "txtEmpresa"
        Me.txtEmpresa.Style = "background-color: #FFFFFF; color: Black; font-size: 8.5pt; text-align: left"
        Me.txtEmpresa.SummaryGroup = ""
        Me.txtEmpresa.Text = Nothing
        Me.txtEmpresa.Top = 0.05199997!
        Me.txtEmpresa.Width = 3.156!
        '
        'Label1
        '
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.062!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label1.Text = "Cliente:"
        Me.Label1.Top = 0.655!
        Me.Label1.Width = 0.4900002!
        '
        'Label2
        '
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 0.062!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label2.Text = "Obra:"
        Me.Label2.Top = 0.8420001!
        Me.Label2.Width = 0.4900002!
        '
        'TextBox6
        '
        Me.TextBox6.Height = 0.15!
        Me.TextBox6.Left = 0.552!
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Style = "font-size: 7.5pt; text-align: justify"
        Me.TextBox6.Text = "CARLOS MENDES FARIA "
        Me.TextBox6.Top = 0.655!
        Me.TextBox6.Width = 3.573!
        '
        'TextBox7
        '
        Me.TextBox7.Height = 0.15!
        Me.TextBox7.Left = 0.5420001!
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Style = "font-size: 7.5pt; text-align: justify"
        Me.TextBox7.Text = "S01AB - RESIDENCIAL EXEMPLO"
        Me.TextBox7.Top = 0.8420001!
        Me.TextBox7.Width = 3.583!
        '
        'Label4
        '
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 4.219001!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label4.Text = "Data da venda:"
        Me.Label4.Top = 0.6420001!
        Me.Label4.Width = 0.8749999!
        '
        'Label5
        '
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 4.219001!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label5.Text = "Nº da venda:"
        Me.Label5.Top = 0.8289999!
        Me.Label5.Width = 0.8749999!
        '
        'TextBox8
        '
        Me.TextBox8.Height = 0.15!
        Me.TextBox8.Left = 5.084001!
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Style = "font-size: 7.5pt; text-align: left"
        Me.TextBox8.Text = "141"
        Me.TextBox8.Top = 0.8289999!
        Me.TextBox8.Width = 0.9480004!
        '
        'TextBox9
        '
        Me.TextBox9.Height = 0.15!
        Me.TextBox9.Left = 5.094!
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Style = "font-size: 7.5pt; text-align: left"
        Me.TextBox9.Text = "29/08/2017"
        Me.TextBox9.Top = 0.6420001!
        Me.TextBox9.Width = 0.9330008!
        '
        'Label6
        '
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 6.092!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label6.Text = "Valor financiado:"
        Me.Label6.Top = 0.8289999!
        Me.Label6.Width = 1.013!
        '
        'Label7
        '
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 6.092!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label7.Text = "Unidade:"
        Me.Label7.Top = 0.6420001!
        Me.Label7.Width = 1.013!
        '
        'txtValorFinanciado
        '
        Me.txtValorFinanciado.DataField = ""
        Me.txtValorFinanciado.DistinctField = ""
        Me.txtValorFinanciado.Height = 0.15!
        Me.txtValorFinanciado.Left = 7.127!
        Me.txtValorFinanciado.Name = "txtValorFinanciado"
        Me.txtValorFinanciado.OutputFormat = resources.GetString("txtValorFinanciado.OutputFormat")
        Me.txtValorFinanciado.Style = "color: Black; font-size: 7.5pt; text-align: justify"
        Me.txtValorFinanciado.SummaryGroup = ""
        Me.txtValorFinanciado.Text = "0,00"
        Me.txtValorFinanciado.Top = 0.8420001!
        Me.txtValorFinanciado.Width = 1.092!
        '
        'TextBox11
        '
        Me.TextBox11.DataField = "Obra"
        Me.TextBox11.Height = 0.15!
        Me.TextBox11.Left = 7.137001!
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Style = "font-size: 7.5pt; text-align: left"
        Me.TextBox11.Text = "5-095"
        Me.TextBox11.Top = 0.655!
        Me.TextBox11.Width = 1.082!
        '
        'Label8
        '
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 8.256001!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label8.Text = "Retroação N-2:"
        Me.Label8.Top = 0.6420001!
        Me.Label8.Width = 1.402!
        '
        'Label9
        '
        Me.Label9.Height = 0.15!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 8.256001!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label9.Text = "Data assinatura financ.:"
        Me.Label9.Top = 0.8420001!
        Me.Label9.Width = 1.401999!
        '
        'txtRetroacao
        '
        Me.txtRetroacao.DataField = "Obra"
        Me.txtRetroacao.DistinctField = ""
        Me.txtRetroacao.Height = 0.15!
        Me.txtRetroacao.Left = 9.668001!
        Me.txtRetroacao.Name = "txtRetroacao"
        Me.txtRetroacao.Style = "color: Black; font-size: 8.5pt; text-align: left"
        Me.txtRetroacao.SummaryGroup = ""
        Me.txtRetroacao.Text = "10/2017"
        Me.txtRetroacao.Top = 0.655!
        Me.txtRetroacao.Width = 0.7589998!
        '
        'TextBox13
        '
        Me.TextBox13.DataField = "Obra"
        Me.TextBox13.Height = 0.15!
        Me.TextBox13.Left = 9.668001!
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Style = "font-size: 8.5pt; text-align: left"
        Me.TextBox13.Text = "12/12/2017"
        Me.TextBox13.Top = 0.8420001!
        Me.TextBox13.Width = 0.7689999!
        '
        'lblValorPreFinanciado
        '
        Me.lblValorPreFinanciado.DataField = ""
        Me.lblValorPreFinanciado.Height = 0.15!
        Me.lblValorPreFinanciado.HyperLink = Nothing
        Me.lblValorPreFinanciado.Left = 10.505!
        Me.lblValorPreFinanciado.Name = "lblValorPreFinanciado"
        Me.lblValorPreFinanciado.Style = "color: Black; font-size: 8.5pt; font-weight: bold"
        Me.lblValorPreFinanciado.Text = "Valor pré financiado:"
        Me.lblValorPreFinanciado.Top = 0.8650001!
        Me.lblValorPreFinanciado.Width = 1.401999!
        '
        'Label11
        '
        Me.Label11.Height = 0.15!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 10.505!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label11.Text = "Nº contrato financ.:"
        Me.Label11.Top = 0.6650001!
        Me.Label11.Width = 1.402!
        '
        'TextBox14
        '
        Me.TextBox14.DataField = "Obra"
        Me.TextBox14.Height = 0.15!
        Me.TextBox14.Left = 11.917!
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Style = "font-size: 8.5pt; text-align: justify"
        Me.TextBox14.Text = "12345678910"
        Me.TextBox14.Top = 0.655!
        Me.TextBox14.Width = 1.438001!
        '
        'txtValorPreFinanciado
        '
        Me.txtValorPreFinanciado.CountNullValues = True
        Me.txtValorPreFinanciado.DataField = ""
        Me.txtValorPreFinanciado.DistinctField = ""
        Me.txtValorPreFinanciado.Height = 0.15!
        Me.txtValorPreFinanciado.Left = 11.907!
        Me.txtValorPreFinanciado.Name = "txtValorPreFinanciado"
        Me.txtValorPreFinanciado.Style = "color: Black; font-size: 8.5pt; text-align: justify"
        Me.txtValorPreFinanciado.SummaryGroup = ""
        Me.txtValorPreFinanciado.Text = "0,00"
        Me.txtValorPreFinanciado.Top = 0.8420001!
        Me.txtValorPreFinanciado.Width = 1.448001!
        '
        'Line8
        '
        Me.Line8.Height = 0.0!
        Me.Line8.Left = 0.0!
        Me.Line8.LineWeight = 1.0!
        Me.Line8.Name = "Line8"
        Me.Line8.Top = 1.031!
        Me.Line8.Width = 14.813!
        Me.Line8.X1 = 0.0!
        Me.Line8.X2 = 14.813!
        Me.Line8.Y1 = 1.031!
        Me.Line8.Y2 = 1.031!
        '
        'RodapePagina
        '
        Me.RodapePagina.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lblRodape, Me.txtNumeroPagina, Me.lblPagina, Me.linhaRodape})
        Me.RodapePagina.Height = 0.166861!
        Me.RodapePagina.Name = "RodapePagina"
        '
        'lblRodape
        '
        Me.lblRodape.Height = 0.1569444!
        Me.lblRodape.HyperLink = Nothing
        Me.lblRodape.Left = 0.04!
        Me.lblRodape.Name = "lblRodape"
        Me.lblRodape.Style = "font-size: 8.5pt; white-space: nowrap"
        Me.lblRodape.Text = "UAU! Software de Automação e Gestão Empresarial"
        Me.lblRodape.Top = 0.025!
        Me.lblRodape.Width = 3.267361!
        '
        'txtNumeroPagina
        '
        Me.txtNumeroPagina.Height = 0.1569444!
        Me.txtNumeroPagina.Left = 13.105!
        Me.txtNumeroPagina.Name = "txtNumeroPagina"
        Me.txtNumeroPagina.Style = "font-size: 8.5pt; text-align: right"
        Me.txtNumeroPagina.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.txtNumeroPagina.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.PageCount
        Me.txtNumeroPagina.Text = "#"
        Me.txtNumeroPagina.Top = 0.032!
        Me.txtNumeroPagina.Width = 0.1965278!
        '
        'lblPagina
        '
        Me.lblPagina.Height = 0.1569444!
        Me.lblPagina.HyperLink = Nothing
        Me.lblPagina.Left = 12.281!
        Me.lblPagina.Name = "lblPagina"
        Me.lblPagina.Style = "font-size: 8.5pt; white-space: nowrap"
        Me.lblPagina.Text = "Página"
        Me.lblPagina.Top = 0.032!
        Me.lblPagina.Width = 0.7875!
        '
        'linhaRodape
        '
        Me.linhaRodape.Height = 0.0!
        Me.linhaRodape.Left = 0.062!
        Me.linhaRodape.LineWeight = 1.0!
        Me.linhaRodape.Name = "linhaRodape"
        Me.linhaRodape.Top = 0.012!
        Me.linhaRodape.Width = 14.75!
        Me.linhaRodape.X1 = 0.062!
        Me.linhaRodape.X2 = 14.812!
        Me.linhaRodape.Y1 = 0.012!
        Me.linhaRodape.Y2 = 0.012!
        '
        'GrpCliente
        '
        Me.GrpCliente.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Label30, Me.Label34, Me.Line1, Me.Label67, Me.Label14, Me.Label35, Me.Label38, Me.Label39, Me.Label42, Me.Label13, Me.Label43, Me.Label69, Me.Label41, Me.Label16, Me.Label36, Me.Label37, Me.Label44, Me.Label68, Me.Label45, Me.Label40, Me.Line14, Me.Line16, Me.Line12})
        Me.GrpCliente.Height = 0.2683333!
        Me.GrpCliente.KeepTogether = True
        Me.GrpCliente.Name = "GrpCliente"
        Me.GrpCliente.RepeatStyle = GrapeCity.ActiveReports.SectionReportModel.RepeatStyle.OnPageIncludeNoDetail
        '
        'Label30
        '
        Me.Label30.DataField = ""
        Me.Label30.Height = 0.25!
        Me.Label30.HyperLink = Nothing
        Me.Label30.Left = 0.03!
        Me.Label30.Name = "Label30"
        Me.Label30.Style = "color: Black; font-size: 7pt; font-weight: bold; text-align: right"
        Me.Label30.Text = "Mês"
        Me.Label30.Top = 0.0!
        Me.Label30.Width = 0.407!
        '
        'Label34
        '
        Me.Label34.DataField = ""
        Me.Label34.Height = 0.25!
        Me.Label34.HyperLink = Nothing
        Me.Label34.Left = 0.452!
        Me.Label34.Name = "Label34"
        Me.Label34.Style = "color: Black; font-size: 7pt; font-weight: bold; text-align: right"
        Me.Label34.Text = "Base de cálculo financ."
        Me.Label34.Top = 0.0!
        Me.Label34.Width = 0.8230001!
        '
        'Line1
        '
        Me.Line1.Height = 0.004999995!
        Me.Line1.Left = 0.0!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.27!
        Me.Line1.Width = 14.97!
        Me.Line1.X1 = 0.0!
        Me.Line1.X2 = 14.97!
        Me.Line1.Y1 = 0.275!
        Me.Line1.Y2 = 0.27!
        '
        'Label67
        '
        Me.Label67.DataField = ""
        Me.Label67.Height = 0.25!
        Me.Label67.HyperLink = Nothing
        Me.Label67.Left = 1.28!
        Me.Label67.Name = "Label67"
        Me.Label67.Style = "color: Black; font-size: 7pt; font-weight: bold; text-align: right"
        Me.Label67.Text = "Principal"
        Me.Label67.Top = 0.0!
        Me.Label67.Width = 0.625!
        '
        'Label14
        '
        Me.Label14.DataField = ""
        Me.Label14.Height = 0.25!
        Me.Label14.HyperLink = Nothing
        Me.Label14.Left = 1.92!
        Me.Label14.Name = "Label14"
        Me.Label14.Style = "color: Black; font-size: 7pt; font-weight: bold; text-align: right"
        Me.Label14.Text = "Juros mensal"
        Me.Label14.Top = 0.0!
        Me.Label14.Width = 0.3969998!
        '
        'Label35
        '
        Me.Label35.DataField = ""
        Me.Label35.Height = 0.25!
        Me.Label35.HyperLink = Nothing
        Me.Label35.Left = 2.322!
        Me.Label35.Name = "Label35"
        Me.Label35.Style = "color: Black; font-size: 7pt; font-weight: bold; text-align: right"
        Me.Label35.Text = "Base de Cálculo Financ + Juros"
        Me.Label35.Top = 0.0!
        Me.Label35.Width = 0.7900002!
        '
        'Label38
        '
        Me.Label38.DataField = ""
        Me.Label38.Height = 0.249!
        Me.Label38.HyperLink = Nothing
        Me.Label38.Left = 6.829!
        Me.Label38.Name = "Label38"
        Me.Label38.Style = "color: Black; font-size: 7pt; font-weight: bold; text-align: right"
        Me.Label38.Text = "Soma CEF + Cliente"
        Me.Label38.Top = 0.0!
        Me.Label38.Width = 0.7459997!
        '
        'Label39
        '
        Me.Label39.DataField = ""
        Me.Label39.Height = 0.249!
        Me.Label39.HyperLink = Nothing
        Me.Label39.Left = 7.602!
        Me.Label39.Name = "Label39"
        Me.Label39.Style = "color: Black; font-size: 7pt; font-weight: bold; text-align: right"
        Me.Label39.Text = "Principal recebido"
        Me.Label39.Top = 0.0!
        Me.Label39.Width = 0.6875!
        '
        'Label42
        '
        Me.Label42.DataField = ""
        Me.Label42.Height = 0.249!
        Me.Label42.HyperLink = Nothing
        Me.Label42.Left = 9.017!
        Me.Label42.Name = "Label42"
        Me.Label42.Style = "color: Black; font-size: 7pt; font-weight: bold; text-align: right"
        Me.Label42.Text = "Saldo devedor"
        Me.Label42.Top = 0.0!
        Me.Label42.Width = 0.9375!
        '
        'Label13
        '
        Me.Label13.DataField = ""
        Me.Label13.Height = 0.249!
        Me.Label13.HyperLink = Nothing
        Me.Label13.Left = 10.057!
        Me.Label13.Name = "Label13"
        Me.Label13.Style = "color: Black; font-size: 7pt; font-weight: bold; text-align: right"
        Me.Label13.Text = "Índice"
        Me.Label13.Top = 0.0!
        Me.Label13.Width = 0.4799995!
        '
        'Label43
        '
        Me.Label43.DataField = ""
        Me.Label43.Height = 0.25!
        Me.Label43.HyperLink = Nothing
        Me.Label43.Left = 10.555!
        Me.Label43.Name = "Label43"
        Me.Label43.Style = "color: Black; font-size: 7pt; font-weight: bold; text-align: right"
        Me.Label43.Text = "Retroação"
        Me.Label43.Top = 0.0!
        Me.Label43.Width = 0.6150007!
        '
        'Label69
        '
        Me.Label69.DataField = ""
        Me.Label69.Height = 0.25!
        Me.Label69.HyperLink = Nothing
        Me.Label69.Left = 3.854!
        Me.Label69.Name = "Label69"
        Me.Label69.Style = "color: Black; font-size: 7pt; font-weight: bold; text-align: right"
        Me.Label69.Text = "Valor a pagar (Corr + Juros)"
        Me.Label69.Top = 0.0!
        Me.Label69.Width = 0.6939998!
        '
        'Label41
        '
        Me.Label41.DataField = ""
        Me.Label41.Height = 0.25!
        Me.Label41.HyperLink = Nothing
        Me.Label41.Left = 3.125!
        Me.Label41.Name = "Label41"
        Me.Label41.Style = "color: Black; font-size: 7pt; font-weight: bold; text-align: right"
        Me.Label41.Text = "Correção do mês"
        Me.Label41.Top = 0.0!
        Me.Label41.Width = 0.729!
        '
        'Label16
        '
        Me.Label16.DataField = ""
        Me.Label16.Height = 0.25!
        Me.Label16.HyperLink = Nothing
        Me.Label16.Left = 4.559!
        Me.Label16.Name = "Label16"
        Me.Label16.Style = "color: Black; font-size: 7pt; font-weight: bold; text-align: right"
        Me.Label16.Text = "Vlr. corrigido"
        Me.Label16.Top = 0.0!
        Me.Label16.Width = 0.6910005!
        '
        'Label36
        '
        Me.Label36.DataField = ""
        Me.Label36.Height = 0.249!
        Me.Label36.HyperLink = Nothing
        Me.Label36.Left = 5.325!
        Me.Label36.Name = "Label36"
        Me.Label36.Style = "color: Black; font-size: 7pt; font-weight: bold; text-align: right"
        Me.Label36.Text = "Pagamentos CEF"
        Me.Label36.Top = 0.0!
        Me.Label36.Width = 0.7659998!
        '
        'Label37
        '
        Me.Label37.DataField = ""
        Me.Label37.Height = 0.25!
        Me.Label37.HyperLink = Nothing
        Me.Label37.Left = 6.119!
        Me.Label37.Name = "Label37"
        Me.Label37.Style = "color: Black; font-size: 7pt; font-weight: bold; text-align: right"
        Me.Label37.Text = "Pagamentos Cliente"
        Me.Label37.Top = 0.0!
        Me.Label37.Width = 0.6830001!
        '
        'Label44
        '
        Me.Label44.DataField = ""
        Me.Label44.Height = 0.249!
        Me.Label44.HyperLink = Nothing
        Me.Label44.Left = 11.197!
        Me.Label44.Name = "Label44"
        Me.Label44.Style = "color: Black; font-size: 7pt; font-weight: bold; text-align: right"
        Me.Label44.Text = "Índice da retroação"
        Me.Label44.Top = 0.0!
        Me.Label44.Width = 0.5180006!
        '
        'Label68
        '
        Me.Label68.DataField = ""
        Me.Label68.Height = 0.249!
        Me.Label68.HyperLink = Nothing
        Me.Label68.Left = 11.735!
        Me.Label68.Name = "Label68"
        Me.Label68.Style = "color: Black; font-size: 7pt; font-weight: bold; text-align: right"
        Me.Label68.Text = "Coeficiente"
        Me.Label68.Top = 0.0!
        Me.Label68.Width = 0.6050005!
        '
        'Label45
        '
        Me.Label45.DataField = ""
        Me.Label45.Height = 0.249!
        Me.Label45.HyperLink = Nothing
        Me.Label45.Left = 12.36!
        Me.Label45.Name = "Label45"
        Me.Label45.Style = "color: Black; font-size: 7pt; font-weight: bold; text-align: right"
        Me.Label45.Text = "Índice %"
        Me.Label45.Top = 0.0!
        Me.Label45.Visible = False
        Me.Label45.Width = 0.6150007!
        '
        'Label40
        '
        Me.Label40.Height = 0.25!
        Me.Label40.HyperLink = Nothing
        Me.Label40.Left = 8.31!
        Me.Label40.Name = "Label40"
        Me.Label40.Style = "color: Black; font-size: 7pt; font-weight: bold; text-align: right"
        Me.Label40.Text = "Juros recebido"
        Me.Label40.Top = 0.0!
        Me.Label40.Width = 0.6875!
        '
        'Line14
        '
        Me.Line14.Height = 0.249!
        Me.Line14.Left = 5.272!
        Me.Line14.LineWeight = 1.0!
        Me.Line14.Name = "Line14"
        Me.Line14.Top = 0!
        Me.Line14.Width = 0!
        Me.Line14.X1 = 5.272!
        Me.Line14.X2 = 5.272!
        Me.Line14.Y1 = 0!
        Me.Line14.Y2 = 0.249!
        '
        'Line16
        '
        Me.Line16.Height = 0.249!
        Me.Line16.Left = 9.997001!
        Me.Line16.LineWeight = 1.0!
        Me.Line16.Name = "Line16"
        Me.Line16.Top = 0!
        Me.Line16.Width = 0!
        Me.Line16.X1 = 9.997001!
        Me.Line16.X2 = 9.997001!
        Me.Line16.Y1 = 0!
        Me.Line16.Y2 = 0.249!
        '
        'Line12
        '
        Me.Line12.Height = 0.249!
        Me.Line12.Left = 0.453!
        Me.Line12.LineWeight = 1.0!
        Me.Line12.Name = "Line12"
        Me.Line12.Top = 0.027!
        Me.Line12.Width = 0!
        Me.Line12.X1 = 0.453!
        Me.Line12.X2 = 0.453!
        Me.Line12.Y1 = 0.027!
        Me.Line12.Y2 = 0.276!
        '
        'GFtrCliente
        '
        Me.GFtrCliente.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Label27, Me.lblPreFinanciamento, Me.Line2, Me.Label50, Me.Label51, Me.Label31, Me.Label32, Me.Label70, Me.Label33, Me.Line3, Me.Label54, Me.Label55, Me.Label56, Me.Label57, Me.Line4, Me.Label58, Me.lblDif, Me.Field24, Me.Field23, Me.Field25, Me.Field18, Me.Field19, Me.Field20, Me.Field21, Me.Field22, Me.txtValorPreFin, Me.Label62, Me.Label64, Me.Label71, Me.Label65, Me.txtTotalIndice, Me.txtTotalPagoCliente, Me.txtResFin, Me.txtTotalCreditoCorrecao, Me.txtSaldoAPagar, Me.Label63, Me.txtValorFinanciamento, Me.txtTotalPagamentoCef, Me.Label46, Me.txtSaldoFinanciadoAPagar, Me.txtSaldoDevedorTotal, Me.txtDif, Me.Line11, Me.Line6, Me.Line7, Me.Line5, Me.Line9, Me.Line10})
        Me.GFtrCliente.Height = 1.863667!
        Me.GFtrCliente.KeepTogether = True
        Me.GFtrCliente.Name = "GFtrCliente"
        '
        'Label27
        '
        Me.Label27.Height = 0.135!
        Me.Label27.HyperLink = Nothing
        Me.Label27.Left = 0.03!
        Me.Label27.Name = "Label27"
        Me.Label27.Style = "font-size: 8pt; font-weight: bold; text-align: right"
        Me.Label27.Text = "Total:"
        Me.Label27.Top = 0.062!
        Me.Label27.Width = 0.5220001!
        '
        'lblPreFinanciamento
        '
        Me.lblPreFinanciamento.DataField = ""
        Me.lblPreFinanciamento.Height = 0.165!
        Me.lblPreFinanciamento.HyperLink = Nothing
        Me.lblPreFinanciamento.Left = 0.062!
        Me.lblPreFinanciamento.Name = "lblPreFinanciamento"
        Me.lblPreFinanciamento.Style = "color: Black; font-size: 8.5pt; font-weight: bold"
        Me.lblPreFinanciamento.Text = "* Valores pré-financiamento. Estes valores não compõe o totalizador dos valores d" &
    "os índices. Valor acumulado do índice pré financiamento:"
        Me.lblPreFinanciamento.Top = 0.222!
        Me.lblPreFinanciamento.Visible = False
        Me.lblPreFinanciamento.Width = 8.063!
        '
        'Line2
        '
        Me.Line2.Height = 0.0009999871!
        Me.Line2.Left = 0.015!
        Me.Line2.LineWeight = 2.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.41!
        Me.Line2.Width = 14.919!
        Me.Line2.X1 = 0.015!
        Me.Line2.X2 = 14.934!
        Me.Line2.Y1 = 0.41!
        Me.Line2.Y2 = 0.411!
        '
        'Label50
        '
        Me.Label50.DataField = ""
        Me.Label50.Height = 0.153!
        Me.Label50.HyperLink = Nothing
        Me.Label50.Left = 0.05!
        Me.Label50.Name = "Label50"
        Me.Label50.Style = "color: Black; font-size: 8.5pt; font-weight: bold; text-align: center"
        Me.Label50.Text = "Resumo correção + juros:"
        Me.Label50.Top = 0.431!
        Me.Label50.Width = 7.012!
        '
        'Label51
        '
        Me.Label51.DataField = ""
        Me.Label51.Height = 0.162!
        Me.Label51.HyperLink = Nothing
        Me.Label51.Left = 0.04!
        Me.Label51.Name = "Label51"
        Me.Label51.Style = "color: Black; font-size: 8.5pt; font-weight: bold; text-align: right"
        Me.Label51.Text = "Valor total da correção devida"
        Me.Label51.Top = 0.6500001!
        Me.Label51.Width = 2.21!
        '
        'Label31
        '
        Me.Label31.Height = 0.1519998!
        Me.Label31.HyperLink = Nothing
        Me.Label31.Left = 2.57!
        Me.Label31.Name = "Label31"
        Me.Label31.Style = "color: Black; font-size: 8.5pt; font-weight: bold; text-align: right"
        Me.Label31.Text = "Total pago cliente financ."
        Me.Label31.Top = 0.6600002!
        Me.Label31.Width = 1.555!
        '
        'Label32
        '
        Me.Label32.Height = 0.1519998!
        Me.Label32.HyperLink = Nothing
        Me.Label32.Left = 4.401!
        Me.Label32.Name = "Label32"
        Me.Label32.Style = "font-size: 8.5pt; font-weight: bold; text-align: right"
        Me.Label32.Text = "Valor de res. financ."
        Me.Label32.Top = 0.6600002!
        Me.Label32.Width = 1.437!
        '
        'Label70
        '
        Me.Label70.Height = 0.1519998!
        Me.Label70.HyperLink = Nothing
        Me.Label70.Left = 6.201!
        Me.Label70.Name = "Label70"
        Me.Label70.Style = "font-size: 8.5pt; font-weight: bold; text-align: right"
        Me.Label70.Text = "Tot. Desconto/bônus corr."
        Me.Label70.Top = 0.6600002!
        Me.Label70.Width = 2.3!
        '
        'Label33
        '
        Me.Label33.Height = 0.1519998!
        Me.Label33.HyperLink = Nothing
        Me.Label33.Left = 8.914!
        Me.Label33.Name = "Label33"
        Me.Label33.Style = "font-size: 8.5pt; font-weight: bold; text-align: right"
        Me.Label33.Text = "Saldo à pagar"
        Me.Label33.Top = 0.6600002!
        Me.Label33.Width = 1.362999!
        '
        'Line3
        '
        Me.Line3.Height = 0.0009999275!
        Me.Line3.Left = 0.015!
        Me.Line3.LineWeight = 2.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 1.018!
        Me.Line3.Width = 14.919!
        Me.Line3.X1 = 0.015!
        Me.Line3.X2 = 14.934!
        Me.Line3.Y1 = 1.018!
        Me.Line3.Y2 = 1.019!
        '
        'Label54
        '
        Me.Label54.DataField = ""
        Me.Label54.Height = 0.145!
        Me.Label54.HyperLink = Nothing
        Me.Label54.Left = 0.062!
        Me.Label54.Name = "Label54"
        Me.Label54.Style = "color: Black; font-size: 8.5pt; font-weight: bold; text-align: center"
        Me.Label54.Text = "Resumo Caixa Econômica Federal"
        Me.Label54.Top = 1.052!
        Me.Label54.Width = 7.012!
        '
        'Label55
        '
        Me.Label55.DataField = ""
        Me.Label55.Height = 0.1550001!
        Me.Label55.HyperLink = Nothing
        Me.Label55.Left = 0.062!
        Me.Label55.Name = "Label55"
        Me.Label55.Style = "color: Black; font-size: 8.5pt; font-weight: bold; text-align: right"
        Me.Label55.Text = "Valor do financiamento"
        Me.Label55.Top = 1.28!
        Me.Label55.Width = 2.188!
        '
        'Label56
        '
        Me.Label56.DataField = ""
        Me.Label56.Height = 0.1550001!
        Me.Label56.HyperLink = Nothing
        Me.Label56.Left = 2.526!
        Me.Label56.Name = "Label56"
        Me.Label56.Style = "color: Black; font-size: 8.5pt; font-weight: bold"
        Me.Label56.Text = "Total de pagamento CEF"
        Me.Label56.Top = 1.28!
        Me.Label56.Width = 1.661!
        '
        'Label57
        '
        Me.Label57.DataField = ""
        Me.Label57.Height = 0.1550001!
        Me.Label57.HyperLink = Nothing
        Me.Label57.Left = 6.291999!
        Me.Label57.Name = "Label57"
        Me.Label57.Style = "color: Black; font-size: 8.5pt; font-weight: bold"
        Me.Label57.Text = "Saldo financiado à pagar"
        Me.Label57.Top = 1.28!
        Me.Label57.Width = 1.52!
        '
        'Line4
        '
        Me.Line4.Height = 0.001000047!
        Me.Line4.Left = 0.015!
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 1.631!
        Me.Line4.Width = 14.919!
        Me.Line4.X1 = 0.015!
        Me.Line4.X2 = 14.934!
        Me.Line4.Y1 = 1.631!
        Me.Line4.Y2 = 1.632!
        '
        'Label58
        '
        Me.Label58.DataField = ""
        Me.Label58.Height = 0.1299999!
        Me.Label58.HyperLink = Nothing
        Me.Label58.Left = 0.0!
        Me.Label58.Name = "Label58"
        Me.Label58.Style = "color: Black; font-size: 8.5pt; font-weight: bold; text-align: center"
        Me.Label58.Text = "Saldo devedor correção + Saldo devedor CEF:"
        Me.Label58.Top = 1.672!
        Me.Label58.Width = 5.875!
        '
        'lblDif
        '
        Me.lblDif.DataField = ""
        Me.lblDif.Height = 0.1799999!
        Me.lblDif.HyperLink = Nothing
        Me.lblDif.Left = 0.062!
        Me.lblDif.Name = "lblDif"
        Me.lblDif.Style = "color: Black; font-size: 8.5pt; font-weight: bold"
        Me.lblDif.Text = "** Diferença entre o valor financiado pela CEF e o total do financiamento cobrado " &
    "que irá compor o valor total da correção devida:"
        Me.lblDif.Top = 1.882!
        Me.lblDif.Visible = False
        Me.lblDif.Width = 7.567!
        '
        'Field24
        '
        Me.Field24.DataField = ""
        Me.Field24.DistinctField = ""
        Me.Field24.Height = 0.187!
        Me.Field24.Left = 1.937!
        Me.Field24.Name = "Field24"
        Me.Field24.OutputFormat = resources.GetString("Field24.OutputFormat")
        Me.Field24.Style = "color: Black; font-size: 7pt; text-align: right"
        Me.Field24.SummaryGroup = ""
        Me.Field24.Text = Nothing
        Me.Field24.Top = 0.0!
        Me.Field24.Width = 0.386!
        '
        'Field23
        '
        Me.Field23.DataField = "IndiceMes"
        Me.Field23.DistinctField = ""
        Me.Field23.Height = 0.187!
        Me.Field23.Left = 3.125!
        Me.Field23.Name = "Field23"
        Me.Field23.OutputFormat = resources.GetString("Field23.OutputFormat")
        Me.Field23.Style = "color: Black; font-size: 7pt; text-align: right"
        Me.Field23.SummaryGroup = "GrpCliente"
        Me.Field23.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.Field23.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.Field23.Text = Nothing
        Me.Field23.Top = 0.0!
        Me.Field23.Width = 0.7410001!
        '
        'Field25
        '
        Me.Field25.DataField = ""
        Me.Field25.DistinctField = ""
        Me.Field25.Height = 0.187!
        Me.Field25.Left = 3.885!
        Me.Field25.Name = "Field25"
        Me.Field25.OutputFormat = resources.GetString("Field25.OutputFormat")
        Me.Field25.Style = "color: Black; font-size: 6.75pt; text-align: right"
        Me.Field25.SummaryGroup = ""
        Me.Field25.Text = Nothing
        Me.Field25.Top = 0.0!
        Me.Field25.Width = 0.6839998!
        '
        'Field18
        '
        Me.Field18.DataField = "PagamentoCEF"
        Me.Field18.DistinctField = ""
        Me.Field18.Height = 0.175!
        Me.Field18.Left = 5.301!
        Me.Field18.Name = "Field18"
        Me.Field18.OutputFormat = resources.GetString("Field18.OutputFormat")
        Me.Field18.Style = "color: Black; font-size: 7pt; text-align: right"
        Me.Field18.SummaryGroup = "GrpCliente"
        Me.Field18.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.Field18.Text = Nothing
        Me.Field18.Top = 0.022!
        Me.Field18.Width = 0.791!
        '
        'Field19
        '
        Me.Field19.DataField = "PagamentoCliente"
        Me.Field19.DistinctField = ""
        Me.Field19.Height = 0.177!
        Me.Field19.Left = 6.125!
        Me.Field19.Name = "Field19"
        Me.Field19.OutputFormat = resources.GetString("Field19.OutputFormat")
        Me.Field19.Style = "color: Black; font-size: 7pt; text-align: right"
        Me.Field19.SummaryGroup = "GrpCliente"
        Me.Field19.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.Field19.Text = Nothing
        Me.Field19.Top = 0.02!
        Me.Field19.Width = 0.6969998!
        '
        'Field20
        '
        Me.Field20.DataField = "SomaPagamentoCEFCliente"
        Me.Field20.DistinctField = ""
        Me.Field20.Height = 0.175!
        Me.Field20.Left = 6.844!
        Me.Field20.Name = "Field20"
        Me.Field20.OutputFormat = resources.GetString("Field20.OutputFormat")
        Me.Field20.Style = "color: Black; font-size: 7pt; text-align: right"
        Me.Field20.SummaryGroup = "GrpCliente"
        Me.Field20.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.Field20.Text = Nothing
        Me.Field20.Top = 0.022!
        Me.Field20.Width = 0.7310002!
        '
        'Field21
        '
        Me.Field21.DataField = "PrincipalRecebido"
        Me.Field21.DistinctField = ""
        Me.Field21.Height = 0.175!
        Me.Field21.Left = 7.589!
        Me.Field21.Name = "Field21"
        Me.Field21.OutputFormat = resources.GetString("Field21.OutputFormat")
        Me.Field21.Style = "color: Black; font-size: 7pt; text-align: right"
        Me.Field21.SummaryGroup = "GrpCliente"
        Me.Field21.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.Field21.Text = Nothing
        Me.Field21.Top = 0.022!
        Me.Field21.Width = 0.7210004!
        '
        'Field22
        '
        Me.Field22.DataField = "JurosRecebido"
        Me.Field22.DistinctField = ""
        Me.Field22.Height = 0.175!
        Me.Field22.Left = 8.33!
        Me.Field22.Name = "Field22"
        Me.Field22.OutputFormat = resources.GetString("Field22.OutputFormat")
        Me.Field22.Style = "color: Black; font-size: 7pt; text-align: right"
        Me.Field22.SummaryGroup = "GrpCliente"
        Me.Field22.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.Field22.Text = Nothing
        Me.Field22.Top = 0.022!
        Me.Field22.Width = 0.6670005!
        '
        'txtValorPreFin
        '
        Me.txtValorPreFin.DistinctField = ""
        Me.txtValorPreFin.Height = 0.113!
        Me.txtValorPreFin.Left = 8.219001!
        Me.txtValorPreFin.Name = "txtValorPreFin"
        Me.txtValorPreFin.OutputFormat = resources.GetString("txtValorPreFin.OutputFormat")
        Me.txtValorPreFin.Style = "color: Black; font-size: 7pt; text-align: right"
        Me.txtValorPreFin.SummaryGroup = ""
        Me.txtValorPreFin.Text = "7.176.81"
        Me.txtValorPreFin.Top = 0.242!
        Me.txtValorPreFin.Visible = False
        Me.txtValorPreFin.Width = 1.467999!
        '
        'Label62
        '
        Me.Label62.DataField = ""
        Me.Label62.Height = 0.1519998!
        Me.Label62.HyperLink = Nothing
        Me.Label62.Left = 2.25!
        Me.Label62.Name = "Label62"
        Me.Label62.Style = "color: Black; font-size: 8.5pt; font-weight: bold; text-align: center"
        Me.Label62.Text = "-"
        Me.Label62.Top = 0.6600002!
        Me.Label62.Width = 0.2762504!
        '
        'Label64
        '
        Me.Label64.DataField = ""
        Me.Label64.Height = 0.1519998!
        Me.Label64.HyperLink = Nothing
        Me.Label64.Left = 4.125!
        Me.Label64.Name = "Label64"
        Me.Label64.Style = "color: Black; font-size: 8.5pt; font-weight: bold; text-align: center"
        Me.Label64.Text = "-"
        Me.Label64.Top = 0.6600002!
        Me.Label64.Width = 0.2762504!
        '
        'Label71
        '
        Me.Label71.DataField = ""
        Me.Label71.Height = 0.1519998!
        Me.Label71.HyperLink = Nothing
        Me.Label71.Left = 6.0!
        Me.Label71.Name = "Label71"
        Me.Label71.Style = "color: Black; font-size: 8.5pt; font-weight: bold; text-align: center"
        Me.Label71.Text = "-"
        Me.Label71.Top = 0.6600002!
        Me.Label71.Width = 0.2762504!
        '
        'Label65
        '
        Me.Label65.DataField = ""
        Me.Label65.Height = 0.1519998!
        Me.Label65.HyperLink = Nothing
        Me.Label65.Left = 8.838!
        Me.Label65.Name = "Label65"
        Me.Label65.Style = "color: Black; font-size: 8.5pt; font-weight: bold; text-align: center"
        Me.Label65.Text = "="
        Me.Label65.Top = 0.6600002!
        Me.Label65.Width = 0.2760005!
        '
        'txtTotalIndice
        '
        Me.txtTotalIndice.DistinctField = ""
        Me.txtTotalIndice.Height = 0.1139998!
        Me.txtTotalIndice.Left = 0.062!
        Me.txtTotalIndice.Name = "txtTotalIndice"
        Me.txtTotalIndice.OutputFormat = resources.GetString("txtTotalIndice.OutputFormat")
        Me.txtTotalIndice.Style = "color: Black; font-size: 7pt; text-align: right"
        Me.txtTotalIndice.SummaryGroup = ""
        Me.txtTotalIndice.Text = "172.123,30"
        Me.txtTotalIndice.Top = 0.8610001!
        Me.txtTotalIndice.Width = 2.2!
        '
        'txtTotalPagoCliente
        '
        Me.txtTotalPagoCliente.DistinctField = ""
        Me.txtTotalPagoCliente.Height = 0.1139998!
        Me.txtTotalPagoCliente.Left = 2.57!
        Me.txtTotalPagoCliente.Name = "txtTotalPagoCliente"
        Me.txtTotalPagoCliente.OutputFormat = resources.GetString("txtTotalPagoCliente.OutputFormat")
        Me.txtTotalPagoCliente.Style = "color: Black; font-size: 7pt; text-align: right"
        Me.txtTotalPagoCliente.SummaryGroup = ""
        Me.txtTotalPagoCliente.Text = "7.176.81"
        Me.txtTotalPagoCliente.Top = 0.8610001!
        Me.txtTotalPagoCliente.Width = 1.555!
        '
        'txtResFin
        '
        Me.txtResFin.DistinctField = ""
        Me.txtResFin.Height = 0.1129999!
        Me.txtResFin.Left = 4.411!
        Me.txtResFin.Name = "txtResFin"
        Me.txtResFin.OutputFormat = resources.GetString("txtResFin.OutputFormat")
        Me.txtResFin.Style = "color: Black; font-size: 7pt; text-align: right"
        Me.txtResFin.SummaryGroup = ""
        Me.txtResFin.Text = "7.176.81"
        Me.txtResFin.Top = 0.862!
        Me.txtResFin.Width = 1.437!
        '
        'txtTotalCreditoCorrecao
        '
        Me.txtTotalCreditoCorrecao.DistinctField = ""
        Me.txtTotalCreditoCorrecao.Height = 0.1129999!
        Me.txtTotalCreditoCorrecao.Left = 6.96!
        Me.txtTotalCreditoCorrecao.Name = "txtTotalCreditoCorrecao"
        Me.txtTotalCreditoCorrecao.OutputFormat = resources.GetString("txtTotalCreditoCorrecao.OutputFormat")
        Me.txtTotalCreditoCorrecao.Style = "color: Black; font-size: 7pt; text-align: right"
        Me.txtTotalCreditoCorrecao.SummaryGroup = ""
        Me.txtTotalCreditoCorrecao.Text = "7.176.81"
        Me.txtTotalCreditoCorrecao.Top = 0.862!
        Me.txtTotalCreditoCorrecao.Width = 1.437!
        '
        'txtSaldoAPagar
        '
        Me.txtSaldoAPagar.DistinctField = ""
        Me.txtSaldoAPagar.Height = 0.1239998!
        Me.txtSaldoAPagar.Left = 8.93!
        Me.txtSaldoAPagar.Name = "txtSaldoAPagar"
        Me.txtSaldoAPagar.OutputFormat = resources.GetString("txtSaldoAPagar.OutputFormat")
        Me.txtSaldoAPagar.Style = "color: Black; font-size: 7pt; text-align: right"
        Me.txtSaldoAPagar.SummaryGroup = ""
        Me.txtSaldoAPagar.Text = "7.176.81"
        Me.txtSaldoAPagar.Top = 0.8510001!
        Me.txtSaldoAPagar.Width = 1.437!
        '
        'Label63
        '
        Me.Label63.DataField = ""
        Me.Label63.Height = 0.1550001!
        Me.Label63.HyperLink = Nothing
        Me.Label63.Left = 2.262001!
        Me.Label63.Name = "Label63"
        Me.Label63.Style = "color: Black; font-size: 8.5pt; font-weight: bold; text-align: center"
        Me.Label63.Text = "-"
        Me.Label63.Top = 1.28!
        Me.Label63.Width = 0.2762504!
        '
        'txtValorFinanciamento
        '
        Me.txtValorFinanciamento.DistinctField = ""
        Me.txtValorFinanciamento.Height = 0.125!
        Me.txtValorFinanciamento.Left = 0.062!
        Me.txtValorFinanciamento.Name = "txtValorFinanciamento"
        Me.txtValorFinanciamento.OutputFormat = resources.GetString("txtValorFinanciamento.OutputFormat")
        Me.txtValorFinanciamento.Style = "color: Black; font-size: 7pt; text-align: right"
        Me.txtValorFinanciamento.SummaryGroup = ""
        Me.txtValorFinanciamento.Text = "172.123,30"
        Me.txtValorFinanciamento.Top = 1.48!
        Me.txtValorFinanciamento.Width = 2.2!
        '
        'txtTotalPagamentoCef
        '
        Me.txtTotalPagamentoCef.DistinctField = ""
        Me.txtTotalPagamentoCef.Height = 0.1260001!
        Me.txtTotalPagamentoCef.Left = 2.538!
        Me.txtTotalPagamentoCef.Name = "txtTotalPagamentoCef"
        Me.txtTotalPagamentoCef.OutputFormat = resources.GetString("txtTotalPagamentoCef.OutputFormat")
        Me.txtTotalPagamentoCef.Style = "color: Black; font-size: 7pt; text-align: right"
        Me.txtTotalPagamentoCef.SummaryGroup = ""
        Me.txtTotalPagamentoCef.Text = "22.772,51"
        Me.txtTotalPagamentoCef.Top = 1.479!
        Me.txtTotalPagamentoCef.Width = 1.649!
        '
        'Label46
        '
        Me.Label46.Height = 0.1550001!
        Me.Label46.HyperLink = Nothing
        Me.Label46.Left = 4.411!
        Me.Label46.Name = "Label46"
        Me.Label46.Style = "color: Black; font-size: 8.5pt; font-weight: bold; text-align: center"
        Me.Label46.Text = "="
        Me.Label46.Top = 1.28!
        Me.Label46.Width = 0.2762504!
        '
        'txtSaldoFinanciadoAPagar
        '
        Me.txtSaldoFinanciadoAPagar.DistinctField = ""
        Me.txtSaldoFinanciadoAPagar.Height = 0.1260001!
        Me.txtSaldoFinanciadoAPagar.Left = 6.292!
        Me.txtSaldoFinanciadoAPagar.Name = "txtSaldoFinanciadoAPagar"
        Me.txtSaldoFinanciadoAPagar.OutputFormat = resources.GetString("txtSaldoFinanciadoAPagar.OutputFormat")
        Me.txtSaldoFinanciadoAPagar.Style = "color: Black; font-size: 7pt; text-align: right"
        Me.txtSaldoFinanciadoAPagar.SummaryGroup = ""
        Me.txtSaldoFinanciadoAPagar.Text = "7.176.81"
        Me.txtSaldoFinanciadoAPagar.Top = 1.479!
        Me.txtSaldoFinanciadoAPagar.Width = 1.52!
        '
        'txtSaldoDevedorTotal
        '
        Me.txtSaldoDevedorTotal.DistinctField = ""
        Me.txtSaldoDevedorTotal.Height = 0.1300001!
        Me.txtSaldoDevedorTotal.Left = 6.292!
        Me.txtSaldoDevedorTotal.Name = "txtSaldoDevedorTotal"
        Me.txtSaldoDevedorTotal.OutputFormat = resources.GetString("txtSaldoDevedorTotal.OutputFormat")
        Me.txtSaldoDevedorTotal.Style = "color: Black; font-size: 7pt; text-align: right"
        Me.txtSaldoDevedorTotal.SummaryGroup = ""
        Me.txtSaldoDevedorTotal.Text = "7.176.81"
        Me.txtSaldoDevedorTotal.Top = 1.682!
        Me.txtSaldoDevedorTotal.Width = 1.52!
        '
        'txtDif
        '
        Me.txtDif.DistinctField = ""
        Me.txtDif.Height = 0.18!
        Me.txtDif.Left = 7.937!
        Me.txtDif.Name = "txtDif"
        Me.txtDif.OutputFormat = resources.GetString("txtDif.OutputFormat")
        Me.txtDif.Style = "color: Black; font-size: 7pt; text-align: right"
        Me.txtDif.SummaryGroup = ""
        Me.txtDif.Text = "7.176.81"
        Me.txtDif.Top = 1.882!
        Me.txtDif.Visible = False
        Me.txtDif.Width = 1.52!
        '
        'Line11
        '
        Me.Line11.Height = 0.0!
        Me.Line11.Left = 0.0!
        Me.Line11.LineWeight = 1.0!
        Me.Line11.Name = "Line11"
        Me.Line11.Top = 0.015!
        Me.Line11.Width = 14.813!
        Me.Line11.X1 = 0.0!
        Me.Line11.X2 = 14.813!
        Me.Line11.Y1 = 0.015!
        Me.Line11.Y2 = 0.015!
        '
        'Line6
        '
        Me.Line6.Height = 0.0009999871!
        Me.Line6.Left = 0.0!
        Me.Line6.LineWeight = 2.0!
        Me.Line6.Name = "Line6"
        Me.Line6.Top = 0.594!
        Me.Line6.Width = 14.919!
        Me.Line6.X1 = 0.0!
        Me.Line6.X2 = 14.919!
        Me.Line6.Y1 = 0.594!
        Me.Line6.Y2 = 0.595!
        '
        'Line7
        '
        Me.Line7.Height = 0.001000047!
        Me.Line7.Left = 0.0!
        Me.Line7.LineWeight = 2.0!
        Me.Line7.Name = "Line7"
        Me.Line7.Top = 1.215!
        Me.Line7.Width = 14.919!
        Me.Line7.X1 = 0.0!
        Me.Line7.X2 = 14.919!
        Me.Line7.Y1 = 1.215!
        Me.Line7.Y2 = 1.216!
        '
        'Line5
        '
        Me.Line5.Height = 0.0009999275!
        Me.Line5.Left = 9.313226E-10!
        Me.Line5.LineWeight = 1.0!
        Me.Line5.Name = "Line5"
        Me.Line5.Top = 1.821!
        Me.Line5.Width = 14.919!
        Me.Line5.X1 = 9.313226E-10!
        Me.Line5.X2 = 14.919!
        Me.Line5.Y1 = 1.821!
        Me.Line5.Y2 = 1.822!
        '
        'Line9
        '
        Me.Line9.Height = 0.001000047!
        Me.Line9.Left = 0.0!
        Me.Line9.LineWeight = 1.0!
        Me.Line9.Name = "Line9"
        Me.Line9.Top = 0.83!
        Me.Line9.Width = 14.919!
        Me.Line9.X1 = 0.0!
        Me.Line9.X2 = 14.919!
        Me.Line9.Y1 = 0.83!
        Me.Line9.Y2 = 0.8310001!
        '
        'Line10
        '
        Me.Line10.Height = 0.001000047!
        Me.Line10.Left = 0.0!
        Me.Line10.LineWeight = 1.0!
        Me.Line10.Name = "Line10"
        Me.Line10.Top = 1.441!
        Me.Line10.Width = 14.919!
        Me.Line10.X1 = 0.0!
        Me.Line10.X2 = 14.919!
        Me.Line10.Y1 = 1.441!
        Me.Line10.Y2 = 1.442!
        '
        'rptEvolucaoSaldoDevedor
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
        Me.PrintWidth = 13.4075!
        Me.Sections.Add(Me.CabecalhoPagina)
        Me.Sections.Add(Me.GrpCliente)
        Me.Sections.Add(Me.Detalhe)
        Me.Sections.Add(Me.GFtrCliente)
        Me.Sections.Add(Me.RodapePagina)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-" &
                "size: 10pt; color: Black", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Hea" &
                "ding2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtMes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrincipalJuros, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCorrrecaoEJuros, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtJuros, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtValorCorrigido, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPagamentoCEF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PagamentoCliente, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSomaPagamentoCEFCliente, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrincipalParcela, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrincipal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtIndiceMes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrincipalRecebido, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtJurosRecebido, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSaldoDevedor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtIndice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRetroacaoParc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtIndiceRetroacao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtIndiceAcumulado, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtIndicePercentual, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgLogoEmp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHoras, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelHor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelUsu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUsuarioRel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCabecalho, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDataRelatorio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmpresa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtValorFinanciado, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRetroacao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblValorPreFinanciado, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtValorPreFinanciado, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRodape, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNumeroPagina, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPagina, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label67, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label38, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label39, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label42, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label43, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label69, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label36, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label37, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label44, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label68, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label40, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPreFinanciamento, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label50, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label51, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label70, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label54, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label55, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label56, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label57, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label58, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDif, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtValorPreFin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label62, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label64, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label71, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label65, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalIndice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalPagoCliente, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtResFin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalCreditoCorrecao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSaldoAPagar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label63, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtValorFinanciamento, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalPagamentoCef, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label46, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSaldoFinanciadoAPagar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSaldoDevedorTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDif, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
