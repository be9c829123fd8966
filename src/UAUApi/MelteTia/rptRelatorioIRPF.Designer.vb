Imports UAUApi
Namespace Global.MelteTia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class rptRelatorioIRPF
    Inherits GrapeCity.ActiveReports.SectionReport

    'Descartar substituições de formulário para limpar a lista de componentes.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents CabecalhoPagina As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Detail As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents RodapePagina As GrapeCity.ActiveReports.SectionReportModel.PageFooter

    'NOTA: o procedimento a seguir é exigido pelo Active Reports Designer.
    'Pode-se modificá-lo usando o Designer de Relatório Active Reports Designer.
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptRelatorioIRPF))
        Me.CabecalhoPagina = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.lblExercicioDe = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblAnoBase = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblTitulo = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtUsuarioRel = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblUsuario = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.imgLogoEmp = New GrapeCity.ActiveReports.SectionReportModel.Picture()
        Me.Detail = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.txtIdentificador = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtEnderecoUnidade = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.RodapePagina = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.linhaRodape = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.lblPagina = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtNumeroPagina = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblRodape = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GrPVenda = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.lblDataVenda = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblInscEstadual = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label17 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblInscMunicipal = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label19 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label15 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblNomeEmpresa = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblPagoEm = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblEnderecoEmp = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblCNPJCPF = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblValorPagoSemCustasAte = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblDadosEmpresa = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label18 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label20 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblSaldoDevedor = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line3 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.lblDadosVenda = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblSaldoDevedorSemCustas = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblValorPagoAte = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblPagoSemCustasEm = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblValorVenda = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label16 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line2 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtNomeEmpresa = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCNPJEmpresa = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtEnderecoEmpresa = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtInscMunicipal = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtInscEstadual = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtDtVenda = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtValorVenda = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtSaldoDevedor = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtValorPagoAte = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtPagoEm = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtSaldoDevSemCustas = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtValorPagosSemCustasAte = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtPagoSemCustasEm = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GFtrEmpresa = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.GrpTitular = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.rptTitularesRelIRPFSub = New GrapeCity.ActiveReports.SectionReportModel.SubReport()
        Me.rptParcelaRecebidaIRPFSub = New GrapeCity.ActiveReports.SectionReportModel.SubReport()
        Me.GFtrTitular = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.GrpUnidades = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.lblDadosUnidade = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblObra = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblIdentificador = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblEnderecoUnidade = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtObra = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GFtrUnidades = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.txtDescEmpAtiva = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        CType(Me.lblExercicioDe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAnoBase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTitulo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUsuarioRel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUsuario, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgLogoEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtIdentificador, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEnderecoUnidade, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPagina, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNumeroPagina, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRodape, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDataVenda, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInscEstadual, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInscMunicipal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblNomeEmpresa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPagoEm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEnderecoEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCNPJCPF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblValorPagoSemCustasAte, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDadosEmpresa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSaldoDevedor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDadosVenda, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSaldoDevedorSemCustas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblValorPagoAte, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPagoSemCustasEm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblValorVenda, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNomeEmpresa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCNPJEmpresa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEnderecoEmpresa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInscMunicipal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInscEstadual, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDtVenda, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtValorVenda, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSaldoDevedor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtValorPagoAte, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPagoEm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSaldoDevSemCustas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtValorPagosSemCustasAte, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPagoSemCustasEm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDadosUnidade, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblObra, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblIdentificador, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEnderecoUnidade, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtObra, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDescEmpAtiva, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CabecalhoPagina.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lblExercicioDe, Me.lblAnoBase, Me.lblTitulo, Me.txtUsuarioRel, Me.lblUsuario, Me.Line1, Me.imgLogoEmp, Me.txtDescEmpAtiva})
        Me.CabecalhoPagina.Height = 1.03125!
        Me.CabecalhoPagina.Name = "CabecalhoPagina"
        '
        'lblExercicioDe
        '
        Me.lblExercicioDe.DataField = ""
        Me.lblExercicioDe.Height = 0.137!
        Me.lblExercicioDe.HyperLink = Nothing
        Me.lblExercicioDe.Left = 0.062!
        Me.lblExercicioDe.Name = "lblExercicioDe"
        Me.lblExercicioDe.Style = "color: Black; font-size: 9pt; ddo-char-set: 1"
        Me.lblExercicioDe.Text = "Exercício de"
        Me.lblExercicioDe.Top = 0.6990001!
        Me.lblExercicioDe.Width = 1.594!
        '
        'lblAnoBase
        '
        Me.lblAnoBase.DataField = ""
        Me.lblAnoBase.Height = 0.137!
        Me.lblAnoBase.HyperLink = Nothing
        Me.lblAnoBase.Left = 2.02!
        Me.lblAnoBase.Name = "lblAnoBase"
        Me.lblAnoBase.Style = "color: Black; font-size: 9pt; ddo-char-set: 1"
        Me.lblAnoBase.Text = "Ano Base"
        Me.lblAnoBase.Top = 0.6990001!
        Me.lblAnoBase.Width = 1.792!
        '
        'lblTitulo
        '
        Me.lblTitulo.DataField = ""
        Me.lblTitulo.Height = 0.1652778!
        Me.lblTitulo.HyperLink = Nothing
        Me.lblTitulo.Left = 2.474!
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-a" &
    "lign: center"
        Me.lblTitulo.Text = "Demonstrativo de valores pagos (IRPF/IRPJ)"
        Me.lblTitulo.Top = 0.284!
        Me.lblTitulo.Width = 2.916001!
        '
        'txtUsuarioRel
        '
        Me.txtUsuarioRel.DataField = ""
        Me.txtUsuarioRel.DistinctField = ""
        Me.txtUsuarioRel.Height = 0.1650001!
        Me.txtUsuarioRel.Left = 6.179!
        Me.txtUsuarioRel.Name = "txtUsuarioRel"
        Me.txtUsuarioRel.Style = "background-color: #FFFFFF; color: Black; font-size: 8.5pt; text-align: right"
        Me.txtUsuarioRel.SummaryGroup = ""
        Me.txtUsuarioRel.Text = "WOWOWOWO"
        Me.txtUsuarioRel.Top = 0.274!
        Me.txtUsuarioRel.Width = 1.830001!
        '
        'lblUsuario
        '
        Me.lblUsuario.DataField = ""
        Me.lblUsuario.Height = 0.1650001!
        Me.lblUsuario.HyperLink = Nothing
        Me.lblUsuario.Left = 5.543583!
        Me.lblUsuario.Name = "lblUsuario"
        Me.lblUsuario.Style = "background-color: #FFFFFF; color: Black; font-size: 8.5pt; text-align: right"
        Me.lblUsuario.Text = "Usuário:"
        Me.lblUsuario.Top = 0.274!
        Me.lblUsuario.Width = 0.6041666!
        '
        'Line1
        '
        Me.Line1.Height = 0!
        Me.Line1.Left = 3.72529E-09!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.8890002!
        Me.Line1.Width = 8.040001!
        Me.Line1.X1 = 3.72529E-09!
        Me.Line1.X2 = 8.040001!
        Me.Line1.Y1 = 0.8890002!
        Me.Line1.Y2 = 0.8890002!
        '
        'imgLogoEmp
        '
        Me.imgLogoEmp.Height = 0.47!
        Me.imgLogoEmp.HyperLink = Nothing
        Me.imgLogoEmp.ImageData = Nothing
        Me.imgLogoEmp.Left = 0.04!
        Me.imgLogoEmp.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.imgLogoEmp.LineWeight = 1.0!
        Me.imgLogoEmp.Name = "imgLogoEmp"
        Me.imgLogoEmp.PictureAlignment = GrapeCity.ActiveReports.SectionReportModel.PictureAlignment.BottomLeft
        Me.imgLogoEmp.SizeMode = GrapeCity.ActiveReports.SectionReportModel.SizeModes.Zoom
        Me.imgLogoEmp.Top = 0.119!
        Me.imgLogoEmp.Width = 1.938!
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtIdentificador, Me.txtEnderecoUnidade})
        Me.Detail.Height = 0.28125!
        Me.Detail.Name = "Detail"
        '
        'txtIdentificador
        '
        Me.txtIdentificador.DataField = "Identificador"
        Me.txtIdentificador.Height = 0.2!
        Me.txtIdentificador.Left = 0.016!
        Me.txtIdentificador.Name = "txtIdentificador"
        Me.txtIdentificador.Style = "font-size: 8.5pt; ddo-char-set: 1"
        Me.txtIdentificador.Text = Nothing
        Me.txtIdentificador.Top = 0.05!
        Me.txtIdentificador.Width = 1.962!
        '
        'txtEnderecoUnidade
        '
        Me.txtEnderecoUnidade.DataField = "enderecoUnid"
        Me.txtEnderecoUnidade.Height = 0.2!
        Me.txtEnderecoUnidade.Left = 2.006!
        Me.txtEnderecoUnidade.Name = "txtEnderecoUnidade"
        Me.txtEnderecoUnidade.Style = "font-size: 8.5pt; ddo-char-set: 1"
        Me.txtEnderecoUnidade.Text = Nothing
        Me.txtEnderecoUnidade.Top = 0.05!
        Me.txtEnderecoUnidade.Width = 6.003001!
        '
        'RodapePagina
        '
        Me.RodapePagina.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.linhaRodape, Me.lblPagina, Me.txtNumeroPagina, Me.lblRodape})
        Me.RodapePagina.Height = 0.4167778!
        Me.RodapePagina.Name = "RodapePagina"
        '
        'linhaRodape
        '
        Me.linhaRodape.Height = 0!
        Me.linhaRodape.Left = 0!
        Me.linhaRodape.LineWeight = 1.0!
        Me.linhaRodape.Name = "linhaRodape"
        Me.linhaRodape.Top = 0.189!
        Me.linhaRodape.Width = 8.04!
        Me.linhaRodape.X1 = 0!
        Me.linhaRodape.X2 = 8.04!
        Me.linhaRodape.Y1 = 0.189!
        Me.linhaRodape.Y2 = 0.189!
        '
        'lblPagina
        '
        Me.lblPagina.Height = 0.1569444!
        Me.lblPagina.HyperLink = Nothing
        Me.lblPagina.Left = 6.988194!
        Me.lblPagina.Name = "lblPagina"
        Me.lblPagina.Style = "font-size: 8.5pt; white-space: nowrap"
        Me.lblPagina.Text = "Página"
        Me.lblPagina.Top = 0.1973334!
        Me.lblPagina.Width = 0.7875!
        '
        'txtNumeroPagina
        '
        Me.txtNumeroPagina.Height = 0.1569444!
        Me.txtNumeroPagina.Left = 7.8125!
        Me.txtNumeroPagina.Name = "txtNumeroPagina"
        Me.txtNumeroPagina.Style = "font-size: 8.5pt; text-align: right"
        Me.txtNumeroPagina.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.txtNumeroPagina.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.PageCount
        Me.txtNumeroPagina.Text = "#"
        Me.txtNumeroPagina.Top = 0.1973334!
        Me.txtNumeroPagina.Width = 0.1965278!
        '
        'lblRodape
        '
        Me.lblRodape.Height = 0.1569444!
        Me.lblRodape.HyperLink = Nothing
        Me.lblRodape.Left = 0.03958333!
        Me.lblRodape.Name = "lblRodape"
        Me.lblRodape.Style = "font-size: 8.5pt; white-space: nowrap"
        Me.lblRodape.Text = "DRADEVIO Software de Automação e Gestão Empresarial"
        Me.lblRodape.Top = 0.1973334!
        Me.lblRodape.Width = 3.267361!
        '
        'GrPVenda
        '
        Me.GrPVenda.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lblDataVenda, Me.lblInscEstadual, Me.Label17, Me.lblInscMunicipal, Me.Label19, Me.Label15, Me.lblNomeEmpresa, Me.lblPagoEm, Me.lblEnderecoEmp, Me.lblCNPJCPF, Me.lblValorPagoSemCustasAte, Me.lblDadosEmpresa, Me.Label18, Me.Label20, Me.lblSaldoDevedor, Me.Line3, Me.lblDadosVenda, Me.lblSaldoDevedorSemCustas, Me.lblValorPagoAte, Me.lblPagoSemCustasEm, Me.lblValorVenda, Me.Label16, Me.Line2, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.txtNomeEmpresa, Me.txtCNPJEmpresa, Me.txtEnderecoEmpresa, Me.txtInscMunicipal, Me.txtInscEstadual, Me.txtDtVenda, Me.txtValorVenda, Me.txtSaldoDevedor, Me.txtValorPagoAte, Me.txtPagoEm, Me.txtSaldoDevSemCustas, Me.txtValorPagosSemCustasAte, Me.txtPagoSemCustasEm})
        Me.GrPVenda.DataField = "NumVend_prc"
        Me.GrPVenda.GroupKeepTogether = GrapeCity.ActiveReports.SectionReportModel.GroupKeepTogether.All
        Me.GrPVenda.Height = 2.677083!
        Me.GrPVenda.KeepTogether = True
        Me.GrPVenda.Name = "GrPVenda"
        '
        'lblDataVenda
        '
        Me.lblDataVenda.Height = 0.2!
        Me.lblDataVenda.HyperLink = Nothing
        Me.lblDataVenda.Left = 0.016!
        Me.lblDataVenda.Name = "lblDataVenda"
        Me.lblDataVenda.Style = "font-size: 8.5pt; font-weight: bold; ddo-char-set: 1"
        Me.lblDataVenda.Text = "Data venda :"
        Me.lblDataVenda.Top = 1.562!
        Me.lblDataVenda.Width = 0.7710001!
        '
        'lblInscEstadual
        '
        Me.lblInscEstadual.DataField = ""
        Me.lblInscEstadual.Height = 0.2!
        Me.lblInscEstadual.HyperLink = Nothing
        Me.lblInscEstadual.Left = 3.014!
        Me.lblInscEstadual.Name = "lblInscEstadual"
        Me.lblInscEstadual.Style = "color: Black; font-size: 8.5pt; font-weight: bold; ddo-char-set: 1"
        Me.lblInscEstadual.Text = "Inscrição Estadual :"
        Me.lblInscEstadual.Top = 1.012!
        Me.lblInscEstadual.Width = 1.270001!
        '
        'Label17
        '
        Me.Label17.Height = 0.2!
        Me.Label17.HyperLink = Nothing
        Me.Label17.Left = 1.244!
        Me.Label17.Name = "Label17"
        Me.Label17.Style = ""
        Me.Label17.Text = ":"
        Me.Label17.Top = 2.327!
        Me.Label17.Width = 0.083!
        '
        'lblInscMunicipal
        '
        Me.lblInscMunicipal.DataField = ""
        Me.lblInscMunicipal.Height = 0.2!
        Me.lblInscMunicipal.HyperLink = Nothing
        Me.lblInscMunicipal.Left = 0.016!
        Me.lblInscMunicipal.Name = "lblInscMunicipal"
        Me.lblInscMunicipal.Style = "color: Black; font-size: 8.5pt; font-weight: bold; ddo-char-set: 1"
        Me.lblInscMunicipal.Text = "Inscrição Municipal"
        Me.lblInscMunicipal.Top = 1.012!
        Me.lblInscMunicipal.Width = 1.228!
        '
        'Label19
        '
        Me.Label19.Height = 0.2!
        Me.Label19.HyperLink = Nothing
        Me.Label19.Left = 4.975!
        Me.Label19.Name = "Label19"
        Me.Label19.Style = ""
        Me.Label19.Text = ":"
        Me.Label19.Top = 2.055!
        Me.Label19.Width = 0.083!
        '
        'Label15
        '
        Me.Label15.Height = 0.2!
        Me.Label15.HyperLink = Nothing
        Me.Label15.Left = 1.244!
        Me.Label15.Name = "Label15"
        Me.Label15.Style = ""
        Me.Label15.Text = ":"
        Me.Label15.Top = 1.808!
        Me.Label15.Width = 0.083!
        '
        'lblNomeEmpresa
        '
        Me.lblNomeEmpresa.DataField = ""
        Me.lblNomeEmpresa.Height = 0.2!
        Me.lblNomeEmpresa.HyperLink = Nothing
        Me.lblNomeEmpresa.Left = 0.016!
        Me.lblNomeEmpresa.Name = "lblNomeEmpresa"
        Me.lblNomeEmpresa.Style = "color: Black; font-size: 8.5pt; font-weight: bold; ddo-char-set: 1"
        Me.lblNomeEmpresa.Text = "Nome da Empresa"
        Me.lblNomeEmpresa.Top = 0.322!
        Me.lblNomeEmpresa.Width = 1.228!
        '
        'lblPagoEm
        '
        Me.lblPagoEm.DataField = ""
        Me.lblPagoEm.Height = 0.2!
        Me.lblPagoEm.HyperLink = Nothing
        Me.lblPagoEm.Left = 0.016!
        Me.lblPagoEm.Name = "lblPagoEm"
        Me.lblPagoEm.Style = "color: Black; font-size: 8.5pt; font-weight: bold; text-align: left; ddo-char-set:" &
    " 1"
        Me.lblPagoEm.Text = "Pago em"
        Me.lblPagoEm.Top = 2.327!
        Me.lblPagoEm.Width = 1.228!
        '
        'lblEnderecoEmp
        '
        Me.lblEnderecoEmp.DataField = ""
        Me.lblEnderecoEmp.Height = 0.2000002!
        Me.lblEnderecoEmp.HyperLink = Nothing
        Me.lblEnderecoEmp.Left = 0.016!
        Me.lblEnderecoEmp.Name = "lblEnderecoEmp"
        Me.lblEnderecoEmp.Style = "color: Black; font-size: 8.5pt; font-weight: bold; ddo-char-set: 1"
        Me.lblEnderecoEmp.Text = "Endereço"
        Me.lblEnderecoEmp.Top = 0.7919999!
        Me.lblEnderecoEmp.Width = 1.228!
        '
        'lblCNPJCPF
        '
        Me.lblCNPJCPF.DataField = ""
        Me.lblCNPJCPF.Height = 0.1999998!
        Me.lblCNPJCPF.HyperLink = Nothing
        Me.lblCNPJCPF.Left = 0.016!
        Me.lblCNPJCPF.Name = "lblCNPJCPF"
        Me.lblCNPJCPF.Style = "color: Black; font-size: 8.5pt; font-weight: bold; ddo-char-set: 1"
        Me.lblCNPJCPF.Text = "CNPJ"
        Me.lblCNPJCPF.Top = 0.5520003!
        Me.lblCNPJCPF.Width = 1.228!
        '
        'lblValorPagoSemCustasAte
        '
        Me.lblValorPagoSemCustasAte.DataField = ""
        Me.lblValorPagoSemCustasAte.Height = 0.2!
        Me.lblValorPagoSemCustasAte.HyperLink = Nothing
        Me.lblValorPagoSemCustasAte.Left = 3.014!
        Me.lblValorPagoSemCustasAte.Name = "lblValorPagoSemCustasAte"
        Me.lblValorPagoSemCustasAte.Style = "color: Black; font-size: 8.5pt; font-weight: bold; text-align: left; ddo-char-se" &
    "t: 1"
        Me.lblValorPagoSemCustasAte.Text = "Valor pago sem custas até"
        Me.lblValorPagoSemCustasAte.Top = 2.055!
        Me.lblValorPagoSemCustasAte.Width = 1.898999!
        '
        'lblDadosEmpresa
        '
        Me.lblDadosEmpresa.Height = 0.186!
        Me.lblDadosEmpresa.HyperLink = Nothing
        Me.lblDadosEmpresa.Left = 0.016!
        Me.lblDadosEmpresa.Name = "lblDadosEmpresa"
        Me.lblDadosEmpresa.Style = "background-color: White; font-size: 9pt; font-weight: bold; text-align: left"
        Me.lblDadosEmpresa.Text = "Dados da empresa" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lblDadosEmpresa.Top = 0.06599998!
        Me.lblDadosEmpresa.Width = 1.228!
        '
        'Label18
        '
        Me.Label18.Height = 0.2!
        Me.Label18.HyperLink = Nothing
        Me.Label18.Left = 4.975!
        Me.Label18.Name = "Label18"
        Me.Label18.Style = ""
        Me.Label18.Text = ":"
        Me.Label18.Top = 1.808!
        Me.Label18.Width = 0.083!
        '
        'Label20
        '
        Me.Label20.Height = 0.2!
        Me.Label20.HyperLink = Nothing
        Me.Label20.Left = 4.975!
        Me.Label20.Name = "Label20"
        Me.Label20.Style = ""
        Me.Label20.Text = ":"
        Me.Label20.Top = 2.327!
        Me.Label20.Width = 0.083!
        '
        'lblSaldoDevedor
        '
        Me.lblSaldoDevedor.DataField = ""
        Me.lblSaldoDevedor.Height = 0.2!
        Me.lblSaldoDevedor.HyperLink = Nothing
        Me.lblSaldoDevedor.Left = 0.016!
        Me.lblSaldoDevedor.Name = "lblSaldoDevedor"
        Me.lblSaldoDevedor.Style = "color: Black; font-size: 8.5pt; font-weight: bold; text-align: left; ddo-char-set" &
    ": 1"
        Me.lblSaldoDevedor.Text = "Saldo Devedor"
        Me.lblSaldoDevedor.Top = 1.808!
        Me.lblSaldoDevedor.Width = 1.228!
        '
        'Line3
        '
        Me.Line3.Height = 0!
        Me.Line3.Left = 0!
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 2.614!
        Me.Line3.Width = 8.04!
        Me.Line3.X1 = 0!
        Me.Line3.X2 = 8.04!
        Me.Line3.Y1 = 2.614!
        Me.Line3.Y2 = 2.614!
        '
        'lblDadosVenda
        '
        Me.lblDadosVenda.DataField = ""
        Me.lblDadosVenda.Height = 0.186!
        Me.lblDadosVenda.HyperLink = Nothing
        Me.lblDadosVenda.Left = 0.016!
        Me.lblDadosVenda.Name = "lblDadosVenda"
        Me.lblDadosVenda.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-al" &
    "ign: left"
        Me.lblDadosVenda.Text = "Dados da venda"
        Me.lblDadosVenda.Top = 1.332!
        Me.lblDadosVenda.Width = 1.228!
        '
        'lblSaldoDevedorSemCustas
        '
        Me.lblSaldoDevedorSemCustas.DataField = ""
        Me.lblSaldoDevedorSemCustas.Height = 0.2!
        Me.lblSaldoDevedorSemCustas.HyperLink = Nothing
        Me.lblSaldoDevedorSemCustas.Left = 3.014!
        Me.lblSaldoDevedorSemCustas.Name = "lblSaldoDevedorSemCustas"
        Me.lblSaldoDevedorSemCustas.Style = "color: Black; font-size: 8.5pt; font-weight: bold; text-align: left; ddo-char-se" &
    "t: 1"
        Me.lblSaldoDevedorSemCustas.Text = "Saldo devedor sem custas"
        Me.lblSaldoDevedorSemCustas.Top = 1.808!
        Me.lblSaldoDevedorSemCustas.Width = 1.899!
        '
        'lblValorPagoAte
        '
        Me.lblValorPagoAte.DataField = ""
        Me.lblValorPagoAte.Height = 0.2!
        Me.lblValorPagoAte.HyperLink = Nothing
        Me.lblValorPagoAte.Left = 0.016!
        Me.lblValorPagoAte.Name = "lblValorPagoAte"
        Me.lblValorPagoAte.Style = "color: Black; font-size: 8.5pt; font-weight: bold; text-align: left; ddo-char-set" &
    ": 1"
        Me.lblValorPagoAte.Text = "Valor pago até"
        Me.lblValorPagoAte.Top = 2.055!
        Me.lblValorPagoAte.Width = 1.228!
        '
        'lblPagoSemCustasEm
        '
        Me.lblPagoSemCustasEm.DataField = ""
        Me.lblPagoSemCustasEm.Height = 0.2!
        Me.lblPagoSemCustasEm.HyperLink = Nothing
        Me.lblPagoSemCustasEm.Left = 3.014!
        Me.lblPagoSemCustasEm.Name = "lblPagoSemCustasEm"
        Me.lblPagoSemCustasEm.Style = "color: Black; font-size: 8.5pt; font-weight: bold; text-align: left; ddo-char-se" &
    "t: 1"
        Me.lblPagoSemCustasEm.Text = "Pago sem custas em"
        Me.lblPagoSemCustasEm.Top = 2.327!
        Me.lblPagoSemCustasEm.Width = 1.898999!
        '
        'lblValorVenda
        '
        Me.lblValorVenda.Height = 0.2!
        Me.lblValorVenda.HyperLink = Nothing
        Me.lblValorVenda.Left = 2.006!
        Me.lblValorVenda.Name = "lblValorVenda"
        Me.lblValorVenda.Style = "font-size: 8.5pt; font-weight: bold; ddo-char-set: 1"
        Me.lblValorVenda.Text = "Valor venda :"
        Me.lblValorVenda.Top = 1.562!
        Me.lblValorVenda.Width = 0.8370002!
        '
        'Label16
        '
        Me.Label16.Height = 0.2!
        Me.Label16.HyperLink = Nothing
        Me.Label16.Left = 1.244!
        Me.Label16.Name = "Label16"
        Me.Label16.Style = ""
        Me.Label16.Text = ":"
        Me.Label16.Top = 2.055!
        Me.Label16.Width = 0.083!
        '
        'Line2
        '
        Me.Line2.Height = 0!
        Me.Line2.Left = 0.016!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 1.266!
        Me.Line2.Width = 8.040001!
        Me.Line2.X1 = 0.016!
        Me.Line2.X2 = 8.056001!
        Me.Line2.Y1 = 1.266!
        Me.Line2.Y2 = 1.266!
        '
        'Label1
        '
        Me.Label1.Height = 0.2!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 1.244!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = ""
        Me.Label1.Text = ":"
        Me.Label1.Top = 0.322!
        Me.Label1.Width = 0.083!
        '
        'Label2
        '
        Me.Label2.Height = 0.2!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.244!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = ""
        Me.Label2.Text = ":"
        Me.Label2.Top = 0.552!
        Me.Label2.Width = 0.083!
        '
        'Label3
        '
        Me.Label3.Height = 0.2!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 1.244!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = ""
        Me.Label3.Text = ":"
        Me.Label3.Top = 0.7920001!
        Me.Label3.Width = 0.083!
        '
        'Label4
        '
        Me.Label4.Height = 0.2!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 1.244!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = ""
        Me.Label4.Text = ":"
        Me.Label4.Top = 1.012!
        Me.Label4.Width = 0.083!
        '
        'txtNomeEmpresa
        '
        Me.txtNomeEmpresa.DataField = "Desc_emp"
        Me.txtNomeEmpresa.Height = 0.2!
        Me.txtNomeEmpresa.Left = 1.327!
        Me.txtNomeEmpresa.Name = "txtNomeEmpresa"
        Me.txtNomeEmpresa.Style = "font-size: 8.5pt; ddo-char-set: 1"
        Me.txtNomeEmpresa.Text = Nothing
        Me.txtNomeEmpresa.Top = 0.322!
        Me.txtNomeEmpresa.Width = 6.682001!
        '
        'txtCNPJEmpresa
        '
        Me.txtCNPJEmpresa.DataField = "CGC_emp"
        Me.txtCNPJEmpresa.DistinctField = ""
        Me.txtCNPJEmpresa.Height = 0.2!
        Me.txtCNPJEmpresa.Left = 1.327!
        Me.txtCNPJEmpresa.Name = "txtCNPJEmpresa"
        Me.txtCNPJEmpresa.OutputFormat = resources.GetString("txtCNPJEmpresa.OutputFormat")
        Me.txtCNPJEmpresa.Style = "color: Black; font-size: 8.5pt; ddo-char-set: 1"
        Me.txtCNPJEmpresa.SummaryGroup = ""
        Me.txtCNPJEmpresa.Text = "12.345.678/0001-90"
        Me.txtCNPJEmpresa.Top = 0.552!
        Me.txtCNPJEmpresa.Width = 6.682001!
        '
        'txtEnderecoEmpresa
        '
        Me.txtEnderecoEmpresa.DataField = "enderecoEmp"
        Me.txtEnderecoEmpresa.Height = 0.2!
        Me.txtEnderecoEmpresa.Left = 1.327!
        Me.txtEnderecoEmpresa.Name = "txtEnderecoEmpresa"
        Me.txtEnderecoEmpresa.Style = "font-size: 8.5pt; ddo-char-set: 1"
        Me.txtEnderecoEmpresa.Text = Nothing
        Me.txtEnderecoEmpresa.Top = 0.7920001!
        Me.txtEnderecoEmpresa.Width = 6.697!
        '
        'txtInscMunicipal
        '
        Me.txtInscMunicipal.DataField = "InscrMunic_emp"
        Me.txtInscMunicipal.Height = 0.2!
        Me.txtInscMunicipal.Left = 1.327!
        Me.txtInscMunicipal.Name = "txtInscMunicipal"
        Me.txtInscMunicipal.Style = "font-size: 8.5pt; ddo-char-set: 1"
        Me.txtInscMunicipal.Text = Nothing
        Me.txtInscMunicipal.Top = 1.012!
        Me.txtInscMunicipal.Width = 1.624292!
        '
        'txtInscEstadual
        '
        Me.txtInscEstadual.DataField = "IE_emp"
        Me.txtInscEstadual.Height = 0.22!
        Me.txtInscEstadual.Left = 4.284!
        Me.txtInscEstadual.Name = "txtInscEstadual"
        Me.txtInscEstadual.Style = "font-size: 8.5pt; ddo-char-set: 1"
        Me.txtInscEstadual.Text = Nothing
        Me.txtInscEstadual.Top = 0.992!
        Me.txtInscEstadual.Width = 1.624292!
        '
        'txtDtVenda
        '
        Me.txtDtVenda.DataField = "Data_Ven"
        Me.txtDtVenda.Height = 0.2!
        Me.txtDtVenda.Left = 0.8750001!
        Me.txtDtVenda.Name = "txtDtVenda"
        Me.txtDtVenda.OutputFormat = resources.GetString("txtDtVenda.OutputFormat")
        Me.txtDtVenda.Style = "font-size: 8.5pt; text-align: left; ddo-char-set: 1"
        Me.txtDtVenda.Text = Nothing
        Me.txtDtVenda.Top = 1.562!
        Me.txtDtVenda.Width = 0.8170002!
        '
        'txtValorVenda
        '
        Me.txtValorVenda.DataField = "ValorProvisao_Ven"
        Me.txtValorVenda.Height = 0.2!
        Me.txtValorVenda.Left = 2.843!
        Me.txtValorVenda.Name = "txtValorVenda"
        Me.txtValorVenda.OutputFormat = resources.GetString("txtValorVenda.OutputFormat")
        Me.txtValorVenda.Style = "font-size: 8.5pt; text-align: left; ddo-char-set: 1"
        Me.txtValorVenda.Text = Nothing
        Me.txtValorVenda.Top = 1.562!
        Me.txtValorVenda.Width = 1.441!
        '
        'txtSaldoDevedor
        '
        Me.txtSaldoDevedor.DataField = "VlrSaldoDevedor"
        Me.txtSaldoDevedor.Height = 0.2!
        Me.txtSaldoDevedor.Left = 1.327!
        Me.txtSaldoDevedor.Name = "txtSaldoDevedor"
        Me.txtSaldoDevedor.OutputFormat = resources.GetString("txtSaldoDevedor.OutputFormat")
        Me.txtSaldoDevedor.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 1"
        Me.txtSaldoDevedor.Text = Nothing
        Me.txtSaldoDevedor.Top = 1.808!
        Me.txtSaldoDevedor.Width = 1.197!
        '
        'txtValorPagoAte
        '
        Me.txtValorPagoAte.DataField = "VlrPGExcAnterior"
        Me.txtValorPagoAte.Height = 0.2!
        Me.txtValorPagoAte.Left = 1.327!
        Me.txtValorPagoAte.Name = "txtValorPagoAte"
        Me.txtValorPagoAte.OutputFormat = resources.GetString("txtValorPagoAte.OutputFormat")
        Me.txtValorPagoAte.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 1"
        Me.txtValorPagoAte.Text = Nothing
        Me.txtValorPagoAte.Top = 2.055!
        Me.txtValorPagoAte.Width = 1.197!
        '
        'txtPagoEm
        '
        Me.txtPagoEm.DataField = "VlrPGnoAnoBase"
        Me.txtPagoEm.Height = 0.2!
        Me.txtPagoEm.Left = 1.327!
        Me.txtPagoEm.Name = "txtPagoEm"
        Me.txtPagoEm.OutputFormat = resources.GetString("txtPagoEm.OutputFormat")
        Me.txtPagoEm.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 1"
        Me.txtPagoEm.Text = Nothing
        Me.txtPagoEm.Top = 2.327!
        Me.txtPagoEm.Width = 1.197!
        '
        'txtSaldoDevSemCustas
        '
        Me.txtSaldoDevSemCustas.DataField = "VlrSaldoDevedorSemCusta"
        Me.txtSaldoDevSemCustas.Height = 0.2!
        Me.txtSaldoDevSemCustas.Left = 5.058!
        Me.txtSaldoDevSemCustas.Name = "txtSaldoDevSemCustas"
        Me.txtSaldoDevSemCustas.OutputFormat = resources.GetString("txtSaldoDevSemCustas.OutputFormat")
        Me.txtSaldoDevSemCustas.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 1"
        Me.txtSaldoDevSemCustas.Text = Nothing
        Me.txtSaldoDevSemCustas.Top = 1.808!
        Me.txtSaldoDevSemCustas.Width = 1.447!
        '
        'txtValorPagosSemCustasAte
        '
        Me.txtValorPagosSemCustasAte.DataField = "VlrPGExcAnteriorSemCusta"
        Me.txtValorPagosSemCustasAte.Height = 0.2!
        Me.txtValorPagosSemCustasAte.Left = 5.058!
        Me.txtValorPagosSemCustasAte.Name = "txtValorPagosSemCustasAte"
        Me.txtValorPagosSemCustasAte.OutputFormat = resources.GetString("txtValorPagosSemCustasAte.OutputFormat")
        Me.txtValorPagosSemCustasAte.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 1"
        Me.txtValorPagosSemCustasAte.Text = Nothing
        Me.txtValorPagosSemCustasAte.Top = 2.055!
        Me.txtValorPagosSemCustasAte.Width = 1.447!
        '
        'txtPagoSemCustasEm
        '
        Me.txtPagoSemCustasEm.DataField = "VlrPGnoAnoBaseSemCusta"
        Me.txtPagoSemCustasEm.Height = 0.2!
        Me.txtPagoSemCustasEm.Left = 5.058!
        Me.txtPagoSemCustasEm.Name = "txtPagoSemCustasEm"
        Me.txtPagoSemCustasEm.OutputFormat = resources.GetString("txtPagoSemCustasEm.OutputFormat")
        Me.txtPagoSemCustasEm.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 1"
        Me.txtPagoSemCustasEm.Text = Nothing
        Me.txtPagoSemCustasEm.Top = 2.327!
        Me.txtPagoSemCustasEm.Width = 1.447!
        '
        'GFtrEmpresa
        '
        Me.GFtrEmpresa.Height = 0!
        Me.GFtrEmpresa.Name = "GFtrEmpresa"
        '
        'GrpTitular
        '
        Me.GrpTitular.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.rptTitularesRelIRPFSub, Me.rptParcelaRecebidaIRPFSub})
        Me.GrpTitular.DataField = ""
        Me.GrpTitular.Height = 0.3958334!
        Me.GrpTitular.Name = "GrpTitular"
        '
        'rptTitularesRelIRPFSub
        '
        Me.rptTitularesRelIRPFSub.CloseBorder = False
        Me.rptTitularesRelIRPFSub.Height = 0.125!
        Me.rptTitularesRelIRPFSub.Left = 0!
        Me.rptTitularesRelIRPFSub.Name = "rptTitularesRelIRPFSub"
        Me.rptTitularesRelIRPFSub.Report = Nothing
        Me.rptTitularesRelIRPFSub.ReportName = ""
        Me.rptTitularesRelIRPFSub.Top = 0.072!
        Me.rptTitularesRelIRPFSub.Width = 8.024!
        '
        'rptParcelaRecebidaIRPFSub
        '
        Me.rptParcelaRecebidaIRPFSub.CloseBorder = False
        Me.rptParcelaRecebidaIRPFSub.Height = 0.125!
        Me.rptParcelaRecebidaIRPFSub.Left = 0.013!
        Me.rptParcelaRecebidaIRPFSub.Name = "rptParcelaRecebidaIRPFSub"
        Me.rptParcelaRecebidaIRPFSub.Report = Nothing
        Me.rptParcelaRecebidaIRPFSub.ReportName = ""
        Me.rptParcelaRecebidaIRPFSub.Top = 0.227!
        Me.rptParcelaRecebidaIRPFSub.Width = 8.024!
        '
        'GFtrTitular
        '
        Me.GFtrTitular.Height = 0!
        Me.GFtrTitular.Name = "GFtrTitular"
        '
        'GrpUnidades
        '
        Me.GrpUnidades.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lblDadosUnidade, Me.lblObra, Me.lblIdentificador, Me.lblEnderecoUnidade, Me.txtObra, Me.Label5})
        Me.GrpUnidades.DataField = ""
        Me.GrpUnidades.Height = 0.7395834!
        Me.GrpUnidades.Name = "GrpUnidades"
        '
        'lblDadosUnidade
        '
        Me.lblDadosUnidade.DataField = ""
        Me.lblDadosUnidade.Height = 0.186!
        Me.lblDadosUnidade.HyperLink = Nothing
        Me.lblDadosUnidade.Left = 0.016!
        Me.lblDadosUnidade.Name = "lblDadosUnidade"
        Me.lblDadosUnidade.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-a" &
    "lign: left"
        Me.lblDadosUnidade.Text = "Dados da unidade"
        Me.lblDadosUnidade.Top = 0.03!
        Me.lblDadosUnidade.Width = 1.228!
        '
        'lblObra
        '
        Me.lblObra.DataField = ""
        Me.lblObra.Height = 0.2!
        Me.lblObra.HyperLink = Nothing
        Me.lblObra.Left = 0.016!
        Me.lblObra.Name = "lblObra"
        Me.lblObra.Style = "color: Black; font-size: 8.5pt; font-weight: bold; ddo-char-set: 1"
        Me.lblObra.Text = "Obra"
        Me.lblObra.Top = 0.26!
        Me.lblObra.Width = 0.823!
        '
        'lblIdentificador
        '
        Me.lblIdentificador.DataField = ""
        Me.lblIdentificador.Height = 0.2!
        Me.lblIdentificador.HyperLink = Nothing
        Me.lblIdentificador.Left = 0.016!
        Me.lblIdentificador.Name = "lblIdentificador"
        Me.lblIdentificador.Style = "color: Black; font-size: 8.5pt; font-weight: bold; ddo-char-set: 1"
        Me.lblIdentificador.Text = "Identificador"
        Me.lblIdentificador.Top = 0.49!
        Me.lblIdentificador.Width = 1.962!
        '
        'lblEnderecoUnidade
        '
        Me.lblEnderecoUnidade.DataField = ""
        Me.lblEnderecoUnidade.Height = 0.2!
        Me.lblEnderecoUnidade.HyperLink = Nothing
        Me.lblEnderecoUnidade.Left = 2.02!
        Me.lblEnderecoUnidade.Name = "lblEnderecoUnidade"
        Me.lblEnderecoUnidade.Style = "color: Black; font-size: 8.5pt; font-weight: bold; ddo-char-set: 1"
        Me.lblEnderecoUnidade.Text = "Endereço"
        Me.lblEnderecoUnidade.Top = 0.49!
        Me.lblEnderecoUnidade.Width = 5.989001!
        '
        'txtObra
        '
        Me.txtObra.DataField = "descr_obr"
        Me.txtObra.Height = 0.2!
        Me.txtObra.Left = 0.9580001!
        Me.txtObra.Name = "txtObra"
        Me.txtObra.Style = "font-size: 8.5pt; ddo-char-set: 1"
        Me.txtObra.Text = Nothing
        Me.txtObra.Top = 0.26!
        Me.txtObra.Width = 7.051001!
        '
        'Label5
        '
        Me.Label5.Height = 0.2!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 0.8750001!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = ""
        Me.Label5.Text = ":"
        Me.Label5.Top = 0.26!
        Me.Label5.Width = 0.083!
        '
        'GFtrUnidades
        '
        Me.GFtrUnidades.Height = 0!
        Me.GFtrUnidades.Name = "GFtrUnidades"
        '
        'txtDescEmpAtiva
        '
        Me.txtDescEmpAtiva.DataField = "descricaoEmpresa"
        Me.txtDescEmpAtiva.Height = 0.15!
        Me.txtDescEmpAtiva.Left = 1.515625!
        Me.txtDescEmpAtiva.Name = "txtDescEmpAtiva"
        Me.txtDescEmpAtiva.Style = "background-color: rgb(255,255,255); font-size: 8.5pt; text-align: left"
        Me.txtDescEmpAtiva.Text = Nothing
        Me.txtDescEmpAtiva.Top = 0.0625!
        Me.txtDescEmpAtiva.Width = 4.03125!
        '
        'rptRelatorioIRPF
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
        Me.PageSettings.PaperWidth = 8.267716!
        Me.PrintWidth = 8.050501!
        Me.Sections.Add(Me.CabecalhoPagina)
        Me.Sections.Add(Me.GrPVenda)
        Me.Sections.Add(Me.GrpTitular)
        Me.Sections.Add(Me.GrpUnidades)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GFtrUnidades)
        Me.Sections.Add(Me.GFtrTitular)
        Me.Sections.Add(Me.GFtrEmpresa)
        Me.Sections.Add(Me.RodapePagina)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" &
            "l; font-size: 10pt; color: Black; ddo-char-set: 186", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" &
            "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.lblExercicioDe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAnoBase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTitulo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUsuarioRel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUsuario, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgLogoEmp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtIdentificador, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEnderecoUnidade, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPagina, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNumeroPagina, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRodape, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDataVenda, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInscEstadual, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInscMunicipal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblNomeEmpresa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPagoEm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEnderecoEmp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCNPJCPF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblValorPagoSemCustasAte, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDadosEmpresa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSaldoDevedor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDadosVenda, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSaldoDevedorSemCustas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblValorPagoAte, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPagoSemCustasEm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblValorVenda, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNomeEmpresa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCNPJEmpresa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEnderecoEmpresa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInscMunicipal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInscEstadual, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDtVenda, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtValorVenda, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSaldoDevedor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtValorPagoAte, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPagoEm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSaldoDevSemCustas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtValorPagosSemCustasAte, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPagoSemCustasEm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDadosUnidade, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblObra, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblIdentificador, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEnderecoUnidade, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtObra, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDescEmpAtiva, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

    Private WithEvents GrPVenda As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GFtrEmpresa As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents lblExercicioDe As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblAnoBase As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblTitulo As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtUsuarioRel As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents lblUsuario As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblDataVenda As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblInscEstadual As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label17 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblInscMunicipal As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label19 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label15 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblNomeEmpresa As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblPagoEm As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblEnderecoEmp As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblCNPJCPF As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblValorPagoSemCustasAte As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblDadosEmpresa As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label18 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label20 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblSaldoDevedor As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Line3 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents lblDadosVenda As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblSaldoDevedorSemCustas As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblValorPagoAte As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblPagoSemCustasEm As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblValorVenda As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label16 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GrpTitular As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GFtrTitular As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents Line1 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents linhaRodape As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents lblPagina As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtNumeroPagina As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents lblRodape As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Line2 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents GrpUnidades As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents lblDadosUnidade As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblObra As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblIdentificador As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblEnderecoUnidade As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GFtrUnidades As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents rptTitularesRelIRPFSub As GrapeCity.ActiveReports.SectionReportModel.SubReport
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtNomeEmpresa As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtCNPJEmpresa As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtEnderecoEmpresa As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtInscMunicipal As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtInscEstadual As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtDtVenda As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtValorVenda As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtIdentificador As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtEnderecoUnidade As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtSaldoDevedor As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtValorPagoAte As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtPagoEm As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtSaldoDevSemCustas As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtValorPagosSemCustasAte As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtPagoSemCustasEm As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtObra As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents imgLogoEmp As GrapeCity.ActiveReports.SectionReportModel.Picture
    Friend WithEvents rptParcelaRecebidaIRPFSub As GrapeCity.ActiveReports.SectionReportModel.SubReport
    Private txtDescEmpAtiva As GrapeCity.ActiveReports.SectionReportModel.TextBox
End Class
End Namespace
