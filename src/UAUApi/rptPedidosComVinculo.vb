' Builds a linked-orders section report: the parameterized constructor fills the order header
' fields, ReportStart loads the company logo and fills the user, company and date fields from the
' properties' backing fields, and each Detail BeforePrint stretches the row lines to the section
' height. The three properties must be set before the report runs, since ReportStart reads them.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section

Partial Public Class rptPedidosComVinculo

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub rptPedidosComVinculo_DataInitialize(sender As Object, e As EventArgs) Handles Me.DataInitialize

    End Sub

    Public Sub New(intNumPedido As Integer, dtDataPedido As Date, strObra As String, strEndEntrega As String, strObsGerais As String)
        MyBase.New()
        InitializeComponent()

        ' The Integer is assigned to Text through Visual Basic's implicit conversion to String.
        txtNumPedido.Text = intNumPedido
        ' Gives day/month/year with 24-hour time, whatever the current culture.
        txtDtPedido.Text = Convert.ToDateTime(dtDataPedido).ToString("dd/MM/yyyy HH:mm:ss")
        txtObra.Text = strObra
        txtEndEntrega.Text = strEndEntrega
        txtObsGeral.Text = strObsGerais
    End Sub

    Private Sub rptPedidosComVinculo_FetchData(ByVal sender As Object, ByVal eArgs As GrapeCity.ActiveReports.SectionReport.FetchEventArgs) Handles Me.FetchData


    End Sub

    Dim bytOcultarPago As Byte = 0

    Private Sub rptExtrato_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart

        'Carrega logo da empresa a partir dos bytes
        Dim strCaminhoLogoEmpresa As String = System.Configuration.ConfigurationManager.AppSettings.Item("CaminhoPastaLogotipos") + _CodigoEmpresaUauWeb + "\logo.jpg"
        ' Any failure reading or decoding the logo is swallowed, so the report still renders
        ' without an image.
        Try
            Dim strBase64 As String = Utilitarios.GetLogoEmpresa(strCaminhoLogoEmpresa)
            ' An empty or Nothing result leaves the image control unchanged.
            If Not String.IsNullOrEmpty(strBase64) Then
                Dim imgBytes As System.Drawing.Image = System.Drawing.Image.FromStream(Utilitarios.ImageToStream(strBase64))

                Me.imgLogoEmp.Image = imgBytes
            End If
        Catch ex As Exception
            'Falha ao carregar o logo. Seguir sem o mesmo
        End Try

        ' This sits outside the Try, so a Nothing Usuario throws here and stops report start.
        txtSolicitante.Text = _Usuario.ToUpper()
        txtUsuarioRel.Text = _Usuario.ToUpper
        txtDescEmpAtiva.Text = _NomeEmpresaUauWeb.ToUpper
        ' Formats the current date as the culture's long date and uppercases only its first
        ' character.
        txtDtRelatorio.Text = Format(Now.Date, "Long Date").Substring(0, 1).ToUpper() + Format(Now.Date, "Long Date").Substring(1)
    End Sub


    Private Sub Detalhe_BeforePrint(sender As Object, e As EventArgs) Handles Detalhe.BeforePrint
        ' Line1 is moved to the bottom edge and the other lines end there, so the borders close
        ' even when the detail section grows.
        Line1.Y1 = Detalhe.Height
        Line1.Y2 = Detalhe.Height
        Line38.Y2 = Detalhe.Height
        Line40.Y2 = Detalhe.Height
        Line41.Y2 = Detalhe.Height
        Line43.Y2 = Detalhe.Height
        Line42.Y2 = Detalhe.Height
        Line47.Y2 = Detalhe.Height
        Line45.Y2 = Detalhe.Height
        Line46.Y2 = Detalhe.Height
        Line44.Y2 = Detalhe.Height
        Line48.Y2 = Detalhe.Height
        Line50.Y2 = Detalhe.Height
        Line52.Y2 = Detalhe.Height
        Line51.Y2 = Detalhe.Height
        Line53.Y2 = Detalhe.Height
        Line54.Y2 = Detalhe.Height
        Line49.Y2 = Detalhe.Height

    End Sub

#Region "Controles"

    ''' <summary>
    ''' ReportStart reads these through their backing fields.
    ''' </summary>
    Public Property CodigoEmpresaUauWeb() As String
    Public Property Usuario() As String
    Public Property NomeEmpresaUauWeb() As String

    Private WithEvents CabecalhoPagina As GrapeCity.ActiveReports.SectionReportModel.PageHeader

    Private WithEvents Detalhe As GrapeCity.ActiveReports.SectionReportModel.Detail

    Private WithEvents RodapePagina As GrapeCity.ActiveReports.SectionReportModel.PageFooter

#End Region

End Class
