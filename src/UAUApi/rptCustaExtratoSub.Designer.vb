<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class rptCustaExtratoSub
    Inherits GrapeCity.ActiveReports.SectionReport

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager("Resources.RelatorioResource", System.Reflection.Assembly.Load("App_GlobalResources"))
        Me.Detalhe = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.txtParcela = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtDtVencimento = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtValorParcela = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtDtRecebimento = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtPrincipalJuros = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCorrecao = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtMulta = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtJurosPorAtraso = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtAcrescimo = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtOutros = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtDescontoPorAntecipacao = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtResiduo = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCorrecaoPorAtraso = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtDescricao = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtPrincipalJurosCorrecao = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtPrincipal = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtJurosParcela = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtDtProrrogacao = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtDtCompetencia = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtDtDeposito = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupHeader1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.lblParcela = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblDtVencimento = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblValorParcela = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblDtRecebimento = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblPrincipalJuros = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblCorrecao = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblMulta = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblJurosPorAtraso = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblAcrescimo = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblResiduo = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblDescontoPorAntecipacao = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblCorrecaoPorAtraso = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblOutros = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblDescricao = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblPrincipalJurosCorrecao = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblPrincipal = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblJurParc = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblDtProrrogacao = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblDtCompetencia = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblDtDeposito = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.lblSubTotalCustas = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtTotalCustas = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtSubTotalPrincipal = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        CType(Me.txtParcela, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDtVencimento, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtValorParcela, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDtRecebimento, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrincipalJuros, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCorrecao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMulta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtJurosPorAtraso, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAcrescimo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOutros, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDescontoPorAntecipacao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtResiduo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCorrecaoPorAtraso, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDescricao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrincipalJurosCorrecao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrincipal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtJurosParcela, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDtProrrogacao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDtCompetencia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDtDeposito, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblParcela, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDtVencimento, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblValorParcela, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDtRecebimento, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrincipalJuros, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCorrecao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMulta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblJurosPorAtraso, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAcrescimo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblResiduo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDescontoPorAntecipacao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCorrecaoPorAtraso, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblOutros, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDescricao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrincipalJurosCorrecao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrincipal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblJurParc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDtProrrogacao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDtCompetencia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDtDeposito, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSubTotalCustas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalCustas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSubTotalPrincipal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detalhe
        '
        Me.Detalhe.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtParcela, Me.txtDtVencimento, Me.txtValorParcela, Me.txtDtRecebimento, Me.txtPrincipalJuros, Me.txtCorrecao, Me.txtMulta, Me.txtJurosPorAtraso, Me.txtAcrescimo, Me.txtOutros, Me.txtDescontoPorAntecipacao, Me.txtResiduo, Me.txtCorrecaoPorAtraso, Me.txtDescricao, Me.txtPrincipalJurosCorrecao, Me.txtPrincipal, Me.txtJurosParcela, Me.txtDtProrrogacao, Me.txtDtCompetencia, Me.txtDtDeposito})
        Me.Detalhe.Height = 0.1878333!
        Me.Detalhe.Name = "Detalhe"
        '
        'txtParcela
        '
        Me.txtParcela.DataField = "Parcela"
        Me.txtParcela.Height = 0.1354167!
        Me.txtParcela.Left = 0.034!
        Me.txtParcela.Name = "txtParcela"
        Me.txtParcela.Style = "font-size: 6.75pt"
        Me.txtParcela.Text = Nothing
        Me.txtParcela.Top = 0.028!
        Me.txtParcela.Width = 0.5!
        '
        'txtDtVencimento
        '
        Me.txtDtVencimento.DataField = "DataVencimento"
        Me.txtDtVencimento.Height = 0.1354167!
        Me.txtDtVencimento.Left = 0.9767083!
        Me.txtDtVencimento.Name = "txtDtVencimento"
        Me.txtDtVencimento.Style = "font-size: 6.75pt; text-align: left"
        Me.txtDtVencimento.Text = Nothing
        Me.txtDtVencimento.Top = 0.028!
        Me.txtDtVencimento.Width = 0.51!
        Me.txtDtVencimento.OutputFormat = CStr(resources.GetObject("FormataData"))
        '
        'txtValorParcela
        '
        Me.txtValorParcela.DataField = "ValorParcela"
        Me.txtValorParcela.Height = 0.1354167!
        Me.txtValorParcela.Left = 2.74275!
        Me.txtValorParcela.Name = "txtValorParcela"
        Me.txtValorParcela.Style = "font-size: 6.75pt; text-align: right"
        Me.txtValorParcela.Text = Nothing
        Me.txtValorParcela.Top = 0.028!
        Me.txtValorParcela.Width = 0.6000001!
        Me.txtValorParcela.OutputFormat = CStr(resources.GetObject("FormataValorDuasCasas"))
        '
        'txtDtRecebimento
        '
        Me.txtDtRecebimento.DataField = "DataRecebimento"
        Me.txtDtRecebimento.Height = 0.1354167!
        Me.txtDtRecebimento.Left = 1.518375!
        Me.txtDtRecebimento.Name = "txtDtRecebimento"
        Me.txtDtRecebimento.Style = "font-size: 6.75pt; text-align: left"
        Me.txtDtRecebimento.Text = Nothing
        Me.txtDtRecebimento.Top = 0.028!
        Me.txtDtRecebimento.Width = 0.51!
        Me.txtDtRecebimento.OutputFormat = CStr(resources.GetObject("FormataData"))
        '
        'txtPrincipalJuros
        '
        Me.txtPrincipalJuros.DataField = "PrincJur"
        Me.txtPrincipalJuros.Height = 0.1354167!
        Me.txtPrincipalJuros.Left = 4.127748!
        Me.txtPrincipalJuros.Name = "txtPrincipalJuros"
        Me.txtPrincipalJuros.Style = "font-size: 6.75pt; text-align: right"
        Me.txtPrincipalJuros.Text = Nothing
        Me.txtPrincipalJuros.Top = 0.028!
        Me.txtPrincipalJuros.Width = 0.6499999!
        Me.txtPrincipalJuros.OutputFormat = CStr(resources.GetObject("FormataValorDuasCasas"))
        '
        'txtCorrecao
        '
        Me.txtCorrecao.DataField = "correcao"
        Me.txtCorrecao.Height = 0.1354167!
        Me.txtCorrecao.Left = 4.877748!
        Me.txtCorrecao.Name = "txtCorrecao"
        Me.txtCorrecao.Style = "font-size: 6.75pt; text-align: right"
        Me.txtCorrecao.Text = Nothing
        Me.txtCorrecao.Top = 0.028!
        Me.txtCorrecao.Width = 0.5!
        Me.txtCorrecao.OutputFormat = CStr(resources.GetObject("FormataValorDuasCasas"))
        '
        'txtMulta
        '
        Me.txtMulta.DataField = "multa"
        Me.txtMulta.Height = 0.1354167!
        Me.txtMulta.Left = 5.190248!
        Me.txtMulta.Name = "txtMulta"
        Me.txtMulta.Style = "font-size: 6.75pt; text-align: right"
        Me.txtMulta.Text = Nothing
        Me.txtMulta.Top = 0.028!
        Me.txtMulta.Width = 0.45!
        Me.txtMulta.OutputFormat = CStr(resources.GetObject("FormataValorDuasCasas"))
        '
        'txtJurosPorAtraso
        '
        Me.txtJurosPorAtraso.DataField = "JurosAtraso"
        Me.txtJurosPorAtraso.Height = 0.1354167!
        Me.txtJurosPorAtraso.Left = 5.440248!
        Me.txtJurosPorAtraso.Name = "txtJurosPorAtraso"
        Me.txtJurosPorAtraso.Style = "font-size: 6.75pt; text-align: right"
        Me.txtJurosPorAtraso.Text = Nothing
        Me.txtJurosPorAtraso.Top = 0.028!
        Me.txtJurosPorAtraso.Width = 0.5!
        Me.txtJurosPorAtraso.OutputFormat = CStr(resources.GetObject("FormataValorDuasCasas"))
        '
        'txtAcrescimo
        '
        Me.txtAcrescimo.DataField = "acrescimo"
        Me.txtAcrescimo.Height = 0.1354167!
        Me.txtAcrescimo.Left = 5.815249!
        Me.txtAcrescimo.Name = "txtAcrescimo"
        Me.txtAcrescimo.Style = "font-size: 6.75pt; text-align: right"
        Me.txtAcrescimo.Text = Nothing
        Me.txtAcrescimo.Top = 0.028!
        Me.txtAcrescimo.Width = 0.375!
        Me.txtAcrescimo.OutputFormat = CStr(resources.GetObject("FormataValorDuasCasas"))
        '
        'txtOutros
        '
        Me.txtOutros.DataField = "outros"
        Me.txtOutros.Height = 0.13125!
        Me.txtOutros.Left = 6.065249!
        Me.txtOutros.Name = "txtOutros"
        Me.txtOutros.Style = "font-size: 6.75pt; text-align: right"
        Me.txtOutros.Text = Nothing
        Me.txtOutros.Top = 0.028!
        Me.txtOutros.Width = 0.4555559!
        Me.txtOutros.OutputFormat = CStr(resources.GetObject("FormataValorDuasCasas"))
        '
        'txtDescontoPorAntecipacao
        '
        Me.txtDescontoPorAntecipacao.DataField = "DescontoPorAdiantamento"
        Me.txtDescontoPorAntecipacao.Height = 0.1354167!
        Me.txtDescontoPorAntecipacao.Left = 6.377749!
        Me.txtDescontoPorAntecipacao.Name = "txtDescontoPorAntecipacao"
        Me.txtDescontoPorAntecipacao.Style = "font-size: 6.75pt; text-align: right"
        Me.txtDescontoPorAntecipacao.Text = Nothing
        Me.txtDescontoPorAntecipacao.Top = 0.028!
        Me.txtDescontoPorAntecipacao.Width = 0.5208333!
        Me.txtDescontoPorAntecipacao.OutputFormat = CStr(resources.GetObject("FormataValorDuasCasas"))
        '
        'txtResiduo
        '
        Me.txtResiduo.DataField = "Residuo"
        Me.txtResiduo.Height = 0.1354167!
        Me.txtResiduo.Left = 6.893374!
        Me.txtResiduo.Name = "txtResiduo"
        Me.txtResiduo.Style = "font-size: 6.75pt; text-align: right"
        Me.txtResiduo.Text = Nothing
        Me.txtResiduo.Top = 0.028!
        Me.txtResiduo.Width = 0.51!
        Me.txtResiduo.OutputFormat = CStr(resources.GetObject("FormataValorDuasCasas"))
        '
        'txtCorrecaoPorAtraso
        '
        Me.txtCorrecaoPorAtraso.DataField = "CorrecaoAtraso"
        Me.txtCorrecaoPorAtraso.Height = 0.1354167!
        Me.txtCorrecaoPorAtraso.Left = 7.49025!
        Me.txtCorrecaoPorAtraso.Name = "txtCorrecaoPorAtraso"
        Me.txtCorrecaoPorAtraso.Style = "font-size: 6.75pt; text-align: right"
        Me.txtCorrecaoPorAtraso.Text = Nothing
        Me.txtCorrecaoPorAtraso.Top = 0.028!
        Me.txtCorrecaoPorAtraso.Width = 0.5!
        Me.txtCorrecaoPorAtraso.OutputFormat = CStr(resources.GetObject("FormataValorDuasCasas"))
        '
        'txtDescricao
        '
        Me.txtDescricao.DataField = "Descricao"
        Me.txtDescricao.Height = 0.1354167!
        Me.txtDescricao.Left = 0.4715001!
        Me.txtDescricao.Name = "txtDescricao"
        Me.txtDescricao.Style = "font-size: 6.75pt; text-align: left"
        Me.txtDescricao.Text = Nothing
        Me.txtDescricao.Top = 0.028!
        Me.txtDescricao.Width = 0.65625!
        '
        'txtPrincipalJurosCorrecao
        '
        Me.txtPrincipalJurosCorrecao.DataField = "TotalParcela"
        Me.txtPrincipalJurosCorrecao.Height = 0.135!
        Me.txtPrincipalJurosCorrecao.Left = 1.992333!
        Me.txtPrincipalJurosCorrecao.Name = "txtPrincipalJurosCorrecao"
        Me.txtPrincipalJurosCorrecao.Style = "font-size: 6.75pt; text-align: right"
        Me.txtPrincipalJurosCorrecao.Text = Nothing
        Me.txtPrincipalJurosCorrecao.Top = 0.028!
        Me.txtPrincipalJurosCorrecao.Width = 0.7!
        Me.txtPrincipalJurosCorrecao.OutputFormat = CStr(resources.GetObject("FormataValorDuasCasas"))
        '
        'txtPrincipal
        '
        Me.txtPrincipal.DataField = "Principal"
        Me.txtPrincipal.Height = 0.135!
        Me.txtPrincipal.Left = 3.37775!
        Me.txtPrincipal.Name = "txtPrincipal"
        Me.txtPrincipal.Style = "font-size: 6.75pt; text-align: right"
        Me.txtPrincipal.Text = Nothing
        Me.txtPrincipal.Top = 0.028!
        Me.txtPrincipal.Width = 0.6499999!
        Me.txtPrincipal.OutputFormat = CStr(resources.GetObject("FormataValorDuasCasas"))
        '
        'txtJurosParcela
        '
        Me.txtJurosParcela.DataField = "Juros"
        Me.txtJurosParcela.Height = 0.1354167!
        Me.txtJurosParcela.Left = 4.013165!
        Me.txtJurosParcela.Name = "txtJurosParcela"
        Me.txtJurosParcela.Style = "font-size: 6.75pt; text-align: right"
        Me.txtJurosParcela.Text = Nothing
        Me.txtJurosParcela.Top = 0.028!
        Me.txtJurosParcela.Width = 0.6499999!
        Me.txtJurosParcela.OutputFormat = CStr(resources.GetObject("FormataValorDuasCasas"))
        '
        'txtDtProrrogacao
        '
        Me.txtDtProrrogacao.DataField = "DataProrrogacao"
        Me.txtDtProrrogacao.Height = 0.1354167!
        Me.txtDtProrrogacao.Left = 1.51975!
        Me.txtDtProrrogacao.Name = "txtDtProrrogacao"
        Me.txtDtProrrogacao.Style = "font-size: 6.75pt; text-align: left"
        Me.txtDtProrrogacao.Text = Nothing
        Me.txtDtProrrogacao.Top = 0.028!
        Me.txtDtProrrogacao.Width = 0.52!
        Me.txtDtProrrogacao.OutputFormat = CStr(resources.GetObject("FormataData"))
        '
        'txtDtCompetencia
        '
        Me.txtDtCompetencia.DataField = "Competencia"
        Me.txtDtCompetencia.Height = 0.1354167!
        Me.txtDtCompetencia.Left = 0.79475!
        Me.txtDtCompetencia.Name = "txtDtCompetencia"
        Me.txtDtCompetencia.Style = "font-size: 6.75pt; text-align: left"
        Me.txtDtCompetencia.Text = Nothing
        Me.txtDtCompetencia.Top = 0.028!
        Me.txtDtCompetencia.Width = 0.52!
        Me.txtDtCompetencia.OutputFormat = CStr(resources.GetObject("FormataData"))
        '
        'txtDtDeposito
        '
        Me.txtDtDeposito.DataField = "DataDep"
        Me.txtDtDeposito.Height = 0.1354167!
        Me.txtDtDeposito.Left = 1.47275!
        Me.txtDtDeposito.Name = "txtDtDeposito"
        Me.txtDtDeposito.Style = "font-size: 6.75pt; text-align: left"
        Me.txtDtDeposito.Text = Nothing
        Me.txtDtDeposito.Top = 0.028!
        Me.txtDtDeposito.Width = 0.52!
        Me.txtDtDeposito.OutputFormat = CStr(resources.GetObject("FormataData"))
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lblParcela, Me.lblDtVencimento, Me.lblValorParcela, Me.lblDtRecebimento, Me.lblPrincipalJuros, Me.lblCorrecao, Me.lblMulta, Me.lblJurosPorAtraso, Me.lblAcrescimo, Me.lblResiduo, Me.lblDescontoPorAntecipacao, Me.lblCorrecaoPorAtraso, Me.lblOutros, Me.lblDescricao, Me.lblPrincipalJurosCorrecao, Me.lblPrincipal, Me.lblJurParc, Me.lblDtProrrogacao, Me.lblDtCompetencia, Me.lblDtDeposito})
        Me.GroupHeader1.Height = 0.15625!
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'lblParcela
        '
        Me.lblParcela.Height = 0.1354167!
        Me.lblParcela.HyperLink = Nothing
        Me.lblParcela.Left = 0.04!
        Me.lblParcela.Name = "lblParcela"
        Me.lblParcela.Style = "font-size: 7pt; font-weight: bold; text-align: left"
        Me.lblParcela.Text = "Parcela"
        Me.lblParcela.Top = 0.005874957!
        Me.lblParcela.Visible = False
        Me.lblParcela.Width = 0.40062!
        '
        'lblDtVencimento
        '
        Me.lblDtVencimento.Height = 0.1354167!
        Me.lblDtVencimento.HyperLink = Nothing
        Me.lblDtVencimento.Left = 0.9827083!
        Me.lblDtVencimento.Name = "lblDtVencimento"
        Me.lblDtVencimento.Style = "font-size: 7pt; font-weight: bold; text-align: left"
        Me.lblDtVencimento.Text = "Dt Vencim"
        Me.lblDtVencimento.Top = 0.005874957!
        Me.lblDtVencimento.Visible = False
        Me.lblDtVencimento.Width = 0.51!
        '
        'lblValorParcela
        '
        Me.lblValorParcela.Height = 0.135!
        Me.lblValorParcela.HyperLink = Nothing
        Me.lblValorParcela.Left = 2.75875!
        Me.lblValorParcela.Name = "lblValorParcela"
        Me.lblValorParcela.Style = "font-size: 7pt; font-weight: bold; text-align: left"
        Me.lblValorParcela.Text = "Valor Parc."
        Me.lblValorParcela.Top = 0.0006666742!
        Me.lblValorParcela.Visible = False
        Me.lblValorParcela.Width = 0.625!
        '
        'lblDtRecebimento
        '
        Me.lblDtRecebimento.Height = 0.1354167!
        Me.lblDtRecebimento.HyperLink = Nothing
        Me.lblDtRecebimento.Left = 1.524375!
        Me.lblDtRecebimento.Name = "lblDtRecebimento"
        Me.lblDtRecebimento.Style = "font-size: 7pt; font-weight: bold; text-align: left"
        Me.lblDtRecebimento.Text = "Dt. Receb."
        Me.lblDtRecebimento.Top = 0.005874957!
        Me.lblDtRecebimento.Visible = False
        Me.lblDtRecebimento.Width = 0.51!
        '
        'lblPrincipalJuros
        '
        Me.lblPrincipalJuros.Height = 0.1354167!
        Me.lblPrincipalJuros.HyperLink = Nothing
        Me.lblPrincipalJuros.Left = 4.571251!
        Me.lblPrincipalJuros.Name = "lblPrincipalJuros"
        Me.lblPrincipalJuros.Style = "font-size: 7pt; font-weight: bold; text-align: right"
        Me.lblPrincipalJuros.Text = "Princ + Juros"
        Me.lblPrincipalJuros.Top = 0.005874957!
        Me.lblPrincipalJuros.Visible = False
        Me.lblPrincipalJuros.Width = 0.6499999!
        '
        'lblCorrecao
        '
        Me.lblCorrecao.Height = 0.1354167!
        Me.lblCorrecao.HyperLink = Nothing
        Me.lblCorrecao.Left = 4.550417!
        Me.lblCorrecao.Name = "lblCorrecao"
        Me.lblCorrecao.Style = "font-size: 7pt; font-weight: bold; text-align: right"
        Me.lblCorrecao.Text = "Correção"
        Me.lblCorrecao.Top = 0.0006666742!
        Me.lblCorrecao.Visible = False
        Me.lblCorrecao.Width = 0.5!
        '
        'lblMulta
        '
        Me.lblMulta.Height = 0.1354167!
        Me.lblMulta.HyperLink = Nothing
        Me.lblMulta.Left = 5.185835!
        Me.lblMulta.Name = "lblMulta"
        Me.lblMulta.Style = "font-size: 7pt; font-weight: bold; text-align: right"
        Me.lblMulta.Text = "Multa"
        Me.lblMulta.Top = 0.005874957!
        Me.lblMulta.Visible = False
        Me.lblMulta.Width = 0.45!
        '
        'lblJurosPorAtraso
        '
        Me.lblJurosPorAtraso.Height = 0.1354167!
        Me.lblJurosPorAtraso.HyperLink = Nothing
        Me.lblJurosPorAtraso.Left = 5.618126!
        Me.lblJurosPorAtraso.Name = "lblJurosPorAtraso"
        Me.lblJurosPorAtraso.Style = "font-size: 7pt; font-weight: bold; text-align: right"
        Me.lblJurosPorAtraso.Text = "Juros Atr."
        Me.lblJurosPorAtraso.Top = 0.005874957!
        Me.lblJurosPorAtraso.Visible = False
        Me.lblJurosPorAtraso.Width = 0.5!
        '
        'lblAcrescimo
        '
        Me.lblAcrescimo.Height = 0.1354167!
        Me.lblAcrescimo.HyperLink = Nothing
        Me.lblAcrescimo.Left = 5.935834!
        Me.lblAcrescimo.Name = "lblAcrescimo"
        Me.lblAcrescimo.Style = "font-size: 7pt; font-weight: bold; text-align: right"
        Me.lblAcrescimo.Text = "Acrés."
        Me.lblAcrescimo.Top = 0.005874957!
        Me.lblAcrescimo.Visible = False
        Me.lblAcrescimo.Width = 0.375!
        '
        'lblResiduo
        '
        Me.lblResiduo.Height = 0.1354167!
        Me.lblResiduo.HyperLink = Nothing
        Me.lblResiduo.Left = 7.128541!
        Me.lblResiduo.Name = "lblResiduo"
        Me.lblResiduo.Style = "font-size: 7pt; font-weight: bold; text-align: right"
        Me.lblResiduo.Text = "Resíduo"
        Me.lblResiduo.Top = 0.005874957!
        Me.lblResiduo.Visible = False
        Me.lblResiduo.Width = 0.51!
        '
        'lblDescontoPorAntecipacao
        '
        Me.lblDescontoPorAntecipacao.Height = 0.1354167!
        Me.lblDescontoPorAntecipacao.HyperLink = Nothing
        Me.lblDescontoPorAntecipacao.Left = 6.763959!
        Me.lblDescontoPorAntecipacao.Name = "lblDescontoPorAntecipacao"
        Me.lblDescontoPorAntecipacao.Style = "font-size: 7pt; font-weight: bold; text-align: right"
        Me.lblDescontoPorAntecipacao.Text = "Desc. Ant"
        Me.lblDescontoPorAntecipacao.Top = 0.005874957!
        Me.lblDescontoPorAntecipacao.Visible = False
        Me.lblDescontoPorAntecipacao.Width = 0.5208333!
        '
        'lblCorrecaoPorAtraso
        '
        Me.lblCorrecaoPorAtraso.Height = 0.1354167!
        Me.lblCorrecaoPorAtraso.HyperLink = Nothing
        Me.lblCorrecaoPorAtraso.Left = 7.49625!
        Me.lblCorrecaoPorAtraso.Name = "lblCorrecaoPorAtraso"
        Me.lblCorrecaoPorAtraso.Style = "font-size: 7pt; font-weight: bold; text-align: right"
        Me.lblCorrecaoPorAtraso.Text = "Corr. Atr."
        Me.lblCorrecaoPorAtraso.Top = 0.005874957!
        Me.lblCorrecaoPorAtraso.Visible = False
        Me.lblCorrecaoPorAtraso.Width = 0.5!
        '
        'lblOutros
        '
        Me.lblOutros.Height = 0.13125!
        Me.lblOutros.HyperLink = Nothing
        Me.lblOutros.Left = 6.279584!
        Me.lblOutros.Name = "lblOutros"
        Me.lblOutros.Style = "font-size: 7pt; font-weight: bold; text-align: right"
        Me.lblOutros.Text = "Outros"
        Me.lblOutros.Top = 0.005874957!
        Me.lblOutros.Visible = False
        Me.lblOutros.Width = 0.4555559!
        '
        'lblDescricao
        '
        Me.lblDescricao.Height = 0.1354167!
        Me.lblDescricao.HyperLink = Nothing
        Me.lblDescricao.Left = 0.4775!
        Me.lblDescricao.Name = "lblDescricao"
        Me.lblDescricao.Style = "font-size: 7pt; font-weight: bold; text-align: left"
        Me.lblDescricao.Text = "Descrição"
        Me.lblDescricao.Top = 0.005874957!
        Me.lblDescricao.Visible = False
        Me.lblDescricao.Width = 0.71875!
        '
        'lblPrincipalJurosCorrecao
        '
        Me.lblPrincipalJurosCorrecao.Height = 0.135!
        Me.lblPrincipalJurosCorrecao.HyperLink = Nothing
        Me.lblPrincipalJurosCorrecao.Left = 2.029583!
        Me.lblPrincipalJurosCorrecao.Name = "lblPrincipalJurosCorrecao"
        Me.lblPrincipalJurosCorrecao.Style = "font-size: 7pt; font-weight: bold; text-align: right; ddo-char-set: 1"
        Me.lblPrincipalJurosCorrecao.Text = "Valor da Parc."
        Me.lblPrincipalJurosCorrecao.Top = 0.0006666742!
        Me.lblPrincipalJurosCorrecao.Width = 0.7!
        '
        'lblPrincipal
        '
        Me.lblPrincipal.Height = 0.125!
        Me.lblPrincipal.HyperLink = Nothing
        Me.lblPrincipal.Left = 3.404583!
        Me.lblPrincipal.Name = "lblPrincipal"
        Me.lblPrincipal.RightToLeft = True
        Me.lblPrincipal.Style = "font-size: 7pt; font-weight: bold; text-align: right"
        Me.lblPrincipal.Text = "Principal"
        Me.lblPrincipal.Top = 0.0006666742!
        Me.lblPrincipal.Visible = False
        Me.lblPrincipal.Width = 0.6499999!
        '
        'lblJurParc
        '
        Me.lblJurParc.Height = 0.135!
        Me.lblJurParc.HyperLink = Nothing
        Me.lblJurParc.Left = 3.956667!
        Me.lblJurParc.Name = "lblJurParc"
        Me.lblJurParc.RightToLeft = True
        Me.lblJurParc.Style = "font-size: 7pt; font-weight: bold; text-align: right"
        Me.lblJurParc.Text = "Juros parcela"
        Me.lblJurParc.Top = 0.005874999!
        Me.lblJurParc.Visible = False
        Me.lblJurParc.Width = 0.75!
        '
        'lblDtProrrogacao
        '
        Me.lblDtProrrogacao.Height = 0.1354167!
        Me.lblDtProrrogacao.HyperLink = Nothing
        Me.lblDtProrrogacao.Left = 1.08275!
        Me.lblDtProrrogacao.Name = "lblDtProrrogacao"
        Me.lblDtProrrogacao.Style = "font-size: 7pt; font-weight: bold; text-align: left"
        Me.lblDtProrrogacao.Text = "Dt Prorrog"
        Me.lblDtProrrogacao.Top = 0.005999997!
        Me.lblDtProrrogacao.Visible = False
        Me.lblDtProrrogacao.Width = 0.52!
        '
        'lblDtCompetencia
        '
        Me.lblDtCompetencia.Height = 0.1354167!
        Me.lblDtCompetencia.HyperLink = Nothing
        Me.lblDtCompetencia.Left = 1.08275!
        Me.lblDtCompetencia.Name = "lblDtCompetencia"
        Me.lblDtCompetencia.Style = "font-size: 7pt; font-weight: bold; text-align: left"
        Me.lblDtCompetencia.Text = "Competencia"
        Me.lblDtCompetencia.Top = 0.0!
        Me.lblDtCompetencia.Visible = False
        Me.lblDtCompetencia.Width = 0.52!
        '
        'lblDtDeposito
        '
        Me.lblDtDeposito.Height = 0.1354167!
        Me.lblDtDeposito.HyperLink = Nothing
        Me.lblDtDeposito.Left = 1.48875!
        Me.lblDtDeposito.Name = "lblDtDeposito"
        Me.lblDtDeposito.Style = "font-size: 7pt; font-weight: bold; text-align: left"
        Me.lblDtDeposito.Text = "Dt. Depós."
        Me.lblDtDeposito.Top = 0.005999997!
        Me.lblDtDeposito.Visible = False
        Me.lblDtDeposito.Width = 0.51!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lblSubTotalCustas, Me.txtTotalCustas, Me.txtSubTotalPrincipal})
        Me.GroupFooter1.Height = 0.17275!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'lblSubTotalCustas
        '
        Me.lblSubTotalCustas.Height = 0.135!
        Me.lblSubTotalCustas.HyperLink = Nothing
        Me.lblSubTotalCustas.Left = 0.03399992!
        Me.lblSubTotalCustas.Name = "lblSubTotalCustas"
        Me.lblSubTotalCustas.RightToLeft = True
        Me.lblSubTotalCustas.Style = "font-size: 7pt; font-weight: bold; text-align: right; ddo-char-set: 1"
        Me.lblSubTotalCustas.Text = "Sub total custa(s):"
        Me.lblSubTotalCustas.Top = 0.0!
        Me.lblSubTotalCustas.Width = 1.49!
        '
        'txtTotalCustas
        '
        Me.txtTotalCustas.DataField = "subTotalCustas"
        Me.txtTotalCustas.Height = 0.135!
        Me.txtTotalCustas.Left = 3.671!
        Me.txtTotalCustas.Name = "txtTotalCustas"
        Me.txtTotalCustas.Style = "font-size: 6.75pt; font-weight: bold; text-align: right;"
        Me.txtTotalCustas.SummaryGroup = "GroupHeader1"
        Me.txtTotalCustas.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalCustas.Text = Nothing
        Me.txtTotalCustas.Top = 0.0!
        Me.txtTotalCustas.Width = 0.6000001!
        Me.txtTotalCustas.OutputFormat = CStr(resources.GetObject("FormataValorDuasCasas"))
        '
        'txtSubTotalPrincipal
        '
        Me.txtSubTotalPrincipal.DataField = "subTotalPrincipal"
        Me.txtSubTotalPrincipal.Height = 0.135!
        Me.txtSubTotalPrincipal.Left = 5.821!
        Me.txtSubTotalPrincipal.Name = "txtSubTotalPrincipal"
        Me.txtSubTotalPrincipal.Style = "font-size: 6.75pt; font-weight: bold; text-align: right"
        Me.txtSubTotalPrincipal.SummaryGroup = "GroupHeader1"
        Me.txtSubTotalPrincipal.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtSubTotalPrincipal.Text = Nothing
        Me.txtSubTotalPrincipal.Top = 0.0!
        Me.txtSubTotalPrincipal.Width = 0.6499999!
        Me.txtSubTotalPrincipal.OutputFormat = CStr(resources.GetObject("FormataValorDuasCasas"))
        '
        'rptCustaExtratoSub
        '
        Me.MasterReport = False
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.PrintWidth = 8.125!
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detalhe)
        Me.Sections.Add(Me.GroupFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" &
            "l; font-size: 10pt; color: Black; text-align: left; vertical-align: top; ddo-cha" &
            "r-set: 1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtParcela, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDtVencimento, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtValorParcela, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDtRecebimento, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrincipalJuros, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCorrecao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMulta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtJurosPorAtraso, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAcrescimo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOutros, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDescontoPorAntecipacao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtResiduo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCorrecaoPorAtraso, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDescricao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrincipalJurosCorrecao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrincipal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtJurosParcela, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDtProrrogacao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDtCompetencia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDtDeposito, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblParcela, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDtVencimento, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblValorParcela, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDtRecebimento, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPrincipalJuros, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorrecao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMulta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblJurosPorAtraso, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAcrescimo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblResiduo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDescontoPorAntecipacao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorrecaoPorAtraso, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblOutros, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDescricao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPrincipalJurosCorrecao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPrincipal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblJurParc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDtProrrogacao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDtCompetencia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDtDeposito, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSubTotalCustas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalCustas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSubTotalPrincipal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Private WithEvents Detalhe As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents txtParcela As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtDtVencimento As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtValorParcela As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtDtRecebimento As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtPrincipalJuros As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtCorrecao As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtMulta As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtJurosPorAtraso As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtAcrescimo As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtOutros As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtDescontoPorAntecipacao As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtResiduo As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtCorrecaoPorAtraso As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtDescricao As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtPrincipalJurosCorrecao As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtPrincipal As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtJurosParcela As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtDtProrrogacao As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtDtCompetencia As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtDtDeposito As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupHeader1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents lblParcela As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblDtVencimento As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblValorParcela As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblDtRecebimento As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblPrincipalJuros As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblCorrecao As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblMulta As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblJurosPorAtraso As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblAcrescimo As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblResiduo As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblDescontoPorAntecipacao As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblCorrecaoPorAtraso As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblOutros As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblDescricao As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblPrincipalJurosCorrecao As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblPrincipal As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblJurParc As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblDtProrrogacao As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblDtCompetencia As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblDtDeposito As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents lblSubTotalCustas As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtTotalCustas As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtSubTotalPrincipal As GrapeCity.ActiveReports.SectionReportModel.TextBox
End Class
