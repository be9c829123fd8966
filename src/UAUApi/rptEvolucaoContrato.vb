' A section report that prints a contract header with its units and holders. On ReportStart it
' loads the company logo and stamps the company name, user, time and date. On DataInitialize it
' registers unbound fields, copies header values from dtCabecalho into them, and attaches the
' units and holders sub-reports. The caller must set dtCabecalho, dtUnidade, dtTitulares and
' Usuario before the report runs, because both handlers use them without null checks.
' PreencheCabecalho must run before the holders sub-report is built, because it sets the sale type
' that sub-report receives.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export.Pdf.Page
Imports GrapeCity.ActiveReports.SectionReportModel
Imports System.Configuration
Imports UAU.Geral.AppService

Public Class rptEvolucaoContrato
    Inherits GrapeCity.ActiveReports.SectionReport

    Private _CodigoEmpresaUauWeb As String
    Public Property CodigoEmpresaUauWeb As String
        Get
            Return _CodigoEmpresaUauWeb
        End Get
        Set(value As String)
            _CodigoEmpresaUauWeb = value
        End Set
    End Property

    Private _Usuario As String
    Public Property Usuario As String
        Get
            Return _Usuario
        End Get
        Set(value As String)
            _Usuario = value
        End Set
    End Property

    Private _NomeEmpresaUauWeb As String
    Public Property NomeEmpresaUauWeb As String
        Get
            Return _NomeEmpresaUauWeb
        End Get
        Set(value As String)
            _NomeEmpresaUauWeb = value
        End Set
    End Property
    ''' <summary>
    ''' Sale type read from the header row in PreencheCabecalho: 0 labels the header as a sale, 1 or
    ''' 2 as a rental. It stays 0 if no row is read, and it is passed to the holders sub-report's
    ''' constructor.
    ''' </summary>
    Private _tipoVenda As Byte

    Private _descricaoEmpreendimento As String
    Public Property DescricaoEmpreendimento As String
        Get
            Return _descricaoEmpreendimento
        End Get
        Set(value As String)
            _descricaoEmpreendimento = value
        End Set
    End Property

    Private _ConfigExtrato As DataSet
    Private WithEvents imgLogoEmp As GrapeCity.ActiveReports.SectionReportModel.Picture
    Private WithEvents txtHoras As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label43 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents LabelUsu As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtUsuarioRel As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents lblCabecalho As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtDataRelatorio As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtEmpresa As GrapeCity.ActiveReports.SectionReportModel.TextBox

    Private _DtUnidade As DataTable
    Public Property dtUnidade As DataTable
        Get
            Return _DtUnidade
        End Get
        Set(value As DataTable)
            _DtUnidade = value
        End Set
    End Property

    Private _DtCabecalho As DataTable
    Public Property dtCabecalho As DataTable
        Get
            Return _DtCabecalho
        End Get
        Set(value As DataTable)
            _DtCabecalho = value
        End Set
    End Property

    Private _DtTitulares As DataTable
    Public Property dtTitulares As DataTable
        Get
            Return _DtTitulares
        End Get
        Set(value As DataTable)
            _DtTitulares = value
        End Set
    End Property

    Private WithEvents sbrTitulares As GrapeCity.ActiveReports.SectionReportModel.SubReport
    Private WithEvents Line2 As GrapeCity.ActiveReports.SectionReportModel.Line

    Private bytOcultarPago As Byte = 0

    Private Sub rptResumoVenda_ReportStart(sender As Object, e As EventArgs) Handles MyBase.ReportStart

        ' The path is plain concatenation with no separator before the company code, so the
        ' CaminhoPastaLogotipos setting must end with one; for example, folder "C:\Logos\" plus
        ' code "12" gives "C:\Logos\12\logo.jpg".
        Dim caminhoLogoEmpresa = Utilitarios.GetLogoEmpresa(ConfigurationManager.AppSettings("CaminhoPastaLogotipos") + _CodigoEmpresaUauWeb + "\logo.jpg")
        ' The logo is only loaded when GetLogoEmpresa returns a non-empty path; otherwise the
        ' picture keeps its designed image.
        If Not (String.IsNullOrEmpty(caminhoLogoEmpresa)) Then
            Dim imgStream As System.IO.MemoryStream = Utilitarios.ImageToStream(caminhoLogoEmpresa)
            imgLogoEmp.Image = System.Drawing.Image.FromStream(imgStream)
        End If

        txtEmpresa.Text = NomeEmpresaUauWeb
        ' Throws if Usuario was never set, since ToUpper is called on the backing field directly.
        txtUsuarioRel.Text = _Usuario.ToUpper
        ' Components are not zero-padded, so 09:05:03 prints as "9:5:3".
        txtHoras.Text = Now.Hour & ":" & Now.Minute & ":" & Now.Second
        ' Uses the current culture's long date pattern and uppercases only its first character, so
        ' a lowercase weekday name from the culture starts with a capital.
        txtDataRelatorio.Text = Format(Now.Date, "Long Date").Substring(0, 1).ToUpper + Format(Now.Date, "Long Date").Substring(1)
    End Sub

    Private Sub rptResumoVenda_DataInitialize(sender As Object, e As EventArgs) Handles Me.DataInitialize
        Try
            ' Fields must exist before PreencheCabecalho indexes them by name, or that lookup
            ' fails.
            With Fields
                .Add("NumVenda")
                .Add("Endereco")
                .Add("nome_pes")
                .Add("Cidade")
                .Add("UF")
                .Add("CEP")
                .Add("DataVenda")
                .Add("Setor")
                .Add("FoneCom")
                .Add("FoneRes")
                .Add("FoneCel")
                .Add("DataCalc")
                .Add("ValorVenda")
                .Add("StatusVenda")
                .Add("Obra")

                .Add("mesReferencia")
                .Add("valorPrincipal")
                .Add("valorJuros")
                .Add("valorCorrecao")
                .Add("valorCorrecaoAtraso")
                .Add("valorJurosAtraso")
                .Add("valorMulta")
                .Add("valorRecebimento")
                .Add("valorSaldoDevedor")
                .Add("outrosValores")

            End With

            ' Must precede the holders sub-report below, which takes _tipoVenda as set here.
            PreencheCabecalho()

            ' An empty units table hides the whole holders-and-units group instead of attaching an
            ' empty sub-report; a null table throws.
            If dtUnidade.Rows.Count > 0 Then
                Dim unidadesSub As New rptUnidadesExtratoSub
                unidadesSub.DataSource = dtUnidade
                sbrUnidades.Report = unidadesSub
            Else
                GrpTitularesUnidades.Visible = False
            End If

            Dim titularesSub As New rptTitularesVendaSub(_tipoVenda)
            titularesSub.DataSource = dtTitulares
            sbrTitulares.Report = titularesSub

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Every row overwrites the same fields, so with several rows the last one wins. With no rows
    ''' the fields stay unset and _tipoVenda stays 0.
    ''' </summary>
    Private Sub PreencheCabecalho()
        For Each linha As DataRow In dtCabecalho.Rows
            Me.Fields("NumVenda").Value = linha("Num_ven").ToString
            Me.Fields("Endereco").Value = linha("Endereco_pend").ToString + " No. " + linha("NumEnd_pend").ToString
            Me.Fields("nome_pes").Value = Utilitarios.PrimeiraMaiuscula(linha("nome_pes").ToString)
            Me.Fields("Cidade").Value = linha("Cidade_pend").ToString
            Me.Fields("UF").Value = linha("UF_pend").ToString
            ' The CEP text is converted to a number and reformatted: "74000100" becomes
            ' "74000-100", and "7400010" becomes "07400-010" because a leading zero is restored.
            ' Empty or non-numeric text makes the conversion throw.
            Me.Fields("CEP").Value = CType(linha("CEP_pend").ToString, ULong).ToString("00000-000")
            ' "d" is the current culture's short date pattern.
            Me.Fields("DataVenda").Value = Format(linha("Data_ven"), "d")
            Me.Fields("Setor").Value = linha("Bairro_pend").ToString
            Me.Fields("FoneCom").Value = linha("FoneCom").ToString
            Me.Fields("FoneRes").Value = linha("FoneRes").ToString
            Me.Fields("FoneCel").Value = linha("FoneCel").ToString
            Me.Fields("ValorVenda").Value = linha("ValorVenda").ToString
            Me.Fields("StatusVenda").Value = linha("Status_Ven").ToString
            Me.Fields("Obra").Value = Utilitarios.PrimeiraMaiuscula(DescricaoEmpreendimento)
            ' Implicit conversion to Byte; a value outside 0 to 255 throws. Values other than 0, 1
            ' or 2 leave the labels with their designed text.
            _tipoVenda = linha("TipoVenda_Ven")
            Select Case _tipoVenda
                Case 0
                    lblVenda.Text = "Venda:"
                    lblDataVenda.Text = "Dt. Venda:"
                Case 1, 2
                    lblVenda.Text = "Aluguel:"
                    lblDataVenda.Text = "Dt. Aluguel:"
            End Select
        Next
    End Sub

    Private Sub GrpProd_Format(sender As Object, e As EventArgs) Handles GrpProd.Format

    End Sub


End Class
