Partial Public Class rptPedidosComVinculo
    Inherits GrapeCity.ActiveReports.SectionReport

#Region "Designer"

    Private WithEvents lblQuantOriginal As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Line14 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line17 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents lblServico As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Line10 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents lblQtde As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblEstoque As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Line23 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents txtNumPedido As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line19 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line15 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents lblCabecalho As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents LabelDescricao As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtDtRelatorio As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents lblItemPl As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Line7 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents txtDescEmpAtiva As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents lblContrato As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Line22 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line16 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents txtSolicitante As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label20 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label21 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblUsuario As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label22 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblInsumo As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblItem As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtObra As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line20 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents lblDtEntrega As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtUsuarioRel As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents lblUnidade As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Line18 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents lblPrOrcado As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblObservacao As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblMesPl As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label23 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Line9 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line8 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents txtDtPedido As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line12 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents imgLogoEmp As GrapeCity.ActiveReports.SectionReportModel.Picture
    Private WithEvents lblProduto As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Line13 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line24 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line25 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line21 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line11 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents txtPrOrcado As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line46 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents txtDtEntrega As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtObservacao As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtItem As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line38 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line36 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents txtEstoque As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtDescricao As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtProduto As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtUnidade As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line50 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents txtServico As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line40 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line49 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line43 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line47 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line44 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents txtItemPl As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtContrato As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line42 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line45 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents txtMesPl As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line53 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents txtInsumo As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line52 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line54 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents txtQtde As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtQuantOriginal As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line51 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line48 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line41 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line33 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line35 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line5 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents lblSolicitante As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblRodape As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblDepCompra As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Line34 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line6 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents lblPagina As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Line4 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents lblAutorizacao As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Line3 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents txtNumeroPagina As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents DetalheCabecalho As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents DetalheRelatorio As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents lblEndEntrega As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Line32 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line31 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents txtObsGeral As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line30 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line28 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents txtEndEntrega As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line29 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents lblObsGeral As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Line1 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line2 As GrapeCity.ActiveReports.SectionReportModel.Line

    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptPedidosComVinculo))
        Me.Detalhe = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.txtPrOrcado = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line46 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtDtEntrega = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtObservacao = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtItem = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line38 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line36 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtEstoque = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtDescricao = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtProduto = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtUnidade = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line50 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtServico = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line40 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line49 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line43 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line47 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line44 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtItemPl = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtContrato = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line42 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line45 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtMesPl = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line53 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtInsumo = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line52 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line54 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtQtde = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtQuantOriginal = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line51 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line48 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line41 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.CabecalhoPagina = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.lblQuantOriginal = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line14 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line17 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.lblServico = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line10 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.lblQtde = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblEstoque = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line23 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtNumPedido = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line19 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line15 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.lblCabecalho = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.LabelDescricao = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtDtRelatorio = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblItemPl = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line7 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtDescEmpAtiva = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblContrato = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line22 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line16 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtSolicitante = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label20 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label21 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblUsuario = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label22 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblInsumo = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblItem = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtObra = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line20 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.lblDtEntrega = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtUsuarioRel = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblUnidade = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line18 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.lblPrOrcado = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblObservacao = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblMesPl = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label23 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line9 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line8 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtDtPedido = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line12 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.imgLogoEmp = New GrapeCity.ActiveReports.SectionReportModel.Picture()
        Me.lblProduto = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line13 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line24 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line25 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line21 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line11 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line2 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.RodapePagina = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Line33 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line35 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line5 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.lblSolicitante = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblRodape = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblDepCompra = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line34 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line6 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.lblPagina = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line4 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.lblAutorizacao = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line3 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtNumeroPagina = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DetalheCabecalho = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.DetalheRelatorio = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.lblEndEntrega = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line32 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line31 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtObsGeral = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line30 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line28 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtEndEntrega = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line29 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.lblObsGeral = New GrapeCity.ActiveReports.SectionReportModel.Label()
        CType(Me.txtPrOrcado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDtEntrega, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtObservacao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEstoque, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDescricao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProduto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUnidade, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtServico, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtItemPl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtContrato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMesPl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInsumo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtQtde, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtQuantOriginal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblQuantOriginal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblServico, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblQtde, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEstoque, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNumPedido, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCabecalho, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelDescricao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDtRelatorio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblItemPl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDescEmpAtiva, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblContrato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSolicitante, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUsuario, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInsumo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtObra, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDtEntrega, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUsuarioRel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUnidade, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrOrcado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblObservacao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMesPl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDtPedido, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgLogoEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProduto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSolicitante, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRodape, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDepCompra, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPagina, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAutorizacao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNumeroPagina, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEndEntrega, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtObsGeral, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEndEntrega, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblObsGeral, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detalhe
        '
        Me.Detalhe.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtPrOrcado, Me.Line46, Me.txtDtEntrega, Me.txtObservacao, Me.txtItem, Me.Line38, Me.Line36, Me.txtEstoque, Me.txtDescricao, Me.txtProduto, Me.txtUnidade, Me.Line50, Me.txtServico, Me.Line40, Me.Line49, Me.Line43, Me.Line47, Me.Line44, Me.txtItemPl, Me.txtContrato, Me.Line42, Me.Line45, Me.txtMesPl, Me.Line53, Me.txtInsumo, Me.Line52, Me.Line54, Me.txtQtde, Me.txtQuantOriginal, Me.Line51, Me.Line48, Me.Line41, Me.Line1})
        Me.Detalhe.Height = 0.1915277!
        Me.Detalhe.Name = "Detalhe"
        '
        'txtPrOrcado
        '
        Me.txtPrOrcado.DataField = "precoOrcadoItemPedido"
        Me.txtPrOrcado.Height = 0.165!
        Me.txtPrOrcado.Left = 4.053001!
        Me.txtPrOrcado.Name = "txtPrOrcado"
        Me.txtPrOrcado.Style = "font-size: 6pt; text-align: right"
        Me.txtPrOrcado.Text = Nothing
        Me.txtPrOrcado.Top = 0.01000001!
        Me.txtPrOrcado.Width = 0.696!
        '
        'Line46
        '
        Me.Line46.Height = 0.1799999!
        Me.Line46.Left = 4.758999!
        Me.Line46.LineWeight = 1.0!
        Me.Line46.Name = "Line46"
        Me.Line46.Top = 5.122274E-09!
        Me.Line46.Width = 0.0!
        Me.Line46.X1 = 4.758999!
        Me.Line46.X2 = 4.758999!
        Me.Line46.Y1 = 5.122274E-09!
        Me.Line46.Y2 = 0.1799999!
        '
        'txtDtEntrega
        '
        Me.txtDtEntrega.DataField = "dataEntregaItemPedido"
        Me.txtDtEntrega.Height = 0.165!
        Me.txtDtEntrega.Left = 4.769!
        Me.txtDtEntrega.Name = "txtDtEntrega"
        Me.txtDtEntrega.OutputFormat = resources.GetString("txtDtEntrega.OutputFormat")
        Me.txtDtEntrega.Style = "font-size: 6pt; text-align: center"
        Me.txtDtEntrega.Text = Nothing
        Me.txtDtEntrega.Top = 0.01000001!
        Me.txtDtEntrega.Width = 0.727!
        '
        'txtObservacao
        '
        Me.txtObservacao.DataField = "observacaoItemPedido"
        Me.txtObservacao.Height = 0.165!
        Me.txtObservacao.Left = 6.075!
        Me.txtObservacao.Name = "txtObservacao"
        Me.txtObservacao.Style = "font-size: 6pt"
        Me.txtObservacao.Text = Nothing
        Me.txtObservacao.Top = 0.01000001!
        Me.txtObservacao.Width = 0.935!
        '
        'txtItem
        '
        Me.txtItem.DataField = "numeroItemPedido"
        Me.txtItem.Height = 0.1666667!
        Me.txtItem.Left = 0.05500003!
        Me.txtItem.Name = "txtItem"
        Me.txtItem.Style = "font-size: 6pt; text-align: center"
        Me.txtItem.Text = Nothing
        Me.txtItem.Top = 0.02000001!
        Me.txtItem.Width = 0.268!
        '
        'Line38
        '
        Me.Line38.Height = 0.18!
        Me.Line38.Left = 0.039!
        Me.Line38.LineWeight = 1.0!
        Me.Line38.Name = "Line38"
        Me.Line38.Top = 0.005!
        Me.Line38.Width = 0.0!
        Me.Line38.X1 = 0.039!
        Me.Line38.X2 = 0.039!
        Me.Line38.Y1 = 0.005!
        Me.Line38.Y2 = 0.185!
        '
        'Line36
        '
        Me.Line36.Height = 0.001999995!
        Me.Line36.Left = 0.04500004!
        Me.Line36.LineWeight = 1.0!
        Me.Line36.Name = "Line36"
        Me.Line36.Top = 5.122274E-09!
        Me.Line36.Width = 10.823!
        Me.Line36.X1 = 0.04500004!
        Me.Line36.X2 = 10.868!
        Me.Line36.Y1 = 0.002!
        Me.Line36.Y2 = 5.122274E-09!
        '
        'txtEstoque
        '
        Me.txtEstoque.DataField = "estoqueItemPedido"
        Me.txtEstoque.Height = 0.165!
        Me.txtEstoque.Left = 5.536!
        Me.txtEstoque.Name = "txtEstoque"
        Me.txtEstoque.Style = "font-size: 6pt; text-align: center"
        Me.txtEstoque.Text = Nothing
        Me.txtEstoque.Top = 0.01!
        Me.txtEstoque.Width = 0.4769995!
        '
        'txtDescricao
        '
        Me.txtDescricao.DataField = "descricaoInsumoPedido"
        Me.txtDescricao.Height = 0.165!
        Me.txtDescricao.Left = 0.9900002!
        Me.txtDescricao.Name = "txtDescricao"
        Me.txtDescricao.Style = "font-size: 6pt"
        Me.txtDescricao.Text = Nothing
        Me.txtDescricao.Top = 0.01000001!
        Me.txtDescricao.Width = 1.446!
        '
        'txtProduto
        '
        Me.txtProduto.DataField = "produtoItemPedido"
        Me.txtProduto.Height = 0.165!
        Me.txtProduto.Left = 8.557!
        Me.txtProduto.Name = "txtProduto"
        Me.txtProduto.Style = "font-size: 6pt"
        Me.txtProduto.Text = Nothing
        Me.txtProduto.Top = 0.01!
        Me.txtProduto.Width = 0.958!
        '
        'txtUnidade
        '
        Me.txtUnidade.DataField = "unidadeInsumoPedido"
        Me.txtUnidade.Height = 0.165!
        Me.txtUnidade.Left = 2.467!
        Me.txtUnidade.Name = "txtUnidade"
        Me.txtUnidade.Style = "font-size: 6pt; text-align: center"
        Me.txtUnidade.Text = Nothing
        Me.txtUnidade.Top = 0.01000001!
        Me.txtUnidade.Width = 0.4010001!
        '
        'Line50
        '
        Me.Line50.Height = 0.1799999!
        Me.Line50.Left = 7.026!
        Me.Line50.LineWeight = 1.0!
        Me.Line50.Name = "Line50"
        Me.Line50.Top = 0.007000005!
        Me.Line50.Width = 0.0!
        Me.Line50.X1 = 7.026!
        Me.Line50.X2 = 7.026!
        Me.Line50.Y1 = 0.007000005!
        Me.Line50.Y2 = 0.1869999!
        '
        'txtServico
        '
        Me.txtServico.DataField = "servicoItemPedido"
        Me.txtServico.Height = 0.165!
        Me.txtServico.Left = 7.536999!
        Me.txtServico.Name = "txtServico"
        Me.txtServico.Style = "font-size: 6pt"
        Me.txtServico.Text = Nothing
        Me.txtServico.Top = 0.01000001!
        Me.txtServico.Width = 0.9680001!
        '
        'Line40
        '
        Me.Line40.Height = 0.1799998!
        Me.Line40.Left = 0.3380001!
        Me.Line40.LineWeight = 1.0!
        Me.Line40.Name = "Line40"
        Me.Line40.Top = 0.007000005!
        Me.Line40.Width = 0.0!
        Me.Line40.X1 = 0.3380001!
        Me.Line40.X2 = 0.3380001!
        Me.Line40.Y1 = 0.007000005!
        Me.Line40.Y2 = 0.1869998!
        '
        'Line49
        '
        Me.Line49.Height = 0.1799999!
        Me.Line49.Left = 10.862!
        Me.Line49.LineWeight = 1.0!
        Me.Line49.Name = "Line49"
        Me.Line49.Top = 5.122274E-09!
        Me.Line49.Width = 0.0!
        Me.Line49.X1 = 10.862!
        Me.Line49.X2 = 10.862!
        Me.Line49.Y1 = 5.122274E-09!
        Me.Line49.Y2 = 0.1799999!
        '
        'Line43
        '
        Me.Line43.Height = 0.1799999!
        Me.Line43.Left = 2.457!
        Me.Line43.LineWeight = 1.0!
        Me.Line43.Name = "Line43"
        Me.Line43.Top = 0.002000009!
        Me.Line43.Width = 0.0!
        Me.Line43.X1 = 2.457!
        Me.Line43.X2 = 2.457!
        Me.Line43.Y1 = 0.002000009!
        Me.Line43.Y2 = 0.1819999!
        '
        'Line47
        '
        Me.Line47.Height = 0.1799999!
        Me.Line47.Left = 3.531!
        Me.Line47.LineWeight = 1.0!
        Me.Line47.Name = "Line47"
        Me.Line47.Top = 0.007000005!
        Me.Line47.Width = 0.0!
        Me.Line47.X1 = 3.531!
        Me.Line47.X2 = 3.531!
        Me.Line47.Y1 = 0.007000005!
        Me.Line47.Y2 = 0.1869999!
        '
        'Line44
        '
        Me.Line44.Height = 0.1799999!
        Me.Line44.Left = 5.506001!
        Me.Line44.LineWeight = 1.0!
        Me.Line44.Name = "Line44"
        Me.Line44.Top = 0.007000005!
        Me.Line44.Width = 0.0!
        Me.Line44.X1 = 5.506001!
        Me.Line44.X2 = 5.506001!
        Me.Line44.Y1 = 0.007000005!
        Me.Line44.Y2 = 0.1869999!
        '
        'txtItemPl
        '
        Me.txtItemPl.DataField = "itemPlItemPedido"
        Me.txtItemPl.Height = 0.165!
        Me.txtItemPl.Left = 7.036!
        Me.txtItemPl.Name = "txtItemPl"
        Me.txtItemPl.Style = "font-size: 6pt"
        Me.txtItemPl.Text = Nothing
        Me.txtItemPl.Top = 0.01000001!
        Me.txtItemPl.Width = 0.4559997!
        '
        'txtContrato
        '
        Me.txtContrato.DataField = "contratoItemPedido"
        Me.txtContrato.Height = 0.165!
        Me.txtContrato.Left = 9.533!
        Me.txtContrato.Name = "txtContrato"
        Me.txtContrato.Style = "font-size: 6pt"
        Me.txtContrato.Text = Nothing
        Me.txtContrato.Top = 0.01000001!
        Me.txtContrato.Width = 0.8529993!
        '
        'Line42
        '
        Me.Line42.Height = 0.1799999!
        Me.Line42.Left = 2.876!
        Me.Line42.LineWeight = 1.0!
        Me.Line42.Name = "Line42"
        Me.Line42.Top = 0.007000005!
        Me.Line42.Width = 0.0!
        Me.Line42.X1 = 2.876!
        Me.Line42.X2 = 2.876!
        Me.Line42.Y1 = 0.007000005!
        Me.Line42.Y2 = 0.1869999!
        '
        'Line45
        '
        Me.Line45.Height = 0.1799999!
        Me.Line45.Left = 4.032!
        Me.Line45.LineWeight = 1.0!
        Me.Line45.Name = "Line45"
        Me.Line45.Top = 8.847564E-09!
        Me.Line45.Width = 0.0!
        Me.Line45.X1 = 4.032!
        Me.Line45.X2 = 4.032!
        Me.Line45.Y1 = 8.847564E-09!
        Me.Line45.Y2 = 0.1799999!
        '
        'txtMesPl
        '
        Me.txtMesPl.DataField = "mesPlItemPedido"
        Me.txtMesPl.Height = 0.165!
        Me.txtMesPl.Left = 10.416!
        Me.txtMesPl.Name = "txtMesPl"
        Me.txtMesPl.Style = "font-size: 6pt; text-align: right"
        Me.txtMesPl.Text = Nothing
        Me.txtMesPl.Top = 0.01000001!
        Me.txtMesPl.Width = 0.4359998!
        '
        'Line53
        '
        Me.Line53.Height = 0.1799998!
        Me.Line53.Left = 9.513!
        Me.Line53.LineWeight = 1.0!
        Me.Line53.Name = "Line53"
        Me.Line53.Top = 0.007000005!
        Me.Line53.Width = 0.0!
        Me.Line53.X1 = 9.513!
        Me.Line53.X2 = 9.513!
        Me.Line53.Y1 = 0.007000005!
        Me.Line53.Y2 = 0.1869998!
        '
        'txtInsumo
        '
        Me.txtInsumo.DataField = "codigoInsumoPedido"
        Me.txtInsumo.Height = 0.165!
        Me.txtInsumo.Left = 0.355!
        Me.txtInsumo.Name = "txtInsumo"
        Me.txtInsumo.Style = "font-size: 6pt"
        Me.txtInsumo.Text = Nothing
        Me.txtInsumo.Top = 0.01000001!
        Me.txtInsumo.Width = 0.5840001!
        '
        'Line52
        '
        Me.Line52.Height = 0.1799999!
        Me.Line52.Left = 7.517!
        Me.Line52.LineWeight = 1.0!
        Me.Line52.Name = "Line52"
        Me.Line52.Top = 0.007000005!
        Me.Line52.Width = 0.0!
        Me.Line52.X1 = 7.517!
        Me.Line52.X2 = 7.517!
        Me.Line52.Y1 = 0.007000005!
        Me.Line52.Y2 = 0.1869999!
        '
        'Line54
        '
        Me.Line54.Height = 0.1799999!
        Me.Line54.Left = 10.406!
        Me.Line54.LineWeight = 1.0!
        Me.Line54.Name = "Line54"
        Me.Line54.Top = 0.01500002!
        Me.Line54.Width = 0.0!
        Me.Line54.X1 = 10.406!
        Me.Line54.X2 = 10.406!
        Me.Line54.Y1 = 0.01500002!
        Me.Line54.Y2 = 0.1949999!
        '
        'txtQtde
        '
        Me.txtQtde.DataField = "quantidadeItemPedido"
        Me.txtQtde.Height = 0.165!
        Me.txtQtde.Left = 3.541!
        Me.txtQtde.Name = "txtQtde"
        Me.txtQtde.Style = "font-size: 6pt; text-align: right"
        Me.txtQtde.Text = Nothing
        Me.txtQtde.Top = 0.01000001!
        Me.txtQtde.Width = 0.4770004!
        '
        'txtQuantOriginal
        '
        Me.txtQuantOriginal.DataField = "quantidadeOrigItemPedido"
        Me.txtQuantOriginal.Height = 0.165!
        Me.txtQuantOriginal.Left = 2.898!
        Me.txtQuantOriginal.Name = "txtQuantOriginal"
        Me.txtQuantOriginal.Style = "font-size: 6pt; text-align: right"
        Me.txtQuantOriginal.Text = Nothing
        Me.txtQuantOriginal.Top = 0.01000001!
        Me.txtQuantOriginal.Width = 0.6229998!
        '
        'Line51
        '
        Me.Line51.Height = 0.1799999!
        Me.Line51.Left = 8.525999!
        Me.Line51.LineWeight = 1.0!
        Me.Line51.Name = "Line51"
        Me.Line51.Top = 0.007000033!
        Me.Line51.Width = 0.0!
        Me.Line51.X1 = 8.525999!
        Me.Line51.X2 = 8.525999!
        Me.Line51.Y1 = 0.007000033!
        Me.Line51.Y2 = 0.1869999!
        '
        'Line48
        '
        Me.Line48.Height = 0.1799999!
        Me.Line48.Left = 6.045!
        Me.Line48.LineWeight = 1.0!
        Me.Line48.Name = "Line48"
        Me.Line48.Top = 0.01200002!
        Me.Line48.Width = 0.0!
        Me.Line48.X1 = 6.045!
        Me.Line48.X2 = 6.045!
        Me.Line48.Y1 = 0.01200002!
        Me.Line48.Y2 = 0.1919999!
        '
        'Line41
        '
        Me.Line41.Height = 0.1799999!
        Me.Line41.Left = 0.97!
        Me.Line41.LineWeight = 1.0!
        Me.Line41.Name = "Line41"
        Me.Line41.Top = 0.007000005!
        Me.Line41.Width = 0.0!
        Me.Line41.X1 = 0.97!
        Me.Line41.X2 = 0.97!
        Me.Line41.Y1 = 0.007000005!
        Me.Line41.Y2 = 0.1869999!
        '
        'Line1
        '
        Me.Line1.Height = 0.002000108!
        Me.Line1.Left = 0.042!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.1899999!
        Me.Line1.Width = 10.823!
        Me.Line1.X1 = 0.042!
        Me.Line1.X2 = 10.865!
        Me.Line1.Y1 = 0.192!
        Me.Line1.Y2 = 0.1899999!
        '
        'CabecalhoPagina
        '
        Me.CabecalhoPagina.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lblQuantOriginal, Me.Line14, Me.Line17, Me.lblServico, Me.Line10, Me.lblQtde, Me.lblEstoque, Me.Line23, Me.txtNumPedido, Me.Line19, Me.Line15, Me.lblCabecalho, Me.LabelDescricao, Me.txtDtRelatorio, Me.lblItemPl, Me.Line7, Me.txtDescEmpAtiva, Me.lblContrato, Me.Line22, Me.Line16, Me.txtSolicitante, Me.Label20, Me.Label21, Me.lblUsuario, Me.Label22, Me.lblInsumo, Me.lblItem, Me.txtObra, Me.Line20, Me.lblDtEntrega, Me.txtUsuarioRel, Me.lblUnidade, Me.Line18, Me.lblPrOrcado, Me.lblObservacao, Me.lblMesPl, Me.Label23, Me.Line9, Me.Line8, Me.txtDtPedido, Me.Line12, Me.imgLogoEmp, Me.lblProduto, Me.Line13, Me.Line24, Me.Line25, Me.Line21, Me.Line11, Me.Line2})
        Me.CabecalhoPagina.Height = 0.8449443!
        Me.CabecalhoPagina.Name = "CabecalhoPagina"
        '
        'lblQuantOriginal
        '
        Me.lblQuantOriginal.Height = 0.1354167!
        Me.lblQuantOriginal.HyperLink = Nothing
        Me.lblQuantOriginal.Left = 2.897001!
        Me.lblQuantOriginal.Name = "lblQuantOriginal"
        Me.lblQuantOriginal.Style = "font-size: 6.5pt; font-weight: bold; text-align: center"
        Me.lblQuantOriginal.Text = "Qtd. Orig."
        Me.lblQuantOriginal.Top = 0.6702917!
        Me.lblQuantOriginal.Width = 0.6249999!
        '
        'Line14
        '
        Me.Line14.Height = 0.1799998!
        Me.Line14.Left = 5.507001!
        Me.Line14.LineWeight = 1.0!
        Me.Line14.Name = "Line14"
        Me.Line14.Top = 0.6480001!
        Me.Line14.Width = 0.0!
        Me.Line14.X1 = 5.507001!
        Me.Line14.X2 = 5.507001!
        Me.Line14.Y1 = 0.6480001!
        Me.Line14.Y2 = 0.8279999!
        '
        'Line17
        '
        Me.Line17.Height = 0.1799998!
        Me.Line17.Left = 6.046!
        Me.Line17.LineWeight = 1.0!
        Me.Line17.Name = "Line17"
        Me.Line17.Top = 0.6480001!
        Me.Line17.Width = 0.0!
        Me.Line17.X1 = 6.046!
        Me.Line17.X2 = 6.046!
        Me.Line17.Y1 = 0.6480001!
        Me.Line17.Y2 = 0.8279999!
        '
        'lblServico
        '
        Me.lblServico.Height = 0.1354167!
        Me.lblServico.HyperLink = Nothing
        Me.lblServico.Left = 7.538!
        Me.lblServico.Name = "lblServico"
        Me.lblServico.Style = "font-size: 6.5pt; font-weight: bold; text-align: left"
        Me.lblServico.Text = "Serviço"
        Me.lblServico.Top = 0.6702917!
        Me.lblServico.Width = 0.978!
        '
        'Line10
        '
        Me.Line10.Height = 0.1799998!
        Me.Line10.Left = 0.3390003!
        Me.Line10.LineWeight = 1.0!
        Me.Line10.Name = "Line10"
        Me.Line10.Top = 0.6480001!
        Me.Line10.Width = 0.0!
        Me.Line10.X1 = 0.3390003!
        Me.Line10.X2 = 0.3390003!
        Me.Line10.Y1 = 0.6480001!
        Me.Line10.Y2 = 0.8279999!
        '
        'lblQtde
        '
        Me.lblQtde.Height = 0.1354167!
        Me.lblQtde.HyperLink = Nothing
        Me.lblQtde.Left = 3.545!
        Me.lblQtde.Name = "lblQtde"
        Me.lblQtde.Style = "font-size: 6.5pt; font-weight: bold; text-align: center"
        Me.lblQtde.Text = "Qtde."
        Me.lblQtde.Top = 0.67!
        Me.lblQtde.Width = 0.4685!
        '
        'lblEstoque
        '
        Me.lblEstoque.Height = 0.1354167!
        Me.lblEstoque.HyperLink = Nothing
        Me.lblEstoque.Left = 5.536!
        Me.lblEstoque.Name = "lblEstoque"
        Me.lblEstoque.Style = "font-size: 6.5pt; font-weight: bold; text-align: left"
        Me.lblEstoque.Text = "Estoque"
        Me.lblEstoque.Top = 0.67!
        Me.lblEstoque.Width = 0.4889997!
        '
        'Line23
        '
        Me.Line23.Height = 0.1799998!
        Me.Line23.Left = 10.407!
        Me.Line23.LineWeight = 1.0!
        Me.Line23.Name = "Line23"
        Me.Line23.Top = 0.6480001!
        Me.Line23.Width = 0.0!
        Me.Line23.X1 = 10.407!
        Me.Line23.X2 = 10.407!
        Me.Line23.Y1 = 0.6480001!
        Me.Line23.Y2 = 0.8279999!
        '
        'txtNumPedido
        '
        Me.txtNumPedido.DistinctField = ""
        Me.txtNumPedido.Height = 0.1354167!
        Me.txtNumPedido.Left = 0.6620001!
        Me.txtNumPedido.Name = "txtNumPedido"
        Me.txtNumPedido.Style = "color: Black; font-size: 7.5pt"
        Me.txtNumPedido.SummaryGroup = ""
        Me.txtNumPedido.Text = "número"
        Me.txtNumPedido.Top = 0.5!
        Me.txtNumPedido.Width = 0.5150002!
        '
        'Line19
        '
        Me.Line19.Height = 0.1799999!
        Me.Line19.Left = 7.518!
        Me.Line19.LineWeight = 1.0!
        Me.Line19.Name = "Line19"
        Me.Line19.Top = 0.648!
        Me.Line19.Width = 0.0!
        Me.Line19.X1 = 7.518!
        Me.Line19.X2 = 7.518!
        Me.Line19.Y1 = 0.648!
        Me.Line19.Y2 = 0.8279999!
        '
        'Line15
        '
        Me.Line15.Height = 0.1799998!
        Me.Line15.Left = 4.033!
        Me.Line15.LineWeight = 1.0!
        Me.Line15.Name = "Line15"
        Me.Line15.Top = 0.6480001!
        Me.Line15.Width = 0.0!
        Me.Line15.X1 = 4.033!
        Me.Line15.X2 = 4.033!
        Me.Line15.Y1 = 0.6480001!
        Me.Line15.Y2 = 0.8279999!
        '
        'lblCabecalho
        '
        Me.lblCabecalho.Height = 0.2282778!
        Me.lblCabecalho.HyperLink = Nothing
        Me.lblCabecalho.Left = 3.458!
        Me.lblCabecalho.Name = "lblCabecalho"
        Me.lblCabecalho.Style = "font-size: 16pt; text-align: center"
        Me.lblCabecalho.Text = "Relatório de Pedidos"
        Me.lblCabecalho.Top = 0.193!
        Me.lblCabecalho.Width = 3.651042!
        '
        'LabelDescricao
        '
        Me.LabelDescricao.Height = 0.1354167!
        Me.LabelDescricao.HyperLink = Nothing
        Me.LabelDescricao.Left = 0.986!
        Me.LabelDescricao.Name = "LabelDescricao"
        Me.LabelDescricao.Style = "font-size: 6.5pt; font-weight: bold; text-align: left"
        Me.LabelDescricao.Text = "Descrição"
        Me.LabelDescricao.Top = 0.6702917!
        Me.LabelDescricao.Width = 1.462!
        '
        'txtDtRelatorio
        '
        Me.txtDtRelatorio.Height = 0.1458333!
        Me.txtDtRelatorio.Left = 8.442!
        Me.txtDtRelatorio.Name = "txtDtRelatorio"
        Me.txtDtRelatorio.RightToLeft = True
        Me.txtDtRelatorio.Style = "background-color: rgb(255,255,255); font-size: 8.5pt; text-align: left"
        Me.txtDtRelatorio.Text = "Terça-feira, 21 de fevereiro de 2017"
        Me.txtDtRelatorio.Top = 0.047!
        Me.txtDtRelatorio.Width = 2.262001!
        '
        'lblItemPl
        '
        Me.lblItemPl.Height = 0.1354167!
        Me.lblItemPl.HyperLink = Nothing
        Me.lblItemPl.Left = 7.037!
        Me.lblItemPl.Name = "lblItemPl"
        Me.lblItemPl.Style = "font-size: 6.5pt; font-weight: bold; text-align: left"
        Me.lblItemPl.Text = "Item"
        Me.lblItemPl.Top = 0.67!
        Me.lblItemPl.Width = 0.4685!
        '
        'Line7
        '
        Me.Line7.Height = 0.001999974!
        Me.Line7.Left = 0.04600024!
        Me.Line7.LineWeight = 1.0!
        Me.Line7.Name = "Line7"
        Me.Line7.Top = 0.5000001!
        Me.Line7.Width = 10.823!
        Me.Line7.X1 = 0.04600024!
        Me.Line7.X2 = 10.869!
        Me.Line7.Y1 = 0.5020001!
        Me.Line7.Y2 = 0.5000001!
        '
        'txtDescEmpAtiva
        '
        Me.txtDescEmpAtiva.Height = 0.1458333!
        Me.txtDescEmpAtiva.Left = 1.096!
        Me.txtDescEmpAtiva.Name = "txtDescEmpAtiva"
        Me.txtDescEmpAtiva.RightToLeft = True
        Me.txtDescEmpAtiva.Style = "font-size: 8.5pt"
        Me.txtDescEmpAtiva.Text = Nothing
        Me.txtDescEmpAtiva.Top = 0.0!
        Me.txtDescEmpAtiva.Width = 2.529!
        '
        'lblContrato
        '
        Me.lblContrato.Height = 0.1354167!
        Me.lblContrato.HyperLink = Nothing
        Me.lblContrato.Left = 9.534!
        Me.lblContrato.Name = "lblContrato"
        Me.lblContrato.Style = "font-size: 6.5pt; font-weight: bold; text-align: left"
        Me.lblContrato.Text = "Contrato"
        Me.lblContrato.Top = 0.6702917!
        Me.lblContrato.Width = 0.833!
        '
        'Line22
        '
        Me.Line22.Height = 0.1799996!
        Me.Line22.Left = 9.514!
        Me.Line22.LineWeight = 1.0!
        Me.Line22.Name = "Line22"
        Me.Line22.Top = 0.6480003!
        Me.Line22.Width = 0.0!
        Me.Line22.X1 = 9.514!
        Me.Line22.X2 = 9.514!
        Me.Line22.Y1 = 0.6480003!
        Me.Line22.Y2 = 0.8279999!
        '
        'Line16
        '
        Me.Line16.Height = 0.1799999!
        Me.Line16.Left = 2.458001!
        Me.Line16.LineWeight = 1.0!
        Me.Line16.Name = "Line16"
        Me.Line16.Top = 0.648!
        Me.Line16.Width = 0.0!
        Me.Line16.X1 = 2.458001!
        Me.Line16.X2 = 2.458001!
        Me.Line16.Y1 = 0.648!
        Me.Line16.Y2 = 0.8279999!
        '
        'txtSolicitante
        '
        Me.txtSolicitante.DistinctField = ""
        Me.txtSolicitante.Height = 0.1354167!
        Me.txtSolicitante.Left = 3.532!
        Me.txtSolicitante.Name = "txtSolicitante"
        Me.txtSolicitante.Style = "color: Black; font-size: 7.5pt"
        Me.txtSolicitante.SummaryGroup = ""
        Me.txtSolicitante.Text = "pessoa solicitante"
        Me.txtSolicitante.Top = 0.5!
        Me.txtSolicitante.Width = 0.997!
        '
        'Label20
        '
        Me.Label20.Height = 0.1354167!
        Me.Label20.HyperLink = Nothing
        Me.Label20.Left = 2.904!
        Me.Label20.Name = "Label20"
        Me.Label20.Style = "font-size: 7.5pt; font-weight: bold; text-align: left"
        Me.Label20.Text = "Solicitante:"
        Me.Label20.Top = 0.5!
        Me.Label20.Width = 0.6170001!
        '
        'Label21
        '
        Me.Label21.Height = 0.1354167!
        Me.Label21.HyperLink = Nothing
        Me.Label21.Left = 1.177!
        Me.Label21.Name = "Label21"
        Me.Label21.Style = "font-size: 7.5pt; font-weight: bold; text-align: left"
        Me.Label21.Text = "Data:"
        Me.Label21.Top = 0.5!
        Me.Label21.Width = 0.3539999!
        '
        'lblUsuario
        '
        Me.lblUsuario.Height = 0.1458333!
        Me.lblUsuario.HyperLink = Nothing
        Me.lblUsuario.Left = 8.895!
        Me.lblUsuario.Name = "lblUsuario"
        Me.lblUsuario.Style = "background-color: rgb(255,255,255); font-size: 8.5pt; text-align: right"
        Me.lblUsuario.Text = "Usuário:"
        Me.lblUsuario.Top = 0.275!
        Me.lblUsuario.Width = 0.729!
        '
        'Label22
        '
        Me.Label22.Height = 0.1354167!
        Me.Label22.HyperLink = Nothing
        Me.Label22.Left = 0.057!
        Me.Label22.Name = "Label22"
        Me.Label22.Style = "font-size: 7.5pt; font-weight: bold; text-align: left"
        Me.Label22.Text = "Nº Pedido:"
        Me.Label22.Top = 0.502!
        Me.Label22.Width = 0.6050001!
        '
        'lblInsumo
        '
        Me.lblInsumo.Height = 0.1354167!
        Me.lblInsumo.HyperLink = Nothing
        Me.lblInsumo.Left = 0.3560003!
        Me.lblInsumo.Name = "lblInsumo"
        Me.lblInsumo.Style = "font-size: 6.5pt; font-weight: bold; text-align: center"
        Me.lblInsumo.Text = "Insumo"
        Me.lblInsumo.Top = 0.6702917!
        Me.lblInsumo.Width = 0.615!
        '
        'lblItem
        '
        Me.lblItem.Height = 0.1354167!
        Me.lblItem.HyperLink = Nothing
        Me.lblItem.Left = 0.04600024!
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Style = "font-size: 6.5pt; font-weight: bold; text-align: center"
        Me.lblItem.Text = "Item"
        Me.lblItem.Top = 0.6702917!
        Me.lblItem.Width = 0.293!
        '
        'txtObra
        '
        Me.txtObra.DistinctField = ""
        Me.txtObra.Height = 0.1354167!
        Me.txtObra.Left = 4.927!
        Me.txtObra.Name = "txtObra"
        Me.txtObra.Style = "color: Black; font-size: 7.5pt"
        Me.txtObra.SummaryGroup = ""
        Me.txtObra.Text = "obra"
        Me.txtObra.Top = 0.5!
        Me.txtObra.Width = 5.076!
        '
        'Line20
        '
        Me.Line20.Height = 0.1799998!
        Me.Line20.Left = 8.526999!
        Me.Line20.LineWeight = 1.0!
        Me.Line20.Name = "Line20"
        Me.Line20.Top = 0.6480001!
        Me.Line20.Width = 0.0!
        Me.Line20.X1 = 8.526999!
        Me.Line20.X2 = 8.526999!
        Me.Line20.Y1 = 0.6480001!
        Me.Line20.Y2 = 0.8279999!
        '
        'lblDtEntrega
        '
        Me.lblDtEntrega.Height = 0.1354167!
        Me.lblDtEntrega.HyperLink = Nothing
        Me.lblDtEntrega.Left = 4.790001!
        Me.lblDtEntrega.Name = "lblDtEntrega"
        Me.lblDtEntrega.Style = "font-size: 6.5pt; font-weight: bold; text-align: left"
        Me.lblDtEntrega.Text = "Dt. Entr."
        Me.lblDtEntrega.Top = 0.6702917!
        Me.lblDtEntrega.Width = 0.697!
        '
        'txtUsuarioRel
        '
        Me.txtUsuarioRel.Height = 0.1458333!
        Me.txtUsuarioRel.Left = 9.664001!
        Me.txtUsuarioRel.Name = "txtUsuarioRel"
        Me.txtUsuarioRel.Style = "background-color: rgb(255,255,255); font-size: 8.5pt; text-align: left"
        Me.txtUsuarioRel.Text = "WOWOWOWO"
        Me.txtUsuarioRel.Top = 0.275!
        Me.txtUsuarioRel.Width = 1.05!
        '
        'lblUnidade
        '
        Me.lblUnidade.Height = 0.1354167!
        Me.lblUnidade.HyperLink = Nothing
        Me.lblUnidade.Left = 2.458001!
        Me.lblUnidade.Name = "lblUnidade"
        Me.lblUnidade.Style = "font-size: 6.5pt; font-weight: bold; text-align: center"
        Me.lblUnidade.Text = "Unid."
        Me.lblUnidade.Top = 0.6702917!
        Me.lblUnidade.Width = 0.40062!
        '
        'Line18
        '
        Me.Line18.Height = 0.1799998!
        Me.Line18.Left = 3.532001!
        Me.Line18.LineWeight = 1.0!
        Me.Line18.Name = "Line18"
        Me.Line18.Top = 0.6480001!
        Me.Line18.Width = 0.0!
        Me.Line18.X1 = 3.532001!
        Me.Line18.X2 = 3.532001!
        Me.Line18.Y1 = 0.6480001!
        Me.Line18.Y2 = 0.8279999!
        '
        'lblPrOrcado
        '
        Me.lblPrOrcado.Height = 0.1354167!
        Me.lblPrOrcado.HyperLink = Nothing
        Me.lblPrOrcado.Left = 4.033!
        Me.lblPrOrcado.Name = "lblPrOrcado"
        Me.lblPrOrcado.Style = "font-size: 6.5pt; font-weight: bold; text-align: center"
        Me.lblPrOrcado.Text = "Preço Orçado"
        Me.lblPrOrcado.Top = 0.6702917!
        Me.lblPrOrcado.Width = 0.727!
        '
        'lblObservacao
        '
        Me.lblObservacao.Height = 0.1354167!
        Me.lblObservacao.HyperLink = Nothing
        Me.lblObservacao.Left = 6.046!
        Me.lblObservacao.Name = "lblObservacao"
        Me.lblObservacao.Style = "font-size: 6.5pt; font-weight: bold; text-align: left"
        Me.lblObservacao.Text = "Observação"
        Me.lblObservacao.Top = 0.6702917!
        Me.lblObservacao.Width = 0.969!
        '
        'lblMesPl
        '
        Me.lblMesPl.Height = 0.1354167!
        Me.lblMesPl.HyperLink = Nothing
        Me.lblMesPl.Left = 10.407!
        Me.lblMesPl.Name = "lblMesPl"
        Me.lblMesPl.Style = "font-size: 6.5pt; font-weight: bold; text-align: center"
        Me.lblMesPl.Text = "Mês PL"
        Me.lblMesPl.Top = 0.6702917!
        Me.lblMesPl.Width = 0.4685!
        '
        'Label23
        '
        Me.Label23.Height = 0.1354167!
        Me.Label23.HyperLink = Nothing
        Me.Label23.Left = 4.529!
        Me.Label23.Name = "Label23"
        Me.Label23.Style = "font-size: 7.5pt; font-weight: bold; text-align: left"
        Me.Label23.Text = "Obra:"
        Me.Label23.Top = 0.5!
        Me.Label23.Width = 0.3839997!
        '
        'Line9
        '
        Me.Line9.Height = 0.002000093!
        Me.Line9.Left = 0.03999994!
        Me.Line9.LineWeight = 1.0!
        Me.Line9.Name = "Line9"
        Me.Line9.Top = 0.8279999!
        Me.Line9.Width = 10.835!
        Me.Line9.X1 = 0.03999994!
        Me.Line9.X2 = 10.875!
        Me.Line9.Y1 = 0.83!
        Me.Line9.Y2 = 0.8279999!
        '
        'Line8
        '
        Me.Line8.Height = 0.002000093!
        Me.Line8.Left = 0.03999994!
        Me.Line8.LineWeight = 1.0!
        Me.Line8.Name = "Line8"
        Me.Line8.Top = 0.648!
        Me.Line8.Width = 10.823!
        Me.Line8.X1 = 0.03999994!
        Me.Line8.X2 = 10.863!
        Me.Line8.Y1 = 0.6500001!
        Me.Line8.Y2 = 0.648!
        '
        'txtDtPedido
        '
        Me.txtDtPedido.DistinctField = ""
        Me.txtDtPedido.Height = 0.1354167!
        Me.txtDtPedido.Left = 1.531!
        Me.txtDtPedido.Name = "txtDtPedido"
        Me.txtDtPedido.Style = "color: Black; font-size: 7.5pt"
        Me.txtDtPedido.SummaryGroup = ""
        Me.txtDtPedido.Text = "dd/mm/aaaa hh:mm:ss"
        Me.txtDtPedido.Top = 0.5!
        Me.txtDtPedido.Width = 1.373!
        '
        'Line12
        '
        Me.Line12.Height = 0.1799999!
        Me.Line12.Left = 4.759999!
        Me.Line12.LineWeight = 1.0!
        Me.Line12.Name = "Line12"
        Me.Line12.Top = 0.648!
        Me.Line12.Width = 0.0!
        Me.Line12.X1 = 4.759999!
        Me.Line12.X2 = 4.759999!
        Me.Line12.Y1 = 0.648!
        Me.Line12.Y2 = 0.8279999!
        '
        'imgLogoEmp
        '
        Me.imgLogoEmp.Height = 0.421!
        Me.imgLogoEmp.HyperLink = Nothing
        Me.imgLogoEmp.ImageData = Nothing
        Me.imgLogoEmp.Left = 0.057!
        Me.imgLogoEmp.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.imgLogoEmp.LineWeight = 1.0!
        Me.imgLogoEmp.Name = "imgLogoEmp"
        Me.imgLogoEmp.PictureAlignment = GrapeCity.ActiveReports.SectionReportModel.PictureAlignment.BottomLeft
        Me.imgLogoEmp.SizeMode = GrapeCity.ActiveReports.SectionReportModel.SizeModes.Zoom
        Me.imgLogoEmp.Top = 0.002!
        Me.imgLogoEmp.Width = 1.021!
        '
        'lblProduto
        '
        Me.lblProduto.Height = 0.1354167!
        Me.lblProduto.HyperLink = Nothing
        Me.lblProduto.Left = 8.557!
        Me.lblProduto.Name = "lblProduto"
        Me.lblProduto.Style = "font-size: 6.5pt; font-weight: bold; text-align: left"
        Me.lblProduto.Text = "Produto"
        Me.lblProduto.Top = 0.6702917!
        Me.lblProduto.Width = 0.9469993!
        '
        'Line13
        '
        Me.Line13.Height = 0.1799998!
        Me.Line13.Left = 2.877!
        Me.Line13.LineWeight = 1.0!
        Me.Line13.Name = "Line13"
        Me.Line13.Top = 0.6480001!
        Me.Line13.Width = 0.0!
        Me.Line13.X1 = 2.877!
        Me.Line13.X2 = 2.877!
        Me.Line13.Y1 = 0.6480001!
        Me.Line13.Y2 = 0.8279999!
        '
        'Line24
        '
        Me.Line24.Height = 0.8259999!
        Me.Line24.Left = 10.863!
        Me.Line24.LineWeight = 1.0!
        Me.Line24.Name = "Line24"
        Me.Line24.Top = 0.001999974!
        Me.Line24.Width = 0.0!
        Me.Line24.X1 = 10.863!
        Me.Line24.X2 = 10.863!
        Me.Line24.Y1 = 0.001999974!
        Me.Line24.Y2 = 0.8279999!
        '
        'Line25
        '
        Me.Line25.Height = 0.8379999!
        Me.Line25.Left = 0.04!
        Me.Line25.LineWeight = 1.0!
        Me.Line25.Name = "Line25"
        Me.Line25.Top = 0!
        Me.Line25.Width = 0.0!
        Me.Line25.X1 = 0.04!
        Me.Line25.X2 = 0.04!
        Me.Line25.Y1 = 0!
        Me.Line25.Y2 = 0.8379999!
        '
        'Line21
        '
        Me.Line21.Height = 0.1799999!
        Me.Line21.Left = 7.027!
        Me.Line21.LineWeight = 1.0!
        Me.Line21.Name = "Line21"
        Me.Line21.Top = 0.648!
        Me.Line21.Width = 0.0!
        Me.Line21.X1 = 7.027!
        Me.Line21.X2 = 7.027!
        Me.Line21.Y1 = 0.648!
        Me.Line21.Y2 = 0.8279999!
        '
        'Line11
        '
        Me.Line11.Height = 0.1799998!
        Me.Line11.Left = 0.971!
        Me.Line11.LineWeight = 1.0!
        Me.Line11.Name = "Line11"
        Me.Line11.Top = 0.6480001!
        Me.Line11.Width = 0.0!
        Me.Line11.X1 = 0.971!
        Me.Line11.X2 = 0.971!
        Me.Line11.Y1 = 0.6480001!
        Me.Line11.Y2 = 0.8279999!
        '
        'Line2
        '
        Me.Line2.Height = 0.002000093!
        Me.Line2.Left = 0.042!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.0!
        Me.Line2.Width = 10.823!
        Me.Line2.X1 = 0.042!
        Me.Line2.X2 = 10.865!
        Me.Line2.Y1 = 0.002000093!
        Me.Line2.Y2 = 0.0!
        '
        'RodapePagina
        '
        Me.RodapePagina.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Line33, Me.Line35, Me.Line5, Me.lblSolicitante, Me.lblRodape, Me.lblDepCompra, Me.Line34, Me.Line6, Me.lblPagina, Me.Line4, Me.lblAutorizacao, Me.Line3, Me.txtNumeroPagina})
        Me.RodapePagina.Height = 0.8234167!
        Me.RodapePagina.Name = "RodapePagina"
        '
        'Line33
        '
        Me.Line33.Height = 0.002000093!
        Me.Line33.Left = 0.037!
        Me.Line33.LineWeight = 1.0!
        Me.Line33.Name = "Line33"
        Me.Line33.Top = 0.3449999!
        Me.Line33.Width = 10.823!
        Me.Line33.X1 = 0.037!
        Me.Line33.X2 = 10.86!
        Me.Line33.Y1 = 0.347!
        Me.Line33.Y2 = 0.3449999!
        '
        'Line35
        '
        Me.Line35.Height = 0.002000034!
        Me.Line35.Left = 0.045!
        Me.Line35.LineWeight = 1.0!
        Me.Line35.Name = "Line35"
        Me.Line35.Top = 0.006999966!
        Me.Line35.Width = 10.823!
        Me.Line35.X1 = 0.045!
        Me.Line35.X2 = 10.868!
        Me.Line35.Y1 = 0.009000001!
        Me.Line35.Y2 = 0.006999966!
        '
        'Line5
        '
        Me.Line5.Height = 0.563!
        Me.Line5.Left = 0.037!
        Me.Line5.LineWeight = 1.0!
        Me.Line5.Name = "Line5"
        Me.Line5.Top = 0.01!
        Me.Line5.Width = 0.0!
        Me.Line5.X1 = 0.037!
        Me.Line5.X2 = 0.037!
        Me.Line5.Y1 = 0.01!
        Me.Line5.Y2 = 0.573!
        '
        'lblSolicitante
        '
        Me.lblSolicitante.Height = 0.1885834!
        Me.lblSolicitante.HyperLink = Nothing
        Me.lblSolicitante.Left = 0.627041!
        Me.lblSolicitante.Name = "lblSolicitante"
        Me.lblSolicitante.Style = "font-size: 7.5pt; font-weight: bold; text-align: center"
        Me.lblSolicitante.Text = "Solicitante"
        Me.lblSolicitante.Top = 0.352!
        Me.lblSolicitante.Width = 2.469!
        '
        'lblRodape
        '
        Me.lblRodape.Height = 0.1569444!
        Me.lblRodape.HyperLink = Nothing
        Me.lblRodape.Left = 0.07700001!
        Me.lblRodape.Name = "lblRodape"
        Me.lblRodape.Style = "font-size: 8.5pt; white-space: nowrap"
        Me.lblRodape.Text = "UAU! Software de Automação e Gestão Empresarial"
        Me.lblRodape.Top = 0.626!
        Me.lblRodape.Width = 3.267361!
        '
        'lblDepCompra
        '
        Me.lblDepCompra.Height = 0.192!
        Me.lblDepCompra.HyperLink = Nothing
        Me.lblDepCompra.Left = 4.255041!
        Me.lblDepCompra.Name = "lblDepCompra"
        Me.lblDepCompra.Style = "font-size: 7.5pt; font-weight: bold; text-align: center"
        Me.lblDepCompra.Text = "Departamento de Compra"
        Me.lblDepCompra.Top = 0.352!
        Me.lblDepCompra.Width = 2.426!
        '
        'Line34
        '
        Me.Line34.Height = 0.002000093!
        Me.Line34.Left = 0.037!
        Me.Line34.LineWeight = 1.0!
        Me.Line34.Name = "Line34"
        Me.Line34.Top = 0.5709999!
        Me.Line34.Width = 10.823!
        Me.Line34.X1 = 0.037!
        Me.Line34.X2 = 10.86!
        Me.Line34.Y1 = 0.573!
        Me.Line34.Y2 = 0.5709999!
        '
        'Line6
        '
        Me.Line6.Height = 0.561!
        Me.Line6.Left = 10.86!
        Me.Line6.LineWeight = 1.0!
        Me.Line6.Name = "Line6"
        Me.Line6.Top = 0.01!
        Me.Line6.Width = 0.0!
        Me.Line6.X1 = 10.86!
        Me.Line6.X2 = 10.86!
        Me.Line6.Y1 = 0.01!
        Me.Line6.Y2 = 0.571!
        '
        'lblPagina
        '
        Me.lblPagina.Height = 0.1584167!
        Me.lblPagina.HyperLink = Nothing
        Me.lblPagina.Left = 10.003!
        Me.lblPagina.Name = "lblPagina"
        Me.lblPagina.Style = "font-size: 8.5pt; white-space: nowrap"
        Me.lblPagina.Text = "Página:"
        Me.lblPagina.Top = 0.645!
        Me.lblPagina.Width = 0.6253042!
        '
        'Line4
        '
        Me.Line4.Height = 0.585!
        Me.Line4.Left = 7.313043!
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 0.002000004!
        Me.Line4.Width = 0.0!
        Me.Line4.X1 = 7.313043!
        Me.Line4.X2 = 7.313043!
        Me.Line4.Y1 = 0.002000004!
        Me.Line4.Y2 = 0.587!
        '
        'lblAutorizacao
        '
        Me.lblAutorizacao.Height = 0.1890001!
        Me.lblAutorizacao.HyperLink = Nothing
        Me.lblAutorizacao.Left = 8.110044!
        Me.lblAutorizacao.Name = "lblAutorizacao"
        Me.lblAutorizacao.Style = "font-size: 7.5pt; font-weight: bold; text-align: center"
        Me.lblAutorizacao.Text = "Autorização"
        Me.lblAutorizacao.Top = 0.352!
        Me.lblAutorizacao.Width = 2.154!
        '
        'Line3
        '
        Me.Line3.Height = 0.585!
        Me.Line3.Left = 3.582041!
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 0.004000008!
        Me.Line3.Width = 0.0!
        Me.Line3.X1 = 3.582041!
        Me.Line3.X2 = 3.582041!
        Me.Line3.Y1 = 0.004000008!
        Me.Line3.Y2 = 0.589!
        '
        'txtNumeroPagina
        '
        Me.txtNumeroPagina.Height = 0.1180556!
        Me.txtNumeroPagina.Left = 10.628!
        Me.txtNumeroPagina.Name = "txtNumeroPagina"
        Me.txtNumeroPagina.Style = "font-size: 8.5pt; text-align: right"
        Me.txtNumeroPagina.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.txtNumeroPagina.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.PageCount
        Me.txtNumeroPagina.Text = "#"
        Me.txtNumeroPagina.Top = 0.665!
        Me.txtNumeroPagina.Width = 0.2417068!
        '
        'DetalheCabecalho
        '
        Me.DetalheCabecalho.DataField = "TotAno"
        Me.DetalheCabecalho.Height = 0.0!
        Me.DetalheCabecalho.Name = "DetalheCabecalho"
        Me.DetalheCabecalho.Visible = False
        '
        'DetalheRelatorio
        '
        Me.DetalheRelatorio.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lblEndEntrega, Me.Line32, Me.Line31, Me.txtObsGeral, Me.Line30, Me.Line28, Me.txtEndEntrega, Me.Line29, Me.lblObsGeral})
        Me.DetalheRelatorio.Height = 0.8958334!
        Me.DetalheRelatorio.Name = "DetalheRelatorio"
        '
        'lblEndEntrega
        '
        Me.lblEndEntrega.Height = 0.146!
        Me.lblEndEntrega.HyperLink = Nothing
        Me.lblEndEntrega.Left = 0.066!
        Me.lblEndEntrega.Name = "lblEndEntrega"
        Me.lblEndEntrega.Style = "font-size: 7.5pt; font-weight: bold; text-align: left"
        Me.lblEndEntrega.Text = "Endereço de Entrega"
        Me.lblEndEntrega.Top = 0.05!
        Me.lblEndEntrega.Width = 1.687!
        '
        'Line32
        '
        Me.Line32.AnchorBottom = True
        Me.Line32.Height = 0.811!
        Me.Line32.Left = 10.864!
        Me.Line32.LineWeight = 1.0!
        Me.Line32.Name = "Line32"
        Me.Line32.Top = 0.0!
        Me.Line32.Width = 0.0!
        Me.Line32.X1 = 10.864!
        Me.Line32.X2 = 10.864!
        Me.Line32.Y1 = 0.0!
        Me.Line32.Y2 = 0.811!
        '
        'Line31
        '
        Me.Line31.Height = 0.002000004!
        Me.Line31.Left = 0.045!
        Me.Line31.LineWeight = 1.0!
        Me.Line31.Name = "Line31"
        Me.Line31.Top = 0.433!
        Me.Line31.Width = 10.819!
        Me.Line31.X1 = 0.045!
        Me.Line31.X2 = 10.864!
        Me.Line31.Y1 = 0.435!
        Me.Line31.Y2 = 0.433!
        '
        'txtObsGeral
        '
        Me.txtObsGeral.Height = 0.15625!
        Me.txtObsGeral.Left = 0.06999999!
        Me.txtObsGeral.Name = "txtObsGeral"
        Me.txtObsGeral.Style = "font-size: 7.5pt; text-align: left"
        Me.txtObsGeral.Text = "txtObsGeral"
        Me.txtObsGeral.Top = 0.612!
        Me.txtObsGeral.Width = 10.644!
        '
        'Line30
        '
        Me.Line30.AnchorBottom = True
        Me.Line30.Height = 5.960464E-08!
        Me.Line30.Left = 0.04!
        Me.Line30.LineWeight = 1.0!
        Me.Line30.Name = "Line30"
        Me.Line30.Top = 0.811!
        Me.Line30.Width = 10.824!
        Me.Line30.X1 = 0.04!
        Me.Line30.X2 = 10.864!
        Me.Line30.Y1 = 0.811!
        Me.Line30.Y2 = 0.811!
        '
        'Line28
        '
        Me.Line28.Height = 0.001999982!
        Me.Line28.Left = 0.04!
        Me.Line28.LineWeight = 1.0!
        Me.Line28.Name = "Line28"
        Me.Line28.Top = 0.05000002!
        Me.Line28.Width = 10.823!
        Me.Line28.X1 = 0.04!
        Me.Line28.X2 = 10.863!
        Me.Line28.Y1 = 0.052!
        Me.Line28.Y2 = 0.05000002!
        '
        'txtEndEntrega
        '
        Me.txtEndEntrega.Height = 0.15625!
        Me.txtEndEntrega.Left = 0.06999999!
        Me.txtEndEntrega.Name = "txtEndEntrega"
        Me.txtEndEntrega.Style = "font-size: 7.5pt; text-align: left"
        Me.txtEndEntrega.Text = "txtEndEntrega"
        Me.txtEndEntrega.Top = 0.196!
        Me.txtEndEntrega.Width = 10.634!
        '
        'Line29
        '
        Me.Line29.AnchorBottom = True
        Me.Line29.Height = 0.811!
        Me.Line29.Left = 0.04!
        Me.Line29.LineWeight = 1.0!
        Me.Line29.Name = "Line29"
        Me.Line29.Top = 0.0!
        Me.Line29.Width = 0.0!
        Me.Line29.X1 = 0.04!
        Me.Line29.X2 = 0.04!
        Me.Line29.Y1 = 0.0!
        Me.Line29.Y2 = 0.811!
        '
        'lblObsGeral
        '
        Me.lblObsGeral.Height = 0.1670001!
        Me.lblObsGeral.HyperLink = Nothing
        Me.lblObsGeral.Left = 0.06999999!
        Me.lblObsGeral.Name = "lblObsGeral"
        Me.lblObsGeral.Style = "font-size: 7.5pt; font-weight: bold; text-align: left"
        Me.lblObsGeral.Text = "Observações Gerais"
        Me.lblObsGeral.Top = 0.4450001!
        Me.lblObsGeral.Width = 1.687!
        '
        'rptPedidosComVinculo
        '
        Me.MasterReport = False
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.9!
        Me.PageSettings.Margins.Left = 0.1!
        Me.PageSettings.Margins.Right = 0.0!
        Me.PageSettings.Margins.Top = 0.2!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.1!
        Me.PrintWidth = 10.92708!
        Me.ScriptLanguage = "VB.NET"
        Me.Sections.Add(Me.CabecalhoPagina)
        Me.Sections.Add(Me.DetalheCabecalho)
        Me.Sections.Add(Me.Detalhe)
        Me.Sections.Add(Me.DetalheRelatorio)
        Me.Sections.Add(Me.RodapePagina)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" &
            "l; font-size: 10pt; color: Black", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtPrOrcado, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDtEntrega, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtObservacao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEstoque, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDescricao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProduto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUnidade, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtServico, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtItemPl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtContrato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMesPl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInsumo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtQtde, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtQuantOriginal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblQuantOriginal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblServico, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblQtde, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEstoque, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNumPedido, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCabecalho, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelDescricao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDtRelatorio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblItemPl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDescEmpAtiva, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblContrato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSolicitante, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUsuario, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInsumo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtObra, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDtEntrega, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUsuarioRel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUnidade, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPrOrcado, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblObservacao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMesPl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDtPedido, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgLogoEmp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProduto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSolicitante, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRodape, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDepCompra, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPagina, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAutorizacao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNumeroPagina, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEndEntrega, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtObsGeral, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEndEntrega, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblObsGeral, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region
End Class
