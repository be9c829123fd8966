''' <summary>
''' Summary description for rptPedidosServico.
''' </summary>
Class rptPedidosServico
    Inherits GrapeCity.ActiveReports.SectionReport

    Public Property CodigoEmpresaUauWeb As String
    Public Property Usuario As String
    Public Property NomeEmpresaUauWeb As String

    Private WithEvents Line14 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line10 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents lblQtde As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtNumPedido As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line15 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents lblCabecalho As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents LabelDescricao As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtDtRelatorio As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line7 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents txtDescEmpAtiva As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line16 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents txtSolicitante As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label20 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label21 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblUsuario As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label22 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblServico As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblItem As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtObra As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents lblDtInicio As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtUsuarioRel As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents lblUnidade As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblPrOrcado As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblObservacao As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label23 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Line9 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line8 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents txtDtPedido As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line12 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents imgLogoEmp As GrapeCity.ActiveReports.SectionReportModel.Picture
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
    Private WithEvents txtDescricao As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtUnidade As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line50 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line40 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line43 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line44 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line42 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line45 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents txtInsumo As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtQtde As GrapeCity.ActiveReports.SectionReportModel.TextBox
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
    Private WithEvents Line32 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents txtObsGeral As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line30 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line28 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line29 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents lblObsGeral As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Line2 As GrapeCity.ActiveReports.SectionReportModel.Line

    Private bytOcultarPago As Byte = 0

    Private WithEvents CabecalhoPagina As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Detalhe As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents RodapePagina As GrapeCity.ActiveReports.SectionReportModel.PageFooter

    Public Sub New()

        InitializeComponent()

    End Sub

    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptPedidosServico))
        Me.Detalhe = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.txtPrOrcado = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line46 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtDtEntrega = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtObservacao = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtItem = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line38 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line36 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtDescricao = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtUnidade = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line50 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line40 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line43 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line44 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line42 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line45 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtInsumo = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtQtde = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line41 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.CabecalhoPagina = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.Line14 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line10 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.lblQtde = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtNumPedido = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line15 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.lblCabecalho = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.LabelDescricao = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtDtRelatorio = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line7 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtDescEmpAtiva = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line16 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtSolicitante = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label20 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label21 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblUsuario = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label22 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblServico = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblItem = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtObra = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblDtInicio = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtUsuarioRel = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblUnidade = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblPrOrcado = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblObservacao = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label23 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line9 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line8 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtDtPedido = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line12 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.imgLogoEmp = New GrapeCity.ActiveReports.SectionReportModel.Picture()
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
        Me.Line32 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtObsGeral = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line30 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line28 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line29 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.lblObsGeral = New GrapeCity.ActiveReports.SectionReportModel.Label()
        CType(Me.txtPrOrcado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDtEntrega, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtObservacao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDescricao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUnidade, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInsumo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtQtde, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblQtde, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNumPedido, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCabecalho, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelDescricao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDtRelatorio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDescEmpAtiva, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSolicitante, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUsuario, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblServico, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtObra, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDtInicio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUsuarioRel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUnidade, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrOrcado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblObservacao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDtPedido, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgLogoEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSolicitante, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRodape, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDepCompra, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPagina, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAutorizacao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNumeroPagina, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtObsGeral, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblObsGeral, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detalhe
        '
        Me.Detalhe.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtPrOrcado, Me.Line46, Me.txtDtEntrega, Me.txtObservacao, Me.txtItem, Me.Line38, Me.Line36, Me.txtDescricao, Me.txtUnidade, Me.Line50, Me.Line40, Me.Line43, Me.Line44, Me.Line42, Me.Line45, Me.txtInsumo, Me.txtQtde, Me.Line41})
        Me.Detalhe.Height = 0.1939443!
        Me.Detalhe.Name = "Detalhe"
        '
        'txtPrOrcado
        '
        Me.txtPrOrcado.DataField = "precoOrcadoItemPedido"
        Me.txtPrOrcado.Height = 0.165!
        Me.txtPrOrcado.Left = 4.413!
        Me.txtPrOrcado.Name = "txtPrOrcado"
        Me.txtPrOrcado.Style = "font-size: 6pt; text-align: right; vertical-align: bottom"
        Me.txtPrOrcado.Text = Nothing
        Me.txtPrOrcado.Top = 0.03!
        Me.txtPrOrcado.Width = 0.696!
        '
        'Line46
        '
        Me.Line46.Height = 0.1799999!
        Me.Line46.Left = 5.118998!
        Me.Line46.LineWeight = 1.0!
        Me.Line46.Name = "Line46"
        Me.Line46.Top = 0.0!
        Me.Line46.Width = 0.0!
        Me.Line46.X1 = 5.118998!
        Me.Line46.X2 = 5.118998!
        Me.Line46.Y1 = 0.0!
        Me.Line46.Y2 = 0.1799999!
        '
        'txtDtEntrega
        '
        Me.txtDtEntrega.DataField = "dataEntregaItemPedido"
        Me.txtDtEntrega.Height = 0.165!
        Me.txtDtEntrega.Left = 5.129!
        Me.txtDtEntrega.Name = "txtDtEntrega"
        Me.txtDtEntrega.OutputFormat = resources.GetString("txtDtEntrega.OutputFormat")
        Me.txtDtEntrega.Style = "font-size: 6pt; text-align: center; vertical-align: bottom"
        Me.txtDtEntrega.Text = Nothing
        Me.txtDtEntrega.Top = 0.03!
        Me.txtDtEntrega.Width = 0.727!
        '
        'txtObservacao
        '
        Me.txtObservacao.DataField = "observacaoItemPedido"
        Me.txtObservacao.Height = 0.165!
        Me.txtObservacao.Left = 5.905!
        Me.txtObservacao.Name = "txtObservacao"
        Me.txtObservacao.Style = "font-size: 6pt; vertical-align: bottom"
        Me.txtObservacao.Text = Nothing
        Me.txtObservacao.Top = 0.03!
        Me.txtObservacao.Width = 1.867001!
        '
        'txtItem
        '
        Me.txtItem.DataField = "numeroItemPedido"
        Me.txtItem.Height = 0.1666667!
        Me.txtItem.Left = 0.055!
        Me.txtItem.Name = "txtItem"
        Me.txtItem.Style = "font-size: 6pt; text-align: center; vertical-align: bottom"
        Me.txtItem.Text = Nothing
        Me.txtItem.Top = 0.04!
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
        Me.Line36.Height = 0.007999999!
        Me.Line36.Left = 0.045!
        Me.Line36.LineWeight = 1.0!
        Me.Line36.Name = "Line36"
        Me.Line36.Top = 0.0!
        Me.Line36.Width = 8.257!
        Me.Line36.X1 = 0.045!
        Me.Line36.X2 = 8.302!
        Me.Line36.Y1 = 0.0!
        Me.Line36.Y2 = 0.007999999!
        '
        'txtDescricao
        '
        Me.txtDescricao.DataField = "descricaoInsumoPedido"
        Me.txtDescricao.Height = 0.165!
        Me.txtDescricao.Left = 1.191!
        Me.txtDescricao.Name = "txtDescricao"
        Me.txtDescricao.Style = "font-size: 6pt; vertical-align: bottom"
        Me.txtDescricao.Text = Nothing
        Me.txtDescricao.Top = 0.03!
        Me.txtDescricao.Width = 1.604999!
        '
        'txtUnidade
        '
        Me.txtUnidade.DataField = "unidadeInsumoPedido"
        Me.txtUnidade.Height = 0.165!
        Me.txtUnidade.Left = 3.577!
        Me.txtUnidade.Name = "txtUnidade"
        Me.txtUnidade.Style = "font-size: 6pt; text-align: center; vertical-align: bottom"
        Me.txtUnidade.Text = Nothing
        Me.txtUnidade.Top = 0.03!
        Me.txtUnidade.Width = 0.4010001!
        '
        'Line50
        '
        Me.Line50.Height = 0.1799999!
        Me.Line50.Left = 8.302006!
        Me.Line50.LineWeight = 1.0!
        Me.Line50.Name = "Line50"
        Me.Line50.Top = 0.006999995!
        Me.Line50.Width = 0.0!
        Me.Line50.X1 = 8.302006!
        Me.Line50.X2 = 8.302006!
        Me.Line50.Y1 = 0.006999995!
        Me.Line50.Y2 = 0.1869999!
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
        'Line43
        '
        Me.Line43.Height = 0.1799999!
        Me.Line43.Left = 3.517!
        Me.Line43.LineWeight = 1.0!
        Me.Line43.Name = "Line43"
        Me.Line43.Top = 0.002!
        Me.Line43.Width = 0.0!
        Me.Line43.X1 = 3.517!
        Me.Line43.X2 = 3.517!
        Me.Line43.Y1 = 0.002!
        Me.Line43.Y2 = 0.1819999!
        '
        'Line44
        '
        Me.Line44.Height = 0.1799999!
        Me.Line44.Left = 5.866!
        Me.Line44.LineWeight = 1.0!
        Me.Line44.Name = "Line44"
        Me.Line44.Top = 0.007!
        Me.Line44.Width = 0.0!
        Me.Line44.X1 = 5.866!
        Me.Line44.X2 = 5.866!
        Me.Line44.Y1 = 0.007!
        Me.Line44.Y2 = 0.1869999!
        '
        'Line42
        '
        Me.Line42.Height = 0.1799999!
        Me.Line42.Left = 3.996!
        Me.Line42.LineWeight = 1.0!
        Me.Line42.Name = "Line42"
        Me.Line42.Top = 0.007!
        Me.Line42.Width = 0.0!
        Me.Line42.X1 = 3.996!
        Me.Line42.X2 = 3.996!
        Me.Line42.Y1 = 0.007!
        Me.Line42.Y2 = 0.1869999!
        '
        'Line45
        '
        Me.Line45.Height = 0.1799999!
        Me.Line45.Left = 4.391999!
        Me.Line45.LineWeight = 1.0!
        Me.Line45.Name = "Line45"
        Me.Line45.Top = 3.725289E-09!
        Me.Line45.Width = 0.0!
        Me.Line45.X1 = 4.391999!
        Me.Line45.X2 = 4.391999!
        Me.Line45.Y1 = 3.725289E-09!
        Me.Line45.Y2 = 0.1799999!
        '
        'txtInsumo
        '
        Me.txtInsumo.DataField = "codigoInsumoPedido"
        Me.txtInsumo.Height = 0.165!
        Me.txtInsumo.Left = 0.355!
        Me.txtInsumo.Name = "txtInsumo"
        Me.txtInsumo.Style = "font-size: 6pt; vertical-align: bottom"
        Me.txtInsumo.Text = Nothing
        Me.txtInsumo.Top = 0.03!
        Me.txtInsumo.Width = 0.822!
        '
        'txtQtde
        '
        Me.txtQtde.DataField = "quantidadeItemPedido"
        Me.txtQtde.Height = 0.165!
        Me.txtQtde.Left = 4.021!
        Me.txtQtde.Name = "txtQtde"
        Me.txtQtde.Style = "font-size: 6pt; text-align: right; vertical-align: bottom"
        Me.txtQtde.Text = Nothing
        Me.txtQtde.Top = 0.03!
        Me.txtQtde.Width = 0.3309999!
        '
        'Line41
        '
        Me.Line41.Height = 0.1799999!
        Me.Line41.Left = 1.19!
        Me.Line41.LineWeight = 1.0!
        Me.Line41.Name = "Line41"
        Me.Line41.Top = 0.007!
        Me.Line41.Width = 0.0!
        Me.Line41.X1 = 1.19!
        Me.Line41.X2 = 1.19!
        Me.Line41.Y1 = 0.007!
        Me.Line41.Y2 = 0.1869999!
        '
        'CabecalhoPagina
        '
        Me.CabecalhoPagina.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Line14, Me.Line10, Me.lblQtde, Me.txtNumPedido, Me.Line15, Me.lblCabecalho, Me.LabelDescricao, Me.txtDtRelatorio, Me.Line7, Me.txtDescEmpAtiva, Me.Line16, Me.txtSolicitante, Me.Label20, Me.Label21, Me.lblUsuario, Me.Label22, Me.lblServico, Me.lblItem, Me.txtObra, Me.lblDtInicio, Me.txtUsuarioRel, Me.lblUnidade, Me.lblPrOrcado, Me.lblObservacao, Me.Label23, Me.Line9, Me.Line8, Me.txtDtPedido, Me.Line12, Me.imgLogoEmp, Me.Line13, Me.Line24, Me.Line25, Me.Line21, Me.Line11, Me.Line2})
        Me.CabecalhoPagina.Height = 0.8970277!
        Me.CabecalhoPagina.Name = "CabecalhoPagina"
        '
        'Line14
        '
        Me.Line14.Height = 0.1799998!
        Me.Line14.Left = 5.866007!
        Me.Line14.LineWeight = 1.0!
        Me.Line14.Name = "Line14"
        Me.Line14.Top = 0.6477084!
        Me.Line14.Width = 0.0!
        Me.Line14.X1 = 5.866007!
        Me.Line14.X2 = 5.866007!
        Me.Line14.Y1 = 0.6477084!
        Me.Line14.Y2 = 0.8277082!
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
        Me.lblQtde.Left = 3.903999!
        Me.lblQtde.Name = "lblQtde"
        Me.lblQtde.Style = "font-size: 6.5pt; font-weight: bold; text-align: center"
        Me.lblQtde.Text = "Qtde."
        Me.lblQtde.Top = 0.6697083!
        Me.lblQtde.Width = 0.4685!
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
        'Line15
        '
        Me.Line15.Height = 0.1799998!
        Me.Line15.Left = 4.392006!
        Me.Line15.LineWeight = 1.0!
        Me.Line15.Name = "Line15"
        Me.Line15.Top = 0.6477084!
        Me.Line15.Width = 0.0!
        Me.Line15.X1 = 4.392006!
        Me.Line15.X2 = 4.392006!
        Me.Line15.Y1 = 0.6477084!
        Me.Line15.Y2 = 0.8277082!
        '
        'lblCabecalho
        '
        Me.lblCabecalho.Height = 0.2282778!
        Me.lblCabecalho.HyperLink = Nothing
        Me.lblCabecalho.Left = 2.245!
        Me.lblCabecalho.Name = "lblCabecalho"
        Me.lblCabecalho.Style = "font-size: 16pt; text-align: center"
        Me.lblCabecalho.Text = "Relatório de Pedidos"
        Me.lblCabecalho.Top = 0.195!
        Me.lblCabecalho.Width = 3.651042!
        '
        'LabelDescricao
        '
        Me.LabelDescricao.Height = 0.1354167!
        Me.LabelDescricao.HyperLink = Nothing
        Me.LabelDescricao.Left = 1.191!
        Me.LabelDescricao.Name = "LabelDescricao"
        Me.LabelDescricao.Style = "font-size: 6.5pt; font-weight: bold; text-align: left"
        Me.LabelDescricao.Text = "Descrição"
        Me.LabelDescricao.Top = 0.67!
        Me.LabelDescricao.Width = 1.615999!
        '
        'txtDtRelatorio
        '
        Me.txtDtRelatorio.Height = 0.1458333!
        Me.txtDtRelatorio.Left = 6.02!
        Me.txtDtRelatorio.Name = "txtDtRelatorio"
        Me.txtDtRelatorio.RightToLeft = True
        Me.txtDtRelatorio.Style = "background-color: rgb(255,255,255); font-size: 8.5pt; text-align: left"
        Me.txtDtRelatorio.Text = "Terça-feira, 21 de fevereiro de 2017"
        Me.txtDtRelatorio.Top = 0.047!
        Me.txtDtRelatorio.Width = 2.262001!
        '
        'Line7
        '
        Me.Line7.Height = 1.192093E-07!
        Me.Line7.Left = 0.04600024!
        Me.Line7.LineWeight = 1.0!
        Me.Line7.Name = "Line7"
        Me.Line7.Top = 0.502!
        Me.Line7.Width = 8.266!
        Me.Line7.X1 = 0.04600024!
        Me.Line7.X2 = 8.312!
        Me.Line7.Y1 = 0.5020001!
        Me.Line7.Y2 = 0.502!
        '
        'txtDescEmpAtiva
        '
        Me.txtDescEmpAtiva.Height = 0.1458333!
        Me.txtDescEmpAtiva.Left = 1.096!
        Me.txtDescEmpAtiva.Name = "txtDescEmpAtiva"
        Me.txtDescEmpAtiva.RightToLeft = True
        Me.txtDescEmpAtiva.Style = "font-size: 8.5pt; text-align: right"
        Me.txtDescEmpAtiva.Text = "DORMEVAN EMPREENDIMENTOS LTDA"
        Me.txtDescEmpAtiva.Top = 0.0!
        Me.txtDescEmpAtiva.Width = 2.162!
        '
        'Line16
        '
        Me.Line16.Height = 0.1799999!
        Me.Line16.Left = 3.517!
        Me.Line16.LineWeight = 1.0!
        Me.Line16.Name = "Line16"
        Me.Line16.Top = 0.648!
        Me.Line16.Width = 0.0!
        Me.Line16.X1 = 3.517!
        Me.Line16.X2 = 3.517!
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
        Me.lblUsuario.Left = 6.463!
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
        'lblServico
        '
        Me.lblServico.Height = 0.1354167!
        Me.lblServico.HyperLink = Nothing
        Me.lblServico.Left = 0.3560003!
        Me.lblServico.Name = "lblServico"
        Me.lblServico.Style = "font-size: 6.5pt; font-weight: bold; text-align: center"
        Me.lblServico.Text = "Serviço"
        Me.lblServico.Top = 0.6702917!
        Me.lblServico.Width = 0.8209997!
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
        Me.txtObra.Width = 3.200001!
        '
        'lblDtInicio
        '
        Me.lblDtInicio.Height = 0.1354167!
        Me.lblDtInicio.HyperLink = Nothing
        Me.lblDtInicio.Left = 5.149007!
        Me.lblDtInicio.Name = "lblDtInicio"
        Me.lblDtInicio.Style = "font-size: 6.5pt; font-weight: bold; text-align: center"
        Me.lblDtInicio.Text = "Dt. Início"
        Me.lblDtInicio.Top = 0.67!
        Me.lblDtInicio.Width = 0.697!
        '
        'txtUsuarioRel
        '
        Me.txtUsuarioRel.Height = 0.1458333!
        Me.txtUsuarioRel.Left = 7.232!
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
        Me.lblUnidade.Left = 3.577!
        Me.lblUnidade.Name = "lblUnidade"
        Me.lblUnidade.Style = "font-size: 6.5pt; font-weight: bold; text-align: center"
        Me.lblUnidade.Text = "Unid."
        Me.lblUnidade.Top = 0.67!
        Me.lblUnidade.Width = 0.40062!
        '
        'lblPrOrcado
        '
        Me.lblPrOrcado.Height = 0.1354167!
        Me.lblPrOrcado.HyperLink = Nothing
        Me.lblPrOrcado.Left = 4.392006!
        Me.lblPrOrcado.Name = "lblPrOrcado"
        Me.lblPrOrcado.Style = "font-size: 6.5pt; font-weight: bold; text-align: center"
        Me.lblPrOrcado.Text = "Preço Orçado"
        Me.lblPrOrcado.Top = 0.67!
        Me.lblPrOrcado.Width = 0.727!
        '
        'lblObservacao
        '
        Me.lblObservacao.Height = 0.1354167!
        Me.lblObservacao.HyperLink = Nothing
        Me.lblObservacao.Left = 5.905!
        Me.lblObservacao.Name = "lblObservacao"
        Me.lblObservacao.Style = "font-size: 6.5pt; font-weight: bold; text-align: left"
        Me.lblObservacao.Text = "Observação"
        Me.lblObservacao.Top = 0.67!
        Me.lblObservacao.Width = 1.896001!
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
        Me.Line9.Height = 0.001999855!
        Me.Line9.Left = 0.03999994!
        Me.Line9.LineWeight = 1.0!
        Me.Line9.Name = "Line9"
        Me.Line9.Top = 0.8280001!
        Me.Line9.Width = 8.262!
        Me.Line9.X1 = 0.03999994!
        Me.Line9.X2 = 8.302!
        Me.Line9.Y1 = 0.83!
        Me.Line9.Y2 = 0.8280001!
        '
        'Line8
        '
        Me.Line8.Height = 0.002000093!
        Me.Line8.Left = 0.03999994!
        Me.Line8.LineWeight = 1.0!
        Me.Line8.Name = "Line8"
        Me.Line8.Top = 0.648!
        Me.Line8.Width = 8.272!
        Me.Line8.X1 = 0.03999994!
        Me.Line8.X2 = 8.312!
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
        Me.Line12.Left = 5.119004!
        Me.Line12.LineWeight = 1.0!
        Me.Line12.Name = "Line12"
        Me.Line12.Top = 0.6477083!
        Me.Line12.Width = 0.0!
        Me.Line12.X1 = 5.119004!
        Me.Line12.X2 = 5.119004!
        Me.Line12.Y1 = 0.6477083!
        Me.Line12.Y2 = 0.8277082!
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
        Me.imgLogoEmp.PictureAlignment = GrapeCity.ActiveReports.SectionReportModel.PictureAlignment.TopLeft
        Me.imgLogoEmp.SizeMode = GrapeCity.ActiveReports.SectionReportModel.SizeModes.Zoom
        Me.imgLogoEmp.Top = 0.002!
        Me.imgLogoEmp.Width = 1.021!
        '
        'Line13
        '
        Me.Line13.Height = 0.1799998!
        Me.Line13.Left = 3.996!
        Me.Line13.LineWeight = 1.0!
        Me.Line13.Name = "Line13"
        Me.Line13.Top = 0.648!
        Me.Line13.Width = 0.0!
        Me.Line13.X1 = 3.996!
        Me.Line13.X2 = 3.996!
        Me.Line13.Y1 = 0.648!
        Me.Line13.Y2 = 0.8279998!
        '
        'Line24
        '
        Me.Line24.Height = 0.8259999!
        Me.Line24.Left = 8.302!
        Me.Line24.LineWeight = 1.0!
        Me.Line24.Name = "Line24"
        Me.Line24.Top = 0.0!
        Me.Line24.Width = 0.0!
        Me.Line24.X1 = 8.302!
        Me.Line24.X2 = 8.302!
        Me.Line24.Y1 = 0.0!
        Me.Line24.Y2 = 0.8259999!
        '
        'Line25
        '
        Me.Line25.Height = 0.8379999!
        Me.Line25.Left = 0.04!
        Me.Line25.LineWeight = 1.0!
        Me.Line25.Name = "Line25"
        Me.Line25.Top = 0.0!
        Me.Line25.Width = 0.0!
        Me.Line25.X1 = 0.04!
        Me.Line25.X2 = 0.04!
        Me.Line25.Y1 = 0.0!
        Me.Line25.Y2 = 0.8379999!
        '
        'Line21
        '
        Me.Line21.Height = 0.1799999!
        Me.Line21.Left = 8.301006!
        Me.Line21.LineWeight = 1.0!
        Me.Line21.Name = "Line21"
        Me.Line21.Top = 0.6477083!
        Me.Line21.Width = 0.0!
        Me.Line21.X1 = 8.301006!
        Me.Line21.X2 = 8.301006!
        Me.Line21.Y1 = 0.6477083!
        Me.Line21.Y2 = 0.8277082!
        '
        'Line11
        '
        Me.Line11.Height = 0.1799998!
        Me.Line11.Left = 1.191!
        Me.Line11.LineWeight = 1.0!
        Me.Line11.Name = "Line11"
        Me.Line11.Top = 0.648!
        Me.Line11.Width = 0.0!
        Me.Line11.X1 = 1.191!
        Me.Line11.X2 = 1.191!
        Me.Line11.Y1 = 0.648!
        Me.Line11.Y2 = 0.8279998!
        '
        'Line2
        '
        Me.Line2.Height = 0.002000093!
        Me.Line2.Left = 0.042!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.0!
        Me.Line2.Width = 8.27!
        Me.Line2.X1 = 0.042!
        Me.Line2.X2 = 8.312!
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
        Me.Line33.Height = 0.004999995!
        Me.Line33.Left = 0.037!
        Me.Line33.LineWeight = 1.0!
        Me.Line33.Name = "Line33"
        Me.Line33.Top = 0.347!
        Me.Line33.Width = 8.264001!
        Me.Line33.X1 = 0.037!
        Me.Line33.X2 = 8.301001!
        Me.Line33.Y1 = 0.347!
        Me.Line33.Y2 = 0.352!
        '
        'Line35
        '
        Me.Line35.Height = 0.0009999992!
        Me.Line35.Left = 0.045!
        Me.Line35.LineWeight = 1.0!
        Me.Line35.Name = "Line35"
        Me.Line35.Top = 0.009000001!
        Me.Line35.Width = 8.257!
        Me.Line35.X1 = 0.045!
        Me.Line35.X2 = 8.302!
        Me.Line35.Y1 = 0.009000001!
        Me.Line35.Y2 = 0.01!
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
        Me.lblSolicitante.Left = 0.19!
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
        Me.lblDepCompra.Left = 2.904!
        Me.lblDepCompra.Name = "lblDepCompra"
        Me.lblDepCompra.Style = "font-size: 7.5pt; font-weight: bold; text-align: center"
        Me.lblDepCompra.Text = "Departamento de Compra"
        Me.lblDepCompra.Top = 0.359!
        Me.lblDepCompra.Width = 2.426!
        '
        'Line34
        '
        Me.Line34.Height = 0.0!
        Me.Line34.Left = 0.037!
        Me.Line34.LineWeight = 1.0!
        Me.Line34.Name = "Line34"
        Me.Line34.Top = 0.573!
        Me.Line34.Width = 8.264001!
        Me.Line34.X1 = 0.037!
        Me.Line34.X2 = 8.301001!
        Me.Line34.Y1 = 0.573!
        Me.Line34.Y2 = 0.573!
        '
        'Line6
        '
        Me.Line6.Height = 0.561!
        Me.Line6.Left = 8.301001!
        Me.Line6.LineWeight = 1.0!
        Me.Line6.Name = "Line6"
        Me.Line6.Top = 0.0!
        Me.Line6.Width = 0.0!
        Me.Line6.X1 = 8.301001!
        Me.Line6.X2 = 8.301001!
        Me.Line6.Y1 = 0.0!
        Me.Line6.Y2 = 0.561!
        '
        'lblPagina
        '
        Me.lblPagina.Height = 0.1584167!
        Me.lblPagina.HyperLink = Nothing
        Me.lblPagina.Left = 7.434!
        Me.lblPagina.Name = "lblPagina"
        Me.lblPagina.Style = "font-size: 8.5pt; white-space: nowrap"
        Me.lblPagina.Text = "Página:"
        Me.lblPagina.Top = 0.645!
        Me.lblPagina.Width = 0.6253042!
        '
        'Line4
        '
        Me.Line4.Height = 0.585!
        Me.Line4.Left = 5.521!
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 0.01!
        Me.Line4.Width = 0.0!
        Me.Line4.X1 = 5.521!
        Me.Line4.X2 = 5.521!
        Me.Line4.Y1 = 0.01!
        Me.Line4.Y2 = 0.595!
        '
        'lblAutorizacao
        '
        Me.lblAutorizacao.Height = 0.1890001!
        Me.lblAutorizacao.HyperLink = Nothing
        Me.lblAutorizacao.Left = 5.714!
        Me.lblAutorizacao.Name = "lblAutorizacao"
        Me.lblAutorizacao.Style = "font-size: 7.5pt; font-weight: bold; text-align: center"
        Me.lblAutorizacao.Text = "Autorização"
        Me.lblAutorizacao.Top = 0.372!
        Me.lblAutorizacao.Width = 2.154!
        '
        'Line3
        '
        Me.Line3.Height = 0.585!
        Me.Line3.Left = 2.827!
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 0.01!
        Me.Line3.Width = 0.0!
        Me.Line3.X1 = 2.827!
        Me.Line3.X2 = 2.827!
        Me.Line3.Y1 = 0.01!
        Me.Line3.Y2 = 0.595!
        '
        'txtNumeroPagina
        '
        Me.txtNumeroPagina.Height = 0.1180556!
        Me.txtNumeroPagina.Left = 8.058999!
        Me.txtNumeroPagina.Name = "txtNumeroPagina"
        Me.txtNumeroPagina.Style = "font-size: 8.5pt; text-align: right"
        Me.txtNumeroPagina.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.txtNumeroPagina.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.PageCount
        Me.txtNumeroPagina.Text = "#"
        Me.txtNumeroPagina.Top = 0.6650001!
        Me.txtNumeroPagina.Width = 0.2417068!
        '
        'DetalheCabecalho
        '
        Me.DetalheCabecalho.DataField = "TotAno"
        Me.DetalheCabecalho.Height = 0.03125!
        Me.DetalheCabecalho.Name = "DetalheCabecalho"
        Me.DetalheCabecalho.Visible = False
        '
        'DetalheRelatorio
        '
        Me.DetalheRelatorio.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Line32, Me.txtObsGeral, Me.Line30, Me.Line28, Me.Line29, Me.lblObsGeral})
        Me.DetalheRelatorio.Height = 0.5520834!
        Me.DetalheRelatorio.Name = "DetalheRelatorio"
        '
        'Line32
        '
        Me.Line32.AnchorBottom = True
        Me.Line32.Height = 0.489!
        Me.Line32.Left = 8.301001!
        Me.Line32.LineWeight = 1.0!
        Me.Line32.Name = "Line32"
        Me.Line32.Top = 0.002!
        Me.Line32.Width = 0.0!
        Me.Line32.X1 = 8.301001!
        Me.Line32.X2 = 8.301001!
        Me.Line32.Y1 = 0.002!
        Me.Line32.Y2 = 0.491!
        '
        'txtObsGeral
        '
        Me.txtObsGeral.Height = 0.15625!
        Me.txtObsGeral.Left = 0.06999999!
        Me.txtObsGeral.Name = "txtObsGeral"
        Me.txtObsGeral.Style = "font-size: 7.5pt; text-align: left"
        Me.txtObsGeral.Text = "txtObsGeral"
        Me.txtObsGeral.Top = 0.3020002!
        Me.txtObsGeral.Width = 8.057001!
        '
        'Line30
        '
        Me.Line30.AnchorBottom = True
        Me.Line30.Height = 0.0!
        Me.Line30.Left = 0.04000001!
        Me.Line30.LineWeight = 1.0!
        Me.Line30.Name = "Line30"
        Me.Line30.Top = 0.4910002!
        Me.Line30.Width = 8.261001!
        Me.Line30.X1 = 0.04000001!
        Me.Line30.X2 = 8.301001!
        Me.Line30.Y1 = 0.4910002!
        Me.Line30.Y2 = 0.4910002!
        '
        'Line28
        '
        Me.Line28.Height = 0.002!
        Me.Line28.Left = 0.037!
        Me.Line28.LineWeight = 1.0!
        Me.Line28.Name = "Line28"
        Me.Line28.Top = 0.0!
        Me.Line28.Width = 8.261001!
        Me.Line28.X1 = 0.037!
        Me.Line28.X2 = 8.298!
        Me.Line28.Y1 = 0.002!
        Me.Line28.Y2 = 0.0!
        '
        'Line29
        '
        Me.Line29.AnchorBottom = True
        Me.Line29.Height = 0.489!
        Me.Line29.Left = 0.04!
        Me.Line29.LineWeight = 1.0!
        Me.Line29.Name = "Line29"
        Me.Line29.Top = 0.002!
        Me.Line29.Width = 3.72529E-09!
        Me.Line29.X1 = 0.04!
        Me.Line29.X2 = 0.04!
        Me.Line29.Y1 = 0.002!
        Me.Line29.Y2 = 0.491!
        '
        'lblObsGeral
        '
        Me.lblObsGeral.Height = 0.177!
        Me.lblObsGeral.HyperLink = Nothing
        Me.lblObsGeral.Left = 0.07!
        Me.lblObsGeral.Name = "lblObsGeral"
        Me.lblObsGeral.Style = "font-size: 7.5pt; font-weight: bold; text-align: left"
        Me.lblObsGeral.Text = "Observações Gerais"
        Me.lblObsGeral.Top = 0.125!
        Me.lblObsGeral.Width = 1.687!
        '
        'rptPedidosServico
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
        Me.PrintWidth = 8.55208!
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
        CType(Me.txtDescricao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUnidade, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInsumo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtQtde, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblQtde, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNumPedido, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCabecalho, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelDescricao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDtRelatorio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDescEmpAtiva, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSolicitante, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUsuario, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblServico, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtObra, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDtInicio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUsuarioRel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUnidade, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPrOrcado, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblObservacao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDtPedido, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgLogoEmp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSolicitante, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRodape, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDepCompra, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPagina, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAutorizacao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNumeroPagina, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtObsGeral, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblObsGeral, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#Region " Report Initialization "
    Private Sub rptPedidosServico_DataInitialize(sender As Object, e As EventArgs) Handles Me.DataInitialize

    End Sub

    Public Sub New(ByVal intNumPedido As Integer, ByVal dtDataPedido As Date, ByVal strObra As String, ByVal strEndEntrega As String, ByVal strObsGerais As String)

        '
        ' Required for Windows Form Designer support
        '
        InitializeComponent()

        txtNumPedido.Text = CStr(intNumPedido)
        txtDtPedido.Text = Convert.ToDateTime(dtDataPedido).ToString("dd/MM/yyyy HH:mm:ss")
        txtObra.Text = strObra
        txtObsGeral.Text = strObsGerais

    End Sub
#End Region

#Region " Report Postprocessing "
    Private Sub rptPedidosServico_FetchData(sender As Object, eArgs As GrapeCity.ActiveReports.SectionReport.FetchEventArgs) Handles Me.FetchData

    End Sub

#End Region

    Private Sub rptPedidosServico_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

        Dim caminhoDeArquivo As String = System.Configuration.ConfigurationManager.AppSettings("CaminhoPastaLogotipos") + _CodigoEmpresaUauWeb + "\logo.jpg"
        Try
            Dim logoEmpresa As String = Utilitarios.GetLogoEmpresa(caminhoDeArquivo)
            If Not String.IsNullOrEmpty(logoEmpresa) Then
                Dim streamLogoEmpresa As System.IO.MemoryStream = Utilitarios.ImageToStream(logoEmpresa)
                imgLogoEmp.Image = System.Drawing.Image.FromStream(streamLogoEmpresa)
            End If
        Catch ex As Exception

        End Try

        txtSolicitante.Text = _Usuario.ToUpper 'Pessoa solicitante do pedido
        txtUsuarioRel.Text = _Usuario.ToUpper
        txtDescEmpAtiva.Text = _NomeEmpresaUauWeb.ToUpper
        txtDtRelatorio.Text = Format(Now.Date, "Long Date").Substring(0, 1).ToUpper + Format(Now.Date, "Long Date").Substring(1) 'Texto por extenso

    End Sub

    Private Sub Detalhe_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detalhe.BeforePrint

        Line38.Y2 = Detalhe.Height
        Line40.Y2 = Detalhe.Height
        Line41.Y2 = Detalhe.Height
        Line43.Y2 = Detalhe.Height
        Line42.Y2 = Detalhe.Height
        Line45.Y2 = Detalhe.Height
        Line46.Y2 = Detalhe.Height
        Line44.Y2 = Detalhe.Height
        Line50.Y2 = Detalhe.Height

    End Sub

End Class
