' Shows a contract document as RTF in a report with one rich-text box in its detail band. A caller
' either loads a template file, whose bytes the sales-contract controller fills with company, site
' and proposal data, or passes finished RTF directly. Either way the text box is returned, and
' RetornarRTF reads its content back. The constructor's InitializeComponent call must run before
' any of these, since each one uses rtbDocumento.
Imports System.IO

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Public Class rptVisualizaDocumento
    Inherits GrapeCity.ActiveReports.SectionReport

    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Private WithEvents PageHeader As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Detail As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PageFooter As GrapeCity.ActiveReports.SectionReportModel.PageFooter

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptVisualizaDocumento))
        Me.PageHeader = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.Detail = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.PageFooter = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.rtbDocumento = New GrapeCity.ActiveReports.SectionReportModel.RichTextBox()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader
        '
        Me.PageHeader.Name = "PageHeader"
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.rtbDocumento})
        Me.Detail.Height = 3.03125!
        Me.Detail.Name = "Detail"
        '
        'PageFooter
        '
        Me.PageFooter.Name = "PageFooter"
        '
        'rtbDocumento
        '
        Me.rtbDocumento.AutoReplaceFields = True
        Me.rtbDocumento.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.rtbDocumento.Height = 2.906!
        Me.rtbDocumento.Left = 0.05200005!
        Me.rtbDocumento.Name = "rtbDocumento"
        Me.rtbDocumento.RTF = resources.GetString("rtbDocumento.RTF")
        Me.rtbDocumento.Top = 0.052!
        Me.rtbDocumento.Width = 6.573!
        '
        'rptVisualizaDocumento
        '
        Me.MasterReport = False
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.PrintWidth = 6.677!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; " &
            "font-size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" &
            "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Protected WithEvents rtbDocumento As GrapeCity.ActiveReports.SectionReportModel.RichTextBox


    ''' <summary>
    ''' Replaces the box's RTF with whatever PreencherContratoVenda returns for the file's bytes,
    ''' passing -1 as its last argument. Any exception, such as a missing file, propagates to the
    ''' caller.
    ''' </summary>
    Public Function CarregarModeloContrato(documento As String, empresa As Integer, obra As String, numProposta As Integer, PreencheVazio As Boolean, preencherDocumento As Boolean) As GrapeCity.ActiveReports.SectionReportModel.RichTextBox
        'Carrega o Modelo
        Try
            Dim controle As New ContratoVenda.ContratoVendaController

            Dim imageFile As String = documento
            Dim buffer() As Byte
            Dim filesize As Long
            ' FileShare.Read lets other readers open the template meanwhile, and the Finally block
            ' disposes the stream even if reading fails.
            Dim read As FileStream = New FileStream(imageFile, FileMode.Open, FileAccess.Read, FileShare.Read)
            Try
                Dim r As BinaryReader = New BinaryReader(read)
                'get the size of the file
                filesize = New FileInfo(imageFile).Length
                'read it all in
                buffer = r.ReadBytes(Long.Parse(filesize))
            Finally
                If (read IsNot Nothing) Then
                    DirectCast(read, IDisposable).Dispose()
                End If
            End Try

            rtbDocumento.RTF = controle.PreencherContratoVenda(buffer, preencherDocumento, empresa, obra, numProposta, PreencheVazio, -1)
            Return rtbDocumento
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' The given RTF is shown unchanged, with no filling step.
    ''' </summary>
    Public Function CarregarModeloContratoRTF(rtfString As String) As GrapeCity.ActiveReports.SectionReportModel.RichTextBox
        'Carrega o Modelo
        Try
            rtbDocumento.RTF = rtfString
            Return rtbDocumento
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function RetornarRTF() As String
        Try
            Return rtbDocumento.RTF
        Catch ex As Exception
            Throw ex
        End Try
    End Function


End Class
