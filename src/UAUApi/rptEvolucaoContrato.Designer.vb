Partial Class rptEvolucaoContrato
    Inherits GrapeCity.ActiveReports.SectionReport

    Public Sub New()
        MyBase.New()
        'This call is required by the ActiveReports Designer.
        Me.InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
    End Sub

    'This method is required by the Active Report Designer.
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptEvolucaoContrato))
        Me.Detalhe = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.txtMes = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCorrecaoAtr = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtPrincipalJuros = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCorrecao = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtMulta = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtOutros = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtRecebimento = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtSaldoDevedor = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtJuros = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtPrincipal = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtJurosAtr = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CabecalhoPagina = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.LinhaCabecalho1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.LinhaCabecalho2 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.imgLogoEmp = New GrapeCity.ActiveReports.SectionReportModel.Picture()
        Me.txtHoras = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label43 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.LabelUsu = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtUsuarioRel = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblCabecalho = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtDataRelatorio = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtEmpresa = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.RodapePagina = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.lblRodape = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtNumeroPagina = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblPagina = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.linhaRodape = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.GrpCliente = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.Label0 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtCliente = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblVenda = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtVenda = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblDataVenda = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtDtVenda = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtEmpreend = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Label44 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtEnd = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label45 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtSetor = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label46 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtCidade = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label47 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Field1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label48 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Field2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label15 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label16 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.TextBox2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label17 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.TextBox3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label18 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.TextBox4 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label19 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.TextBox5 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GFtrCliente = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.GrpProd = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.lblMes = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblCorrecaoAtr = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblJuros = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblMulta = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblRecebimento = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line4 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.lblSaldoDevedor = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblOutros = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblCorrecao = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line5 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.lblPrincipal = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblJurosAtr = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GFtrProd = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.GrpTitularesUnidades = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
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
        Me.sbrTitulares = New GrapeCity.ActiveReports.SectionReportModel.SubReport()
        Me.Line2 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.GFtrUnidades = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        CType(Me.txtMes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCorrecaoAtr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrincipalJuros, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCorrecao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMulta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOutros, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRecebimento, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSaldoDevedor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtJuros, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrincipal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtJurosAtr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgLogoEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHoras, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelUsu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUsuarioRel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCabecalho, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDataRelatorio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmpresa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRodape, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNumeroPagina, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPagina, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCliente, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblVenda, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVenda, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDataVenda, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDtVenda, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmpreend, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label44, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSetor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label46, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCidade, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label47, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCorrecaoAtr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblJuros, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMulta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRecebimento, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSaldoDevedor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblOutros, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCorrecao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrincipal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblJurosAtr, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Detalhe.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtMes, Me.txtCorrecaoAtr, Me.txtPrincipalJuros, Me.txtCorrecao, Me.txtMulta, Me.txtOutros, Me.txtRecebimento, Me.txtSaldoDevedor, Me.txtJuros, Me.txtPrincipal, Me.txtJurosAtr})
        Me.Detalhe.Height = 0.1458333!
        Me.Detalhe.Name = "Detalhe"
        '
        'txtMes
        '
        Me.txtMes.DataField = "mesReferencia"
        Me.txtMes.DistinctField = ""
        Me.txtMes.Height = 0.135!
        Me.txtMes.Left = 0.03125!
        Me.txtMes.Name = "txtMes"
        Me.txtMes.OutputFormat = resources.GetString("txtMes.OutputFormat")
        Me.txtMes.Style = "color: Black; font-size: 7pt; ddo-char-set: 1"
        Me.txtMes.SummaryGroup = ""
        Me.txtMes.Text = Nothing
        Me.txtMes.Top = 0.0!
        Me.txtMes.Width = 0.598!
        '
        'txtCorrecaoAtr
        '
        Me.txtCorrecaoAtr.DataField = "valorCorrecaoAtraso"
        Me.txtCorrecaoAtr.DistinctField = ""
        Me.txtCorrecaoAtr.Height = 0.135!
        Me.txtCorrecaoAtr.Left = 3.14!
        Me.txtCorrecaoAtr.Name = "txtCorrecaoAtr"
        Me.txtCorrecaoAtr.OutputFormat = resources.GetString("txtCorrecaoAtr.OutputFormat")
        Me.txtCorrecaoAtr.Style = "color: Black; font-size: 7pt; text-align: right"
        Me.txtCorrecaoAtr.SummaryGroup = ""
        Me.txtCorrecaoAtr.Text = Nothing
        Me.txtCorrecaoAtr.Top = 0.0!
        Me.txtCorrecaoAtr.Width = 0.751!
        '
        'txtPrincipalJuros
        '
        Me.txtPrincipalJuros.DataField = "PrincJur"
        Me.txtPrincipalJuros.Height = 0.135!
        Me.txtPrincipalJuros.Left = 4.125!
        Me.txtPrincipalJuros.Name = "txtPrincipalJuros"
        Me.txtPrincipalJuros.OutputFormat = resources.GetString("txtPrincipalJuros.OutputFormat")
        Me.txtPrincipalJuros.Style = "font-size: 6.75pt; text-align: right"
        Me.txtPrincipalJuros.Text = Nothing
        Me.txtPrincipalJuros.Top = 0.0!
        Me.txtPrincipalJuros.Width = 0.6499999!
        '
        'txtCorrecao
        '
        Me.txtCorrecao.DataField = "valorCorrecao"
        Me.txtCorrecao.Height = 0.135!
        Me.txtCorrecao.Left = 2.311!
        Me.txtCorrecao.Name = "txtCorrecao"
        Me.txtCorrecao.OutputFormat = resources.GetString("txtCorrecao.OutputFormat")
        Me.txtCorrecao.Style = "font-size: 7pt; text-align: right"
        Me.txtCorrecao.Text = Nothing
        Me.txtCorrecao.Top = 0.0!
        Me.txtCorrecao.Width = 0.751!
        '
        'txtMulta
        '
        Me.txtMulta.DataField = "valorMulta"
        Me.txtMulta.Height = 0.135!
        Me.txtMulta.Left = 4.797!
        Me.txtMulta.Name = "txtMulta"
        Me.txtMulta.OutputFormat = resources.GetString("txtMulta.OutputFormat")
        Me.txtMulta.Style = "font-size: 7pt; text-align: right"
        Me.txtMulta.Text = Nothing
        Me.txtMulta.Top = 0.0!
        Me.txtMulta.Width = 0.751!
        '
        'txtOutros
        '
        Me.txtOutros.DataField = "outrosValores"
        Me.txtOutros.DistinctField = ""
        Me.txtOutros.Height = 0.1345833!
        Me.txtOutros.Left = 5.62!
        Me.txtOutros.Name = "txtOutros"
        Me.txtOutros.OutputFormat = resources.GetString("txtOutros.OutputFormat")
        Me.txtOutros.Style = "color: Black; font-size: 7pt; text-align: right"
        Me.txtOutros.SummaryGroup = ""
        Me.txtOutros.Text = Nothing
        Me.txtOutros.Top = 0.0!
        Me.txtOutros.Width = 0.751!
        '
        'txtRecebimento
        '
        Me.txtRecebimento.DataField = "valorRecebimento"
        Me.txtRecebimento.DistinctField = ""
        Me.txtRecebimento.Height = 0.135!
        Me.txtRecebimento.Left = 6.449!
        Me.txtRecebimento.Name = "txtRecebimento"
        Me.txtRecebimento.OutputFormat = resources.GetString("txtRecebimento.OutputFormat")
        Me.txtRecebimento.Style = "color: Black; font-size: 7pt; text-align: right"
        Me.txtRecebimento.SummaryGroup = ""
        Me.txtRecebimento.Text = Nothing
        Me.txtRecebimento.Top = 0.0!
        Me.txtRecebimento.Width = 0.751!
        '
        'txtSaldoDevedor
        '
        Me.txtSaldoDevedor.DataField = "valorSaldoDevedor"
        Me.txtSaldoDevedor.DistinctField = ""
        Me.txtSaldoDevedor.Height = 0.135!
        Me.txtSaldoDevedor.Left = 7.252!
        Me.txtSaldoDevedor.Name = "txtSaldoDevedor"
        Me.txtSaldoDevedor.OutputFormat = resources.GetString("txtSaldoDevedor.OutputFormat")
        Me.txtSaldoDevedor.Style = "color: Black; font-size: 7pt; text-align: right"
        Me.txtSaldoDevedor.SummaryGroup = ""
        Me.txtSaldoDevedor.Text = Nothing
        Me.txtSaldoDevedor.Top = 0.0!
        Me.txtSaldoDevedor.Width = 0.751!
        '
        'txtJuros
        '
        Me.txtJuros.DataField = "valorJuros"
        Me.txtJuros.DistinctField = ""
        Me.txtJuros.Height = 0.1345833!
        Me.txtJuros.Left = 1.475!
        Me.txtJuros.Name = "txtJuros"
        Me.txtJuros.OutputFormat = resources.GetString("txtJuros.OutputFormat")
        Me.txtJuros.Style = "color: Black; font-size: 7pt; text-align: right"
        Me.txtJuros.SummaryGroup = ""
        Me.txtJuros.Text = Nothing
        Me.txtJuros.Top = 0.0!
        Me.txtJuros.Width = 0.751!
        '
        'txtPrincipal
        '
        Me.txtPrincipal.DataField = "valorPrincipal"
        Me.txtPrincipal.Height = 0.1345833!
        Me.txtPrincipal.Left = 0.6289999!
        Me.txtPrincipal.Name = "txtPrincipal"
        Me.txtPrincipal.OutputFormat = resources.GetString("txtPrincipal.OutputFormat")
        Me.txtPrincipal.Style = "font-size: 7pt; text-align: right"
        Me.txtPrincipal.Text = Nothing
        Me.txtPrincipal.Top = 0.0!
        Me.txtPrincipal.Width = 0.751!
        '
        'txtJurosAtr
        '
        Me.txtJurosAtr.DataField = "valorJurosAtraso"
        Me.txtJurosAtr.DistinctField = ""
        Me.txtJurosAtr.Height = 0.135!
        Me.txtJurosAtr.Left = 3.978!
        Me.txtJurosAtr.Name = "txtJurosAtr"
        Me.txtJurosAtr.OutputFormat = resources.GetString("txtJurosAtr.OutputFormat")
        Me.txtJurosAtr.Style = "color: Black; font-size: 7pt; text-align: right"
        Me.txtJurosAtr.SummaryGroup = ""
        Me.txtJurosAtr.Text = Nothing
        Me.txtJurosAtr.Top = 0.0!
        Me.txtJurosAtr.Width = 0.751!
        '
        'CabecalhoPagina
        '
        Me.CabecalhoPagina.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.LinhaCabecalho1, Me.LinhaCabecalho2, Me.imgLogoEmp, Me.txtHoras, Me.Label43, Me.LabelUsu, Me.txtUsuarioRel, Me.lblCabecalho, Me.txtDataRelatorio, Me.txtEmpresa})
        Me.CabecalhoPagina.Height = 0.7916667!
        Me.CabecalhoPagina.Name = "CabecalhoPagina"
        '
        'LinhaCabecalho1
        '
        Me.LinhaCabecalho1.Height = 0!
        Me.LinhaCabecalho1.Left = 0!
        Me.LinhaCabecalho1.LineWeight = 1.0!
        Me.LinhaCabecalho1.Name = "LinhaCabecalho1"
        Me.LinhaCabecalho1.Top = 0!
        Me.LinhaCabecalho1.Width = 8.04!
        Me.LinhaCabecalho1.X1 = 0!
        Me.LinhaCabecalho1.X2 = 8.04!
        Me.LinhaCabecalho1.Y1 = 0!
        Me.LinhaCabecalho1.Y2 = 0!
        '
        'LinhaCabecalho2
        '
        Me.LinhaCabecalho2.Height = 0.0!
        Me.LinhaCabecalho2.Left = 0.0!
        Me.LinhaCabecalho2.LineWeight = 1.0!
        Me.LinhaCabecalho2.Name = "LinhaCabecalho2"
        Me.LinhaCabecalho2.Top = 0.7777779!
        Me.LinhaCabecalho2.Width = 8.04!
        Me.LinhaCabecalho2.X1 = 0.0!
        Me.LinhaCabecalho2.X2 = 8.04!
        Me.LinhaCabecalho2.Y1 = 0.7777779!
        Me.LinhaCabecalho2.Y2 = 0.7777779!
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
        Me.imgLogoEmp.PictureAlignment = GrapeCity.ActiveReports.SectionReportModel.PictureAlignment.BottomLeft
        Me.imgLogoEmp.SizeMode = GrapeCity.ActiveReports.SectionReportModel.SizeModes.Zoom
        Me.imgLogoEmp.Top = 0.04!
        Me.imgLogoEmp.Width = 1.06!
        '
        'txtHoras
        '
        Me.txtHoras.Height = 0.1458333!
        Me.txtHoras.Left = 7.032001!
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
        Me.Label43.Left = 6.186!
        Me.Label43.Name = "Label43"
        Me.Label43.Style = "background-color: rgb(255,255,255); font-size: 8.5pt; text-align: right"
        Me.Label43.Text = "Horário:"
        Me.Label43.Top = 0.3560004!
        Me.Label43.Width = 0.6041666!
        '
        'LabelUsu
        '
        Me.LabelUsu.Height = 0.1458333!
        Me.LabelUsu.HyperLink = Nothing
        Me.LabelUsu.Left = 6.206!
        Me.LabelUsu.Name = "LabelUsu"
        Me.LabelUsu.Style = "background-color: rgb(255,255,255); font-size: 8.5pt; text-align: right"
        Me.LabelUsu.Text = "Usuário:"
        Me.LabelUsu.Top = 0.2100002!
        Me.LabelUsu.Width = 0.6041666!
        '
        'txtUsuarioRel
        '
        Me.txtUsuarioRel.Height = 0.1458333!
        Me.txtUsuarioRel.Left = 6.801!
        Me.txtUsuarioRel.Name = "txtUsuarioRel"
        Me.txtUsuarioRel.Style = "background-color: rgb(255,255,255); font-size: 8.5pt; text-align: right"
        Me.txtUsuarioRel.Text = Nothing
        Me.txtUsuarioRel.Top = 0.2100002!
        Me.txtUsuarioRel.Width = 0.9390007!
        '
        'lblCabecalho
        '
        Me.lblCabecalho.DataField = ""
        Me.lblCabecalho.Height = 0.224!
        Me.lblCabecalho.HyperLink = Nothing
        Me.lblCabecalho.Left = 2.043!
        Me.lblCabecalho.Name = "lblCabecalho"
        Me.lblCabecalho.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-a" &
    "lign: center"
        Me.lblCabecalho.Text = "EVOLUÇÃO DO CONTRATO DE VENDA"
        Me.lblCabecalho.Top = 0.2980005!
        Me.lblCabecalho.Width = 3.651042!
        '
        'txtDataRelatorio
        '
        Me.txtDataRelatorio.DistinctField = ""
        Me.txtDataRelatorio.Height = 0.1458333!
        Me.txtDataRelatorio.Left = 5.822001!
        Me.txtDataRelatorio.Name = "txtDataRelatorio"
        Me.txtDataRelatorio.Style = "background-color: #FFFFFF; color: Black; font-size: 8.5pt; text-align: right"
        Me.txtDataRelatorio.SummaryGroup = ""
        Me.txtDataRelatorio.Text = Nothing
        Me.txtDataRelatorio.Top = 0.052!
        Me.txtDataRelatorio.Width = 1.92!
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
        Me.txtEmpresa.Width = 2.72!
        '
        'RodapePagina
        '
        Me.RodapePagina.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lblRodape, Me.txtNumeroPagina, Me.lblPagina, Me.linhaRodape})
        Me.RodapePagina.Height = 0.2083333!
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
        Me.lblRodape.Top = 0.045!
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
        Me.txtNumeroPagina.Top = 0.045!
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
        Me.lblPagina.Top = 0.045!
        Me.lblPagina.Width = 0.7875!
        '
        'linhaRodape
        '
        Me.linhaRodape.Height = 0!
        Me.linhaRodape.Left = 0.0004166774!
        Me.linhaRodape.LineWeight = 1.0!
        Me.linhaRodape.Name = "linhaRodape"
        Me.linhaRodape.Top = 0.0366666!
        Me.linhaRodape.Width = 8.04!
        Me.linhaRodape.X1 = 0.0004166774!
        Me.linhaRodape.X2 = 8.040417!
        Me.linhaRodape.Y1 = 0.0366666!
        Me.linhaRodape.Y2 = 0.0366666!
        '
        'GrpCliente
        '
        Me.GrpCliente.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Label0, Me.txtCliente, Me.lblVenda, Me.txtVenda, Me.lblDataVenda, Me.txtDtVenda, Me.Label3, Me.txtEmpreend, Me.Line1, Me.Label44, Me.txtEnd, Me.Label45, Me.txtSetor, Me.Label46, Me.txtCidade, Me.Label47, Me.Field1, Me.Label48, Me.Field2, Me.Label14, Me.Label15, Me.TextBox1, Me.Label16, Me.TextBox2, Me.Label17, Me.TextBox3, Me.Label18, Me.TextBox4, Me.Label19, Me.TextBox5})
        Me.GrpCliente.DataField = "ObraVenda"
        Me.GrpCliente.Height = 1.020833!
        Me.GrpCliente.Name = "GrpCliente"
        Me.GrpCliente.RepeatStyle = GrapeCity.ActiveReports.SectionReportModel.RepeatStyle.OnPage
        '
        'Label0
        '
        Me.Label0.Height = 0.1354167!
        Me.Label0.HyperLink = Nothing
        Me.Label0.Left = 0.03!
        Me.Label0.Name = "Label0"
        Me.Label0.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label0.Text = "Cliente:"
        Me.Label0.Top = 0.3263889!
        Me.Label0.Width = 0.4895833!
        '
        'txtCliente
        '
        Me.txtCliente.DataField = "nome_pes"
        Me.txtCliente.DistinctField = ""
        Me.txtCliente.Height = 0.1354167!
        Me.txtCliente.Left = 0.5416667!
        Me.txtCliente.Name = "txtCliente"
        Me.txtCliente.Style = "color: Black; font-size: 8.5pt; text-align: justify"
        Me.txtCliente.SummaryGroup = ""
        Me.txtCliente.Text = "Nome do Cliente"
        Me.txtCliente.Top = 0.328125!
        Me.txtCliente.Width = 4.5!
        '
        'lblVenda
        '
        Me.lblVenda.DataField = ""
        Me.lblVenda.Height = 0.1354167!
        Me.lblVenda.HyperLink = Nothing
        Me.lblVenda.Left = 0.03!
        Me.lblVenda.Name = "lblVenda"
        Me.lblVenda.Style = "color: Black; font-size: 8.5pt; font-weight: bold"
        Me.lblVenda.Text = "Venda:"
        Me.lblVenda.Top = 0.0!
        Me.lblVenda.Width = 0.4895833!
        '
        'txtVenda
        '
        Me.txtVenda.DataField = "NumVenda"
        Me.txtVenda.Height = 0.1354167!
        Me.txtVenda.Left = 0.5208334!
        Me.txtVenda.Name = "txtVenda"
        Me.txtVenda.Style = "font-size: 8.5pt; text-align: justify"
        Me.txtVenda.Text = "998"
        Me.txtVenda.Top = 0.0!
        Me.txtVenda.Width = 0.6875!
        '
        'lblDataVenda
        '
        Me.lblDataVenda.DataField = ""
        Me.lblDataVenda.Height = 0.1354167!
        Me.lblDataVenda.HyperLink = Nothing
        Me.lblDataVenda.Left = 1.541667!
        Me.lblDataVenda.Name = "lblDataVenda"
        Me.lblDataVenda.Style = "color: Black; font-size: 8.5pt; font-weight: bold"
        Me.lblDataVenda.Text = "Dt. Venda:"
        Me.lblDataVenda.Top = 0.0!
        Me.lblDataVenda.Width = 0.6875!
        '
        'txtDtVenda
        '
        Me.txtDtVenda.DataField = "DataVenda"
        Me.txtDtVenda.Height = 0.1354167!
        Me.txtDtVenda.Left = 2.197917!
        Me.txtDtVenda.Name = "txtDtVenda"
        Me.txtDtVenda.Style = "font-size: 8.5pt; text-align: justify"
        Me.txtDtVenda.Text = "01/04/2003"
        Me.txtDtVenda.Top = 0.0!
        Me.txtDtVenda.Width = 0.8333333!
        '
        'Label3
        '
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 0.03!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label3.Text = "Empreend.:"
        Me.Label3.Top = 0.15625!
        Me.Label3.Width = 0.6979167!
        '
        'txtEmpreend
        '
        Me.txtEmpreend.DataField = "Obra"
        Me.txtEmpreend.Height = 0.15!
        Me.txtEmpreend.Left = 0.78125!
        Me.txtEmpreend.Name = "txtEmpreend"
        Me.txtEmpreend.Style = "font-size: 8.5pt; text-align: justify"
        Me.txtEmpreend.Text = "EX$ - CONDOMINIO PARQUE EXEMPLO"
        Me.txtEmpreend.Top = 0.15625!
        Me.txtEmpreend.Width = 4.03125!
        '
        'Line1
        '
        Me.Line1.Height = 0!
        Me.Line1.Left = 0!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 1.010417!
        Me.Line1.Width = 8.04!
        Me.Line1.X1 = 0!
        Me.Line1.X2 = 8.04!
        Me.Line1.Y1 = 1.010417!
        Me.Line1.Y2 = 1.010417!
        '
        'Label44
        '
        Me.Label44.Height = 0.1354167!
        Me.Label44.HyperLink = Nothing
        Me.Label44.Left = 0.03!
        Me.Label44.Name = "Label44"
        Me.Label44.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label44.Text = "End.:"
        Me.Label44.Top = 0.6319445!
        Me.Label44.Width = 0.4895833!
        '
        'txtEnd
        '
        Me.txtEnd.DataField = "Endereco"
        Me.txtEnd.Height = 0.125!
        Me.txtEnd.Left = 0.5416667!
        Me.txtEnd.Name = "txtEnd"
        Me.txtEnd.Style = "font-size: 8.5pt; text-align: left"
        Me.txtEnd.Text = "Endereço do cliente"
        Me.txtEnd.Top = 0.6458333!
        Me.txtEnd.Width = 5.0625!
        '
        'Label45
        '
        Me.Label45.Height = 0.1354167!
        Me.Label45.HyperLink = Nothing
        Me.Label45.Left = 5.729167!
        Me.Label45.Name = "Label45"
        Me.Label45.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label45.Text = "Bairro :"
        Me.Label45.Top = 0.65625!
        Me.Label45.Width = 0.5!
        '
        'txtSetor
        '
        Me.txtSetor.DataField = "Setor"
        Me.txtSetor.Height = 0.1354167!
        Me.txtSetor.Left = 6.229167!
        Me.txtSetor.Name = "txtSetor"
        Me.txtSetor.Style = "font-size: 8.5pt; text-align: justify"
        Me.txtSetor.Text = "Setor do cliente"
        Me.txtSetor.Top = 0.65625!
        Me.txtSetor.Width = 1.666667!
        '
        'Label46
        '
        Me.Label46.Height = 0.1354167!
        Me.Label46.HyperLink = Nothing
        Me.Label46.Left = 0.03!
        Me.Label46.Name = "Label46"
        Me.Label46.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label46.Text = "Cidade:"
        Me.Label46.Top = 0.8072917!
        Me.Label46.Width = 0.4895833!
        '
        'txtCidade
        '
        Me.txtCidade.DataField = "Cidade"
        Me.txtCidade.Height = 0.1354167!
        Me.txtCidade.Left = 0.5416667!
        Me.txtCidade.Name = "txtCidade"
        Me.txtCidade.Style = "font-size: 8.5pt; text-align: justify"
        Me.txtCidade.Text = "Cidade"
        Me.txtCidade.Top = 0.8020833!
        Me.txtCidade.Width = 1.8125!
        '
        'Label47
        '
        Me.Label47.Height = 0.1354167!
        Me.Label47.HyperLink = Nothing
        Me.Label47.Left = 2.489583!
        Me.Label47.Name = "Label47"
        Me.Label47.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label47.Text = "UF :"
        Me.Label47.Top = 0.7916667!
        Me.Label47.Width = 0.2916667!
        '
        'Field1
        '
        Me.Field1.DataField = "UF"
        Me.Field1.Height = 0.1354167!
        Me.Field1.Left = 2.786458!
        Me.Field1.Name = "Field1"
        Me.Field1.Style = "font-size: 8.5pt; text-align: justify"
        Me.Field1.Text = "GO"
        Me.Field1.Top = 0.796875!
        Me.Field1.Width = 0.2916667!
        '
        'Label48
        '
        Me.Label48.Height = 0.1354167!
        Me.Label48.HyperLink = Nothing
        Me.Label48.Left = 3.270833!
        Me.Label48.Name = "Label48"
        Me.Label48.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label48.Text = "CEP :"
        Me.Label48.Top = 0.7916667!
        Me.Label48.Width = 0.3958333!
        '
        'Field2
        '
        Me.Field2.DataField = "CEP"
        Me.Field2.Height = 0.1354167!
        Me.Field2.Left = 3.645833!
        Me.Field2.Name = "Field2"
        Me.Field2.Style = "font-size: 8.5pt; text-align: justify"
        Me.Field2.Text = "74000-000"
        Me.Field2.Top = 0.7916667!
        Me.Field2.Width = 0.65625!
        '
        'Label14
        '
        Me.Label14.Height = 0.1354167!
        Me.Label14.HyperLink = Nothing
        Me.Label14.Left = 0.03!
        Me.Label14.Name = "Label14"
        Me.Label14.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label14.Text = "Fones:"
        Me.Label14.Top = 0.4791667!
        Me.Label14.Width = 0.4895833!
        '
        'Label15
        '
        Me.Label15.Height = 0.135!
        Me.Label15.HyperLink = Nothing
        Me.Label15.Left = 3.25!
        Me.Label15.Name = "Label15"
        Me.Label15.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label15.Text = "Valor da venda:"
        Me.Label15.Top = 0.0!
        Me.Label15.Width = 0.9375!
        '
        'TextBox1
        '
        Me.TextBox1.DataField = "ValorVenda"
        Me.TextBox1.Height = 0.125!
        Me.TextBox1.Left = 4.197917!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.OutputFormat = resources.GetString("TextBox1.OutputFormat")
        Me.TextBox1.Style = "font-size: 8.5pt; text-align: left"
        Me.TextBox1.Text = "998.546,32"
        Me.TextBox1.Top = 0.0!
        Me.TextBox1.Width = 0.875!
        '
        'Label16
        '
        Me.Label16.Height = 0.135!
        Me.Label16.HyperLink = Nothing
        Me.Label16.Left = 5.270833!
        Me.Label16.Name = "Label16"
        Me.Label16.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label16.Text = "Status da venda:"
        Me.Label16.Top = 0.0!
        Me.Label16.Width = 1.0!
        '
        'TextBox2
        '
        Me.TextBox2.DataField = "StatusVenda"
        Me.TextBox2.Height = 0.125!
        Me.TextBox2.Left = 6.34375!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Style = "font-size: 8.5pt; text-align: justify"
        Me.TextBox2.Text = "0 - Normal"
        Me.TextBox2.Top = 0.0!
        Me.TextBox2.Width = 1.3125!
        '
        'Label17
        '
        Me.Label17.Height = 0.135!
        Me.Label17.HyperLink = Nothing
        Me.Label17.Left = 0.5520833!
        Me.Label17.Name = "Label17"
        Me.Label17.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label17.Text = "Residencial:"
        Me.Label17.Top = 0.4895833!
        Me.Label17.Width = 0.75!
        '
        'TextBox3
        '
        Me.TextBox3.DataField = "FoneRes"
        Me.TextBox3.Height = 0.125!
        Me.TextBox3.Left = 1.3125!
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Style = "font-size: 8.5pt; text-align: justify"
        Me.TextBox3.Text = Nothing
        Me.TextBox3.Top = 0.5!
        Me.TextBox3.Width = 1.0!
        '
        'Label18
        '
        Me.Label18.Height = 0.135!
        Me.Label18.HyperLink = Nothing
        Me.Label18.Left = 2.4375!
        Me.Label18.Name = "Label18"
        Me.Label18.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label18.Text = "Celular:"
        Me.Label18.Top = 0.5!
        Me.Label18.Width = 0.5!
        '
        'TextBox4
        '
        Me.TextBox4.DataField = "FoneCel"
        Me.TextBox4.Height = 0.125!
        Me.TextBox4.Left = 2.96875!
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Style = "font-size: 8.5pt; text-align: justify"
        Me.TextBox4.Text = Nothing
        Me.TextBox4.Top = 0.5!
        Me.TextBox4.Width = 1.0!
        '
        'Label19
        '
        Me.Label19.Height = 0.135!
        Me.Label19.HyperLink = Nothing
        Me.Label19.Left = 4.125!
        Me.Label19.Name = "Label19"
        Me.Label19.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label19.Text = "Comercial:"
        Me.Label19.Top = 0.5!
        Me.Label19.Width = 0.6875!
        '
        'TextBox5
        '
        Me.TextBox5.DataField = "FoneCom"
        Me.TextBox5.Height = 0.125!
        Me.TextBox5.Left = 4.822917!
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Style = "font-size: 8.5pt; text-align: justify"
        Me.TextBox5.Text = Nothing
        Me.TextBox5.Top = 0.5!
        Me.TextBox5.Width = 1.0!
        '
        'GFtrCliente
        '
        Me.GFtrCliente.Height = 0.0000003986061!
        Me.GFtrCliente.Name = "GFtrCliente"
        '
        'GrpProd
        '
        Me.GrpProd.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lblMes, Me.lblCorrecaoAtr, Me.lblJuros, Me.lblMulta, Me.lblRecebimento, Me.Line4, Me.lblSaldoDevedor, Me.lblOutros, Me.lblCorrecao, Me.Line5, Me.lblPrincipal, Me.lblJurosAtr})
        Me.GrpProd.Height = 0.21875!
        Me.GrpProd.Name = "GrpProd"
        Me.GrpProd.RepeatStyle = GrapeCity.ActiveReports.SectionReportModel.RepeatStyle.OnPage
        '
        'lblMes
        '
        Me.lblMes.DataField = ""
        Me.lblMes.Height = 0.125!
        Me.lblMes.HyperLink = Nothing
        Me.lblMes.Left = 0.031!
        Me.lblMes.Name = "lblMes"
        Me.lblMes.Style = "color: Black; font-size: 7pt; font-weight: bold; text-align: left"
        Me.lblMes.Text = "Mês"
        Me.lblMes.Top = 0.042!
        Me.lblMes.Width = 0.598!
        '
        'lblCorrecaoAtr
        '
        Me.lblCorrecaoAtr.DataField = ""
        Me.lblCorrecaoAtr.Height = 0.125!
        Me.lblCorrecaoAtr.HyperLink = Nothing
        Me.lblCorrecaoAtr.Left = 3.14!
        Me.lblCorrecaoAtr.Name = "lblCorrecaoAtr"
        Me.lblCorrecaoAtr.Style = "color: Black; font-size: 7pt; font-weight: bold; text-align: right"
        Me.lblCorrecaoAtr.Text = "Correção Atr."
        Me.lblCorrecaoAtr.Top = 0.042!
        Me.lblCorrecaoAtr.Width = 0.751!
        '
        'lblJuros
        '
        Me.lblJuros.DataField = ""
        Me.lblJuros.Height = 0.125!
        Me.lblJuros.HyperLink = Nothing
        Me.lblJuros.Left = 1.475!
        Me.lblJuros.Name = "lblJuros"
        Me.lblJuros.Style = "color: Black; font-size: 7pt; font-weight: bold; text-align: right"
        Me.lblJuros.Text = "Juros"
        Me.lblJuros.Top = 0.042!
        Me.lblJuros.Width = 0.751!
        '
        'lblMulta
        '
        Me.lblMulta.Height = 0.125!
        Me.lblMulta.HyperLink = Nothing
        Me.lblMulta.Left = 4.797!
        Me.lblMulta.Name = "lblMulta"
        Me.lblMulta.Style = "font-size: 7pt; font-weight: bold; text-align: right"
        Me.lblMulta.Text = "Multa"
        Me.lblMulta.Top = 0.042!
        Me.lblMulta.Width = 0.751!
        '
        'lblRecebimento
        '
        Me.lblRecebimento.DataField = ""
        Me.lblRecebimento.Height = 0.125!
        Me.lblRecebimento.HyperLink = Nothing
        Me.lblRecebimento.Left = 6.449!
        Me.lblRecebimento.Name = "lblRecebimento"
        Me.lblRecebimento.Style = "color: Black; font-size: 7pt; font-weight: bold; text-align: right"
        Me.lblRecebimento.Text = "Recebimento"
        Me.lblRecebimento.Top = 0.042!
        Me.lblRecebimento.Width = 0.751!
        '
        'Line4
        '
        Me.Line4.Height = 0!
        Me.Line4.Left = 0!
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 0.203125!
        Me.Line4.Width = 8.04!
        Me.Line4.X1 = 0!
        Me.Line4.X2 = 8.04!
        Me.Line4.Y1 = 0.203125!
        Me.Line4.Y2 = 0.203125!
        '
        'lblSaldoDevedor
        '
        Me.lblSaldoDevedor.DataField = ""
        Me.lblSaldoDevedor.Height = 0.125!
        Me.lblSaldoDevedor.HyperLink = Nothing
        Me.lblSaldoDevedor.Left = 7.252002!
        Me.lblSaldoDevedor.Name = "lblSaldoDevedor"
        Me.lblSaldoDevedor.Style = "color: Black; font-size: 7pt; font-weight: bold; text-align: right"
        Me.lblSaldoDevedor.Text = "Saldo devedor"
        Me.lblSaldoDevedor.Top = 0.042!
        Me.lblSaldoDevedor.Width = 0.751!
        '
        'lblOutros
        '
        Me.lblOutros.Height = 0.125!
        Me.lblOutros.HyperLink = Nothing
        Me.lblOutros.Left = 5.62!
        Me.lblOutros.Name = "lblOutros"
        Me.lblOutros.Style = "font-size: 7pt; font-weight: bold; text-align: right"
        Me.lblOutros.Text = "Outros valores"
        Me.lblOutros.Top = 0.042!
        Me.lblOutros.Width = 0.751!
        '
        'lblCorrecao
        '
        Me.lblCorrecao.DataField = ""
        Me.lblCorrecao.Height = 0.125!
        Me.lblCorrecao.HyperLink = Nothing
        Me.lblCorrecao.Left = 2.311!
        Me.lblCorrecao.Name = "lblCorrecao"
        Me.lblCorrecao.Style = "color: Black; font-size: 7pt; font-weight: bold; text-align: right; ddo-char-set:" &
    " 1"
        Me.lblCorrecao.Text = "Correção"
        Me.lblCorrecao.Top = 0.042!
        Me.lblCorrecao.Width = 0.751!
        '
        'Line5
        '
        Me.Line5.Height = 0!
        Me.Line5.Left = 0!
        Me.Line5.LineWeight = 1.0!
        Me.Line5.Name = "Line5"
        Me.Line5.Top = 0!
        Me.Line5.Width = 8.04!
        Me.Line5.X1 = 0!
        Me.Line5.X2 = 8.04!
        Me.Line5.Y1 = 0!
        Me.Line5.Y2 = 0!
        '
        'lblPrincipal
        '
        Me.lblPrincipal.Height = 0.125!
        Me.lblPrincipal.HyperLink = Nothing
        Me.lblPrincipal.Left = 0.629!
        Me.lblPrincipal.Name = "lblPrincipal"
        Me.lblPrincipal.Style = "font-size: 7pt; font-weight: bold; text-align: right"
        Me.lblPrincipal.Text = "Principal"
        Me.lblPrincipal.Top = 0.042!
        Me.lblPrincipal.Width = 0.751!
        '
        'lblJurosAtr
        '
        Me.lblJurosAtr.DataField = ""
        Me.lblJurosAtr.Height = 0.125!
        Me.lblJurosAtr.HyperLink = Nothing
        Me.lblJurosAtr.Left = 3.978!
        Me.lblJurosAtr.Name = "lblJurosAtr"
        Me.lblJurosAtr.Style = "color: Black; font-size: 7pt; font-weight: bold; text-align: right"
        Me.lblJurosAtr.Text = "Juros Atr."
        Me.lblJurosAtr.Top = 0.042!
        Me.lblJurosAtr.Width = 0.751!
        '
        'GFtrProd
        '
        Me.GFtrProd.Height = 0.0!
        Me.GFtrProd.Name = "GFtrProd"
        '
        'GrpTitularesUnidades
        '
        Me.GrpTitularesUnidades.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.sbrUnidades, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.Label9, Me.Label10, Me.Line3, Me.Label11, Me.sbrTitulares, Me.Line2})
        Me.GrpTitularesUnidades.DataField = ""
        Me.GrpTitularesUnidades.Height = 0.8125!
        Me.GrpTitularesUnidades.Name = "GrpTitularesUnidades"
        Me.GrpTitularesUnidades.RepeatStyle = GrapeCity.ActiveReports.SectionReportModel.RepeatStyle.OnPage
        '
        'sbrUnidades
        '
        Me.sbrUnidades.CloseBorder = False
        Me.sbrUnidades.Height = 0.25!
        Me.sbrUnidades.Left = 0.0!
        Me.sbrUnidades.Name = "sbrUnidades"
        Me.sbrUnidades.Report = Nothing
        Me.sbrUnidades.ReportName = ""
        Me.sbrUnidades.Top = 0.528!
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
        Me.Label4.Top = 0.3505!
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
        Me.Label5.Top = 0.3505!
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
        Me.Label6.Top = 0.3505!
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
        Me.Label7.Top = 0.3505!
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
        Me.Label8.Top = 0.3505!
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
        Me.Label9.Top = 0.3505!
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
        Me.Label10.Top = 0.3505!
        Me.Label10.Width = 0.75!
        '
        'Line3
        '
        Me.Line3.Height = 0!
        Me.Line3.Left = 0!
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 0.486!
        Me.Line3.Width = 8.04!
        Me.Line3.X1 = 0!
        Me.Line3.X2 = 8.04!
        Me.Line3.Y1 = 0.486!
        Me.Line3.Y2 = 0.486!
        '
        'Label11
        '
        Me.Label11.Height = 0.125!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 7.0!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "font-size: 7pt; font-weight: bold; text-align: left"
        Me.Label11.Text = "Identificador"
        Me.Label11.Top = 0.3505!
        Me.Label11.Width = 1.0!
        '
        'sbrTitulares
        '
        Me.sbrTitulares.CloseBorder = False
        Me.sbrTitulares.Height = 0.25!
        Me.sbrTitulares.Left = 0.0!
        Me.sbrTitulares.Name = "sbrTitulares"
        Me.sbrTitulares.Report = Nothing
        Me.sbrTitulares.ReportName = ""
        Me.sbrTitulares.Top = 0.059!
        Me.sbrTitulares.Width = 8.0625!
        '
        'Line2
        '
        Me.Line2.Height = 0!
        Me.Line2.Left = 0!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.336!
        Me.Line2.Width = 8.04!
        Me.Line2.X1 = 0!
        Me.Line2.X2 = 8.04!
        Me.Line2.Y1 = 0.336!
        Me.Line2.Y2 = 0.336!
        '
        'GFtrUnidades
        '
        Me.GFtrUnidades.Height = 0.0!
        Me.GFtrUnidades.Name = "GFtrUnidades"
        '
        'rptEvolucaoContrato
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
        Me.Sections.Add(Me.GrpTitularesUnidades)
        Me.Sections.Add(Me.GrpProd)
        Me.Sections.Add(Me.Detalhe)
        Me.Sections.Add(Me.GFtrProd)
        Me.Sections.Add(Me.GFtrUnidades)
        Me.Sections.Add(Me.GFtrCliente)
        Me.Sections.Add(Me.RodapePagina)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: n" &
            "ormal; font-size: 10pt; color: Black", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-styl" &
            "e: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtMes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCorrecaoAtr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrincipalJuros, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCorrecao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMulta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOutros, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRecebimento, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSaldoDevedor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtJuros, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrincipal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtJurosAtr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgLogoEmp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHoras, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label43, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelUsu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUsuarioRel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCabecalho, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDataRelatorio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmpresa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRodape, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNumeroPagina, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPagina, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCliente, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblVenda, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVenda, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDataVenda, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDtVenda, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmpreend, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label44, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSetor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label46, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCidade, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label47, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label48, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorrecaoAtr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblJuros, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMulta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRecebimento, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSaldoDevedor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblOutros, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorrecao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPrincipal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblJurosAtr, System.ComponentModel.ISupportInitialize).EndInit()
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

    Friend WithEvents Label11 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents txtPrincipal As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents lblPrincipal As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents txtJurosAtr As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents lblJurosAtr As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label15 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents Label16 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents TextBox2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents Label17 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents TextBox3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents Label18 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents TextBox4 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents Label19 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents TextBox5 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents CabecalhoPagina As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents GrpCliente As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GrpProd As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents Detalhe As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents GFtrProd As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents GFtrCliente As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents RodapePagina As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private LinhaCabecalho1 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private LinhaCabecalho2 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private Label0 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private txtCliente As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private lblVenda As GrapeCity.ActiveReports.SectionReportModel.Label
    Private txtVenda As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private lblDataVenda As GrapeCity.ActiveReports.SectionReportModel.Label
    Private txtDtVenda As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private txtEmpreend As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Line1 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private Label44 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private txtEnd As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Label45 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private txtSetor As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Label46 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private txtCidade As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Label47 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private Field1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Label48 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private Field2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private lblMes As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblCorrecaoAtr As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblJuros As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblMulta As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblRecebimento As GrapeCity.ActiveReports.SectionReportModel.Label
    Private Line4 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private lblSaldoDevedor As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblOutros As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblCorrecao As GrapeCity.ActiveReports.SectionReportModel.Label
    Private txtMes As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private txtCorrecaoAtr As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private txtPrincipalJuros As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private txtCorrecao As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private txtMulta As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private txtOutros As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private txtRecebimento As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private txtSaldoDevedor As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private txtJuros As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private lblRodape As GrapeCity.ActiveReports.SectionReportModel.Label
    Private txtNumeroPagina As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private lblPagina As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Label10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents GrpTitularesUnidades As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Friend WithEvents sbrUnidades As GrapeCity.ActiveReports.SectionReportModel.SubReport
    Friend WithEvents GFtrUnidades As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents Line5 As GrapeCity.ActiveReports.SectionReportModel.Line
    Friend WithEvents Line3 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private linhaRodape As GrapeCity.ActiveReports.SectionReportModel.Line
End Class
