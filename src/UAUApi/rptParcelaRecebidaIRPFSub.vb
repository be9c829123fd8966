' A section report that prints one line per installment row, showing type, description, number,
' payment date, due date and value. Rows are grouped on ChaveVenda. Each group opens with a title
' and column headings and closes with a subtotal of Valor_PrcVenda. InitializeComponent builds
' every control in the constructor, so ajustaDataIRPF only takes effect when called on a
' constructed instance.
Imports Microsoft.VisualBasic
Imports System
Imports System.ComponentModel
Imports System.Collections.Generic
Imports UAU.Geral.AppService
Imports System.Data
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section

''' <summary>
''' Page header and footer have zero height, so only group and detail sections print.
''' </summary>
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class rptParcelaRecebidaIRPFSub
    Inherits SectionReport

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents PageHeader As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Detail As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PageFooter As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptParcelaRecebidaIRPFSub))
        Me.PageHeader = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.Detail = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.txtField = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox5 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PageFooter = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.GroupHeader1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.lblDadosClienteTitular = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblNomeClienteTitular = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line2 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.TextBox4 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.TextBox6 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        CType(Me.txtField, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDadosClienteTitular, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblNomeClienteTitular, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader
        '
        Me.PageHeader.Height = 0.0!
        Me.PageHeader.Name = "PageHeader"
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtField, Me.TextBox1, Me.TextBox2, Me.TextBox3, Me.TextBox5, Me.TextBox6})
        Me.Detail.Height = 0.22!
        Me.Detail.Name = "Detail"
        '
        'txtField
        '
        Me.txtField.DataField = "Tipo_prc"
        Me.txtField.DistinctField = ""
        Me.txtField.Height = 0.2!
        Me.txtField.Left = 0.02!
        Me.txtField.Name = "txtField"
        Me.txtField.Style = "color: Black; font-size: 8.5pt; ddo-char-set: 1"
        Me.txtField.SummaryGroup = ""
        Me.txtField.Text = Nothing
        Me.txtField.Top = 0.0!
        Me.txtField.Width = 0.678!
        '
        'TextBox1
        '
        Me.TextBox1.DataField = "Valor_PrcVenda"
        Me.TextBox1.DistinctField = ""
        Me.TextBox1.Height = 0.2!
        Me.TextBox1.Left = 6.015!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.OutputFormat = resources.GetString("TextBox1.OutputFormat")
        Me.TextBox1.RightToLeft = True
        Me.TextBox1.Style = "color: Black; font-size: 8.5pt; ddo-char-set: 1"
        Me.TextBox1.SummaryGroup = ""
        Me.TextBox1.Text = Nothing
        Me.TextBox1.Top = 0.0!
        Me.TextBox1.Width = 1.261!
        '
        'TextBox2
        '
        Me.TextBox2.DataField = "dataPror_prc"
        Me.TextBox2.DistinctField = ""
        Me.TextBox2.Height = 0.2!
        Me.TextBox2.Left = 3.705999!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.OutputFormat = resources.GetString("TextBox2.OutputFormat")
        Me.TextBox2.Style = "color: Black; font-size: 8.5pt; ddo-char-set: 1"
        Me.TextBox2.SummaryGroup = ""
        Me.TextBox2.Text = Nothing
        Me.TextBox2.Top = 4.470348E-08!
        Me.TextBox2.Width = 1.084!
        '
        'TextBox3
        '
        Me.TextBox3.DataField = "NumParc_prc"
        Me.TextBox3.DistinctField = ""
        Me.TextBox3.Height = 0.2!
        Me.TextBox3.Left = 2.741999!
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Style = "color: Black; font-size: 8.5pt; ddo-char-set: 1"
        Me.TextBox3.SummaryGroup = ""
        Me.TextBox3.Text = Nothing
        Me.TextBox3.Top = 2.980232E-08!
        Me.TextBox3.Width = 0.9169999!
        '
        'TextBox5
        '
        Me.TextBox5.DataField = "Descricao_par"
        Me.TextBox5.DistinctField = ""
        Me.TextBox5.Height = 0.2!
        Me.TextBox5.Left = 0.738!
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Style = "color: Black; font-size: 8.5pt; ddo-char-set: 1"
        Me.TextBox5.SummaryGroup = ""
        Me.TextBox5.Text = Nothing
        Me.TextBox5.Top = 0.0!
        Me.TextBox5.Width = 1.942!
        '
        'PageFooter
        '
        Me.PageFooter.Height = 0.0!
        Me.PageFooter.Name = "PageFooter"
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lblDadosClienteTitular, Me.lblNomeClienteTitular, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Line2, Me.Label6})
        Me.GroupHeader1.DataField = "ChaveVenda"
        Me.GroupHeader1.Height = 0.44!
        Me.GroupHeader1.Name = "GroupHeader1"
        Me.GroupHeader1.RepeatStyle = GrapeCity.ActiveReports.SectionReportModel.RepeatStyle.OnPage
        '
        'lblDadosClienteTitular
        '
        Me.lblDadosClienteTitular.Height = 0.186!
        Me.lblDadosClienteTitular.HyperLink = Nothing
        Me.lblDadosClienteTitular.Left = 0.02!
        Me.lblDadosClienteTitular.Name = "lblDadosClienteTitular"
        Me.lblDadosClienteTitular.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-a" &
    "lign: left; ddo-char-set: 1"
        Me.lblDadosClienteTitular.Text = "Detalhamento dos valores pagos no ano base"
        Me.lblDadosClienteTitular.Top = 0.0!
        Me.lblDadosClienteTitular.Width = 2.846!
        '
        'lblNomeClienteTitular
        '
        Me.lblNomeClienteTitular.Height = 0.2!
        Me.lblNomeClienteTitular.HyperLink = Nothing
        Me.lblNomeClienteTitular.Left = 0.02!
        Me.lblNomeClienteTitular.Name = "lblNomeClienteTitular"
        Me.lblNomeClienteTitular.Style = "color: Black; font-size: 8.5pt; font-weight: bold; ddo-char-set: 1"
        Me.lblNomeClienteTitular.Text = "Parcela"
        Me.lblNomeClienteTitular.Top = 0.236!
        Me.lblNomeClienteTitular.Width = 0.678!
        '
        'Label1
        '
        Me.Label1.Height = 0.2!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 3.705999!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "color: Black; font-size: 8.5pt; font-weight: bold; ddo-char-set: 1"
        Me.Label1.Text = "Dt. Pagamento"
        Me.Label1.Top = 0.236!
        Me.Label1.Width = 1.084!
        '
        'Label2
        '
        Me.Label2.Height = 0.2!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 2.741999!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "color: Black; font-size: 8.5pt; font-weight: bold; ddo-char-set: 1"
        Me.Label2.Text = "Nº parcela"
        Me.Label2.Top = 0.236!
        Me.Label2.Width = 0.9169999!
        '
        'Label3
        '
        Me.Label3.Height = 0.2!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 0.738!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "color: Black; font-size: 8.5pt; font-weight: bold; ddo-char-set: 1"
        Me.Label3.Text = "Descrição parcela"
        Me.Label3.Top = 0.236!
        Me.Label3.Width = 1.942!
        '
        'Label4
        '
        Me.Label4.Height = 0.2!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 6.015!
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = True
        Me.Label4.Style = "color: Black; font-size: 8.5pt; font-weight: bold; ddo-char-set: 1"
        Me.Label4.Text = "Valor"
        Me.Label4.Top = 0.236!
        Me.Label4.Width = 1.261!
        '
        'Line2
        '
        Me.Line2.Height = 0.0!
        Me.Line2.Left = 0.0!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.426!
        Me.Line2.Width = 8.04!
        Me.Line2.X1 = 0.0!
        Me.Line2.X2 = 8.04!
        Me.Line2.Y1 = 0.426!
        Me.Line2.Y2 = 0.426!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.TextBox4, Me.Line1, Me.Label5})
        Me.GroupFooter1.Height = 0.22!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'TextBox4
        '
        Me.TextBox4.DataField = "Valor_PrcVenda"
        Me.TextBox4.DistinctField = ""
        Me.TextBox4.Height = 0.2!
        Me.TextBox4.Left = 6.015!
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.OutputFormat = resources.GetString("TextBox4.OutputFormat")
        Me.TextBox4.RightToLeft = True
        Me.TextBox4.Style = "color: Black; font-size: 8.5pt; ddo-char-set: 1"
        Me.TextBox4.SummaryGroup = "GroupHeader1"
        Me.TextBox4.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.TextBox4.Text = Nothing
        Me.TextBox4.Top = 0.0!
        Me.TextBox4.Width = 1.261!
        '
        'Line1
        '
        Me.Line1.Height = 0.0!
        Me.Line1.Left = 0.0!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.012!
        Me.Line1.Width = 8.04!
        Me.Line1.X1 = 0.0!
        Me.Line1.X2 = 8.04!
        Me.Line1.Y1 = 0.012!
        Me.Line1.Y2 = 0.012!
        '
        'Label5
        '
        Me.Label5.Height = 0.2!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 4.749!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "color: Black; font-size: 8.5pt; font-weight: bold; ddo-char-set: 1"
        Me.Label5.Text = "Pago em ano base:"
        Me.Label5.Top = 0.01999997!
        Me.Label5.Width = 1.188!
        '
        'Label6
        '
        Me.Label6.Height = 0.2!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 4.853!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "color: Black; font-size: 8.5pt; font-weight: bold; ddo-char-set: 1"
        Me.Label6.Text = "Dt. Vencimento"
        Me.Label6.Top = 0.236!
        Me.Label6.Width = 1.084!
        '
        'TextBox6
        '
        Me.TextBox6.DataField = "data_prc"
        Me.TextBox6.DistinctField = ""
        Me.TextBox6.Height = 0.2!
        Me.TextBox6.Left = 4.853!
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.OutputFormat = resources.GetString("TextBox6.OutputFormat")
        Me.TextBox6.Style = "color: Black; font-size: 8.5pt; ddo-char-set: 1"
        Me.TextBox6.SummaryGroup = ""
        Me.TextBox6.Text = Nothing
        Me.TextBox6.Top = 4.470348E-08!
        Me.TextBox6.Width = 1.084!
        '
        'rptParcelaRecebidaIRPFSub
        '
        Me.MasterReport = False
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.PrintWidth = 8.029416!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal" &
            "; font-size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" &
            "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtField, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDadosClienteTitular, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblNomeClienteTitular, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    ''' <summary>
    ''' A new group starts whenever ChaveVenda changes, so rows must arrive sorted by sale.
    ''' Otherwise one sale splits into several groups with separate totals. The header repeats on
    ''' every page.
    ''' </summary>
    Private WithEvents GroupHeader1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents lblDadosClienteTitular As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblNomeClienteTitular As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' Bound to Tipo_prc and shown under the "Parcela" heading at the same left edge and width.
    ''' </summary>
    Private WithEvents txtField As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Shares Left 6.015 and width 1.261 with heading Label4 and footer subtotal TextBox4, so
    ''' moving one column means moving all three.
    ''' </summary>
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Sits under Label1 at Left 3.706 with width 1.084, and Label1 is the heading that
    ''' ajustaDataIRPF rewrites.
    ''' </summary>
    Private WithEvents TextBox2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox5 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Subtotal of Valor_PrcVenda for one sale; it resets at each GroupHeader1 break.
    ''' </summary>
    Private WithEvents TextBox4 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line2 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line1 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' Bound to data_prc and placed under the "Dt. Vencimento" heading in Label6, which is also at
    ''' Left 4.853.
    ''' </summary>
    Private WithEvents TextBox6 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label

    ''' <summary>
    ''' Sets only the heading above the dataPror_prc column. The due-date heading and the bound data
    ''' field stay unchanged.
    ''' </summary>
    Public Sub ajustaDataIRPF(ByVal strNomeCampoData As String)
        ' Any string passed replaces the heading as given, because the argument is not checked.
        Label1.Text = strNomeCampoData
    End Sub


End Class
