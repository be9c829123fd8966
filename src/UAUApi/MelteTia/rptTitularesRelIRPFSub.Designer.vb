Imports UAUApi
Imports System.Resources

Namespace Global.MelteTia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class rptTitularesRelIRPFSub
    Inherits GrapeCity.ActiveReports.SectionReport

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Private WithEvents PageHeader As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Detail As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PageFooter As GrapeCity.ActiveReports.SectionReportModel.PageFooter

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As ResourceManager = New ResourceManager(GetType(rptTitularesRelIRPFSub))
        Me.PageHeader = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.Detail = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Label16 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblCNPJCPFTitular = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblPorcentagemTitular = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblNomeClienteTitular = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtNomeClienteTitular = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCNPJCPFTitular = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtPorcentTitular = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PageFooter = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.GroupHeader1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.lblDadosClienteTitular = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCNPJCPFTitular, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPorcentagemTitular, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblNomeClienteTitular, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNomeClienteTitular, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCNPJCPFTitular, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPorcentTitular, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDadosClienteTitular, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader
        '
        Me.PageHeader.Height = 0.0!
        Me.PageHeader.Name = "PageHeader"
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Label16, Me.lblCNPJCPFTitular, Me.lblPorcentagemTitular, Me.lblNomeClienteTitular, Me.Label3, Me.Label4, Me.Line1, Me.txtNomeClienteTitular, Me.txtCNPJCPFTitular, Me.txtPorcentTitular})
        Me.Detail.Height = 0.78125!
        Me.Detail.Name = "Detail"
        '
        'Label16
        '
        Me.Label16.Height = 0.2!
        Me.Label16.HyperLink = Nothing
        Me.Label16.Left = 1.136!
        Me.Label16.Name = "Label16"
        Me.Label16.Style = ""
        Me.Label16.Text = ":"
        Me.Label16.Top = 0.07700001!
        Me.Label16.Width = 0.083!
        '
        'lblCNPJCPFTitular
        '
        Me.lblCNPJCPFTitular.DataField = ""
        Me.lblCNPJCPFTitular.Height = 0.2!
        Me.lblCNPJCPFTitular.HyperLink = Nothing
        Me.lblCNPJCPFTitular.Left = 5.1999933E-02!
        Me.lblCNPJCPFTitular.Name = "lblCNPJCPFTitular"
        Me.lblCNPJCPFTitular.Style = "color: Black; font-size: 8.5pt; font-weight: bold; ddo-char-set: 1"
        Me.lblCNPJCPFTitular.Text = "CNPJ/CPF"
        Me.lblCNPJCPFTitular.Top = 0.277!
        Me.lblCNPJCPFTitular.Width = 1.084!
        '
        'lblPorcentagemTitular
        '
        Me.lblPorcentagemTitular.DataField = ""
        Me.lblPorcentagemTitular.Height = 0.2!
        Me.lblPorcentagemTitular.HyperLink = Nothing
        Me.lblPorcentagemTitular.Left = 5.1999933E-02!
        Me.lblPorcentagemTitular.Name = "lblPorcentagemTitular"
        Me.lblPorcentagemTitular.Style = "color: Black; font-size: 8.5pt; font-weight: bold; ddo-char-set: 1"
        Me.lblPorcentagemTitular.Text = "Porcentagem"
        Me.lblPorcentagemTitular.Top = 0.4770001!
        Me.lblPorcentagemTitular.Width = 1.084!
        '
        'lblNomeClienteTitular
        '
        Me.lblNomeClienteTitular.DataField = ""
        Me.lblNomeClienteTitular.Height = 0.2!
        Me.lblNomeClienteTitular.HyperLink = Nothing
        Me.lblNomeClienteTitular.Left = 5.1999933E-02!
        Me.lblNomeClienteTitular.Name = "lblNomeClienteTitular"
        Me.lblNomeClienteTitular.Style = "color: Black; font-size: 8.5pt; font-weight: bold; ddo-char-set: 1"
        Me.lblNomeClienteTitular.Text = "Nome do cliente"
        Me.lblNomeClienteTitular.Top = 0.07700001!
        Me.lblNomeClienteTitular.Width = 1.084!
        '
        'Label3
        '
        Me.Label3.Height = 0.2!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 1.136!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = ""
        Me.Label3.Text = ":"
        Me.Label3.Top = 0.277!
        Me.Label3.Width = 0.083!
        '
        'Label4
        '
        Me.Label4.Height = 0.2!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 1.136!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = ""
        Me.Label4.Text = ":"
        Me.Label4.Top = 0.477!
        Me.Label4.Width = 0.083!
        '
        'Line1
        '
        Me.Line1.Height = 0.0!
        Me.Line1.Left = 0.0!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.747!
        Me.Line1.Width = 8.04!
        Me.Line1.X1 = 0.0!
        Me.Line1.X2 = 8.04!
        Me.Line1.Y1 = 0.747!
        Me.Line1.Y2 = 0.747!
        '
        'txtNomeClienteTitular
        '
        Me.txtNomeClienteTitular.DataField = "nome_pes"
        Me.txtNomeClienteTitular.DistinctField = ""
        Me.txtNomeClienteTitular.Height = 0.2!
        Me.txtNomeClienteTitular.Left = 1.219!
        Me.txtNomeClienteTitular.Name = "txtNomeClienteTitular"
        Me.txtNomeClienteTitular.Style = "color: Black; font-size: 8.5pt; ddo-char-set: 1"
        Me.txtNomeClienteTitular.SummaryGroup = ""
        Me.txtNomeClienteTitular.Text = Nothing
        Me.txtNomeClienteTitular.Top = 0.07700001!
        Me.txtNomeClienteTitular.Width = 6.821!
        '
        'txtCNPJCPFTitular
        '
        Me.txtCNPJCPFTitular.DataField = "cpf_pes"
        Me.txtCNPJCPFTitular.DistinctField = ""
        Me.txtCNPJCPFTitular.Height = 0.2!
        Me.txtCNPJCPFTitular.Left = 1.219!
        Me.txtCNPJCPFTitular.Name = "txtCNPJCPFTitular"
        Me.txtCNPJCPFTitular.Style = "color: Black; font-size: 8.5pt; ddo-char-set: 1"
        Me.txtCNPJCPFTitular.SummaryGroup = ""
        Me.txtCNPJCPFTitular.Text = Nothing
        Me.txtCNPJCPFTitular.Top = 0.277!
        Me.txtCNPJCPFTitular.Width = 6.821!
        '
        'txtPorcentTitular
        '
        Me.txtPorcentTitular.DataField = "PorcVenda"
        Me.txtPorcentTitular.DistinctField = ""
        Me.txtPorcentTitular.Height = 0.2!
        Me.txtPorcentTitular.Left = 1.219!
        Me.txtPorcentTitular.Name = "txtPorcentTitular"
        Me.txtPorcentTitular.OutputFormat = resources.GetString("txtPorcentTitular.OutputFormat")
        Me.txtPorcentTitular.Style = "color: Black; font-size: 8.5pt; ddo-char-set: 1"
        Me.txtPorcentTitular.SummaryGroup = ""
        Me.txtPorcentTitular.Text = Nothing
        Me.txtPorcentTitular.Top = 0.477!
        Me.txtPorcentTitular.Width = 6.821!
        '
        'PageFooter
        '
        Me.PageFooter.Height = 0.01041667!
        Me.PageFooter.Name = "PageFooter"
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lblDadosClienteTitular})
        Me.GroupHeader1.Height = 0.2499998!
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'lblDadosClienteTitular
        '
        Me.lblDadosClienteTitular.DataField = ""
        Me.lblDadosClienteTitular.Height = 0.186!
        Me.lblDadosClienteTitular.HyperLink = Nothing
        Me.lblDadosClienteTitular.Left = 0.052!
        Me.lblDadosClienteTitular.Name = "lblDadosClienteTitular"
        Me.lblDadosClienteTitular.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-a" &
            "lign: left; ddo-char-set: 1"
        Me.lblDadosClienteTitular.Text = "Dados do cliente titular"
        Me.lblDadosClienteTitular.Top = 0.0!
        Me.lblDadosClienteTitular.Width = 1.447!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Height = 0.0!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'rptTitularesRelIRPFSub
        '
        Me.MasterReport = False
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.PrintWidth = 8.05125!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; fo" &
                    "nt-size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic" &
                    "", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCNPJCPFTitular, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPorcentagemTitular, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblNomeClienteTitular, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNomeClienteTitular, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCNPJCPFTitular, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPorcentTitular, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDadosClienteTitular, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents GroupHeader1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents lblDadosClienteTitular As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblNomeClienteTitular As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblCNPJCPFTitular As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblPorcentagemTitular As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label16 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Line1 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents txtNomeClienteTitular As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtCNPJCPFTitular As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtPorcentTitular As GrapeCity.ActiveReports.SectionReportModel.TextBox

End Class
End Namespace
