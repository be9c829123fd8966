' Lays out a subreport that lists the people on a contract, one row each, showing type, contract
' percentage, billing-slip flag, code, name and CPF/CNPJ. The byte passed to the constructor picks
' sale or rental wording. ReportStart uses it to set the heading once. Detalhe_Format then
' rewrites each bound row's type label, formats the tax ID from the person type, and turns the
' billing flag into coded text.
Imports DDCssLib
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.SectionReportModel
Imports System.ComponentModel

''' <summary>
''' MasterReport is set to False, so this runs inside a host report. It prints the header once, one
''' detail row per data row, and then a zero-height footer.
''' </summary>
Public Class rptTitularesVendaSub
    Inherits SectionReport

    ''' <summary>
    ''' Read by both ReportStart and Detalhe_Format. The values 0, 3 and 4 pick sale wording and 1,
    ''' 2 and 5 pick rental wording; any other value leaves the designer text unchanged.
    ''' </summary>
    Private _tipoVenda As Byte
    Private txtTipo As TextBox
    Private txtEmiteBoleto As TextBox
    Private txtNome As TextBox
    Private txtCpfCnpj As TextBox
    Private WithEvents txtPorc As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupHeader1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblTitulo As GrapeCity.ActiveReports.SectionReportModel.Label
    Sub New()
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    'Microsoft Windows Report Designer generated code
    Sub New(ByVal tipoVenda As Byte)
        InitializeComponent()
        ' The parameterless constructor leaves this at 0, so those reports get the sale labels.
        _tipoVenda = tipoVenda
    End Sub

    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptTitularesVendaSub))
        Me.Detalhe = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.txtTipo = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtEmiteBoleto = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtNome = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCpfCnpj = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCodigo = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtPorc = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupHeader1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblTitulo = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        CType(Me.txtTipo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmiteBoleto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNome, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCpfCnpj, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCodigo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPorc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTitulo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detalhe
        '
        Me.Detalhe.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtTipo, Me.txtEmiteBoleto, Me.txtNome, Me.txtCpfCnpj, Me.txtCodigo, Me.txtPorc})
        Me.Detalhe.Height = 0.1564167!
        Me.Detalhe.Name = "Detalhe"
        '
        'txtTipo
        '
        Me.txtTipo.DataField = "Tipo_CVen"
        Me.txtTipo.DistinctField = ""
        Me.txtTipo.Height = 0.1354167!
        Me.txtTipo.Left = 0!
        Me.txtTipo.Name = "txtTipo"
        Me.txtTipo.Style = "color: Black; font-family: Courier New; font-size: 8pt; ddo-char-set: 1"
        Me.txtTipo.SummaryGroup = ""
        Me.txtTipo.Text = "1 - Não titular"
        Me.txtTipo.Top = 0!
        Me.txtTipo.Width = 1.428!
        '
        'txtEmiteBoleto
        '
        Me.txtEmiteBoleto.DataField = "EmiteBoleto_CVen"
        Me.txtEmiteBoleto.DistinctField = ""
        Me.txtEmiteBoleto.Height = 0.1354167!
        Me.txtEmiteBoleto.Left = 2.419!
        Me.txtEmiteBoleto.Name = "txtEmiteBoleto"
        Me.txtEmiteBoleto.Style = "color: Black; font-family: Courier New; font-size: 8pt; text-align: left"
        Me.txtEmiteBoleto.SummaryGroup = ""
        Me.txtEmiteBoleto.Text = "1 - Sim"
        Me.txtEmiteBoleto.Top = 0!
        Me.txtEmiteBoleto.Width = 0.76!
        '
        'txtNome
        '
        Me.txtNome.DataField = "Cliente"
        Me.txtNome.DistinctField = ""
        Me.txtNome.Height = 0.1354167!
        Me.txtNome.Left = 3.979!
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Style = "color: Black; font-family: Courier New; font-size: 8pt; text-align: left"
        Me.txtNome.SummaryGroup = ""
        Me.txtNome.Text = "Fran da Silva Sauro"
        Me.txtNome.Top = 0!
        Me.txtNome.Width = 2.665002!
        '
        'txtCpfCnpj
        '
        Me.txtCpfCnpj.DataField = "CpfCnpjCliente_CVen"
        Me.txtCpfCnpj.DistinctField = ""
        Me.txtCpfCnpj.Height = 0.1354167!
        Me.txtCpfCnpj.Left = 6.717001!
        Me.txtCpfCnpj.Name = "txtCpfCnpj"
        Me.txtCpfCnpj.Style = "color: Black; font-family: Courier New; font-size: 8pt; text-align: left"
        Me.txtCpfCnpj.SummaryGroup = ""
        Me.txtCpfCnpj.Text = "99.999.999.9999/99"
        Me.txtCpfCnpj.Top = 1.490116E-08!
        Me.txtCpfCnpj.Width = 1.314999!
        '
        'txtCodigo
        '
        Me.txtCodigo.DataField = "Cliente_CVen"
        Me.txtCodigo.DistinctField = ""
        Me.txtCodigo.Height = 0.1354167!
        Me.txtCodigo.Left = 3.294!
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.Style = "color: Black; font-family: Courier New; font-size: 8pt; text-align: left"
        Me.txtCodigo.SummaryGroup = ""
        Me.txtCodigo.Text = "757575"
        Me.txtCodigo.Top = 0!
        Me.txtCodigo.Width = 0.576!
        '
        'txtPorc
        '
        Me.txtPorc.DataField = "PorcTitular_Cven"
        Me.txtPorc.DistinctField = ""
        Me.txtPorc.Height = 0.1354167!
        Me.txtPorc.Left = 1.524!
        Me.txtPorc.Name = "txtPorc"
        Me.txtPorc.OutputFormat = resources.GetString("txtPorc.OutputFormat")
        Me.txtPorc.Style = "color: Black; font-family: Courier New; font-size: 8pt; text-align: left"
        Me.txtPorc.SummaryGroup = ""
        Me.txtPorc.Text = "0,00"
        Me.txtPorc.Top = 0!
        Me.txtPorc.Width = 0.76!
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Label4, Me.Label6, Me.Label7, Me.Label8, Me.Label9, Me.Label10, Me.lblTitulo})
        Me.GroupHeader1.DataField = ""
        Me.GroupHeader1.Height = 0.375!
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'Label4
        '
        Me.Label4.Height = 0.147!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 0!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 8pt; font-weight: bold; text-align: left"
        Me.Label4.Text = "Tipo"
        Me.Label4.Top = 0.217!
        Me.Label4.Width = 1.428!
        '
        'Label6
        '
        Me.Label6.Height = 0.147!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 1.524!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 8pt; font-weight: bold; text-align: left"
        Me.Label6.Text = "% Contrato"
        Me.Label6.Top = 0.217!
        Me.Label6.Width = 0.76!
        '
        'Label7
        '
        Me.Label7.Height = 0.147!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 2.419!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-size: 8pt; font-weight: bold; text-align: left"
        Me.Label7.Text = "Emite boleto"
        Me.Label7.Top = 0.217!
        Me.Label7.Width = 0.7710001!
        '
        'Label8
        '
        Me.Label8.Height = 0.147!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 3.294!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 8pt; font-weight: bold; text-align: left"
        Me.Label8.Text = "Código"
        Me.Label8.Top = 0.217!
        Me.Label8.Width = 0.5760002!
        '
        'Label9
        '
        Me.Label9.Height = 0.147!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 3.978999!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "font-size: 8pt; font-weight: bold; text-align: left"
        Me.Label9.Text = "Nome"
        Me.Label9.Top = 0.217!
        Me.Label9.Width = 2.665002!
        '
        'Label10
        '
        Me.Label10.Height = 0.147!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 6.717!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "font-size: 8pt; font-weight: bold; text-align: left"
        Me.Label10.Text = "CPF/CNPJ"
        Me.Label10.Top = 0.217!
        Me.Label10.Width = 0.5959997!
        '
        'lblTitulo
        '
        Me.lblTitulo.DataField = ""
        Me.lblTitulo.Height = 0.164!
        Me.lblTitulo.HyperLink = Nothing
        Me.lblTitulo.Left = 0!
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Style = "color: Black; font-size: 9.75pt; font-weight: bold; text-align: left; ddo-char-s" &
    "et: 0"
        Me.lblTitulo.Text = "Titular / Não Titular / Avalistas"
        Me.lblTitulo.Top = 0.00300001!
        Me.lblTitulo.Width = 7.313!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Height = 0!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'rptTitularesVendaSub
        '
        Me.MasterReport = False
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.9!
        Me.PageSettings.Margins.Left = 0.1!
        Me.PageSettings.Margins.Right = 0!
        Me.PageSettings.Margins.Top = 0.2!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.1!
        Me.PrintWidth = 8.125!
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detalhe)
        Me.Sections.Add(Me.GroupFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" &
            "l; font-size: 10pt; color: Black", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ital" &
            "ic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtTipo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmiteBoleto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNome, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCpfCnpj, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCodigo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPorc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTitulo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents txtCodigo As TextBox
    Private WithEvents Detalhe As Detail
    Private Sub Detalhe_Format(sender As Object, e As EventArgs) Handles Detalhe.Format

        ' With no value in the first field, no labels are rewritten and the bound values stay as
        ' they are.
        If (Not IsNothing(Fields(0).Value)) Then

            ' Any contract type not listed below leaves txtTipo showing the raw bound Tipo_CVen
            ' value.
            Select Case _tipoVenda
                'Venda
                Case 0, 3, 4
                    ' Codes 0 to 2 map to sale roles. For example, Tipo_CVen 1 with _tipoVenda 3
                    ' shows "1 - Não Titular".
                    Select Case Fields("Tipo_CVen").Value
                        Case "0"
                            txtTipo.Text = "0 - Titular"
                        Case "1"
                            txtTipo.Text = "1 - Não Titular"
                        Case "2"
                            txtTipo.Text = "2 - Avalista"
                    End Select

                    'Locação
                Case 1, 2, 5
                    ' Uses the same codes as the sale branch but with rental roles. For example,
                    ' Tipo_CVen 2 with _tipoVenda 5 shows "2 - Fiador".
                    Select Case Fields("Tipo_CVen").Value
                        Case "0"
                            txtTipo.Text = "0 - Locatário"
                        Case "1"
                            txtTipo.Text = "1 - Locatário Solidário"
                        Case "2"
                            txtTipo.Text = "2 - Fiador"
                    End Select

            End Select

            ' A null person type is written back as 0 so the formatter below always gets a value.
            If IsDBNull(Fields("TipoPesCliente_CVen").Value) Then Fields("TipoPesCliente_CVen").Value = 0

            ' Appending "" turns a null tax ID into an empty string before formatting.
            txtCpfCnpj.Text = Talledex.UAU.Comp.MetodosGerais.FormataCpfCnpj(Fields("CpfCnpjCliente_CVen").Value & "", Fields("TipoPesCliente_CVen").Value, False)

            ' The bound flag is used directly as the condition, so a true value shows "1 - Sim"
            ' and a false value shows "0 - Não".
            If Fields("EmiteBoleto_CVen").Value Then
                txtEmiteBoleto.Text = "1 - Sim"
            Else
                txtEmiteBoleto.Text = "0 - Não"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs once per report. Any other type keeps the designer's sale heading.
    ''' </summary>
    Private Sub rptTitularesVendaSub_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart

        ' Uses the same code groups as Detalhe_Format so the heading matches the row labels.
        ' ReportStart fires before any detail row is formatted.
        Select Case _tipoVenda
            Case 0, 3, 4
                lblTitulo.Text = "Titular / Não Titular / Avalistas"
            Case 1, 2, 5
                lblTitulo.Text = "Locatário / Locatário Solidário / Fiador"
        End Select

    End Sub
End Class
