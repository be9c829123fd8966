' Fetches registration-status pages for a CPF or CNPJ from the Receita Federal public site and
' writes extracted data into a caller-named database table. The flow is: load the consult page,
' fetch the captcha image as a stream, then post the typed captcha together with the document
' number. Every request shares the cookieContainer field, so these steps must run on one instance
' for the cookies set by earlier responses to be sent with the final post. The consult methods
' return raw HTML decoded as ISO-8859-1. The table methods build literal SQL, creating the table
' once and inserting one row per call.
Imports System.Net
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports Talledex.UAU.Repositorio

<ComClass()> _
Public Class GerSituacaoCadastral
    Implements IDisposable

    Private urlBase As String = "https://www.receita.fazenda.gov.br"
    Private urlGetCnpj As String = "/pessoajuridica/cnpj/cnpjreva/cnpjreva_solicitacao3.asp"
    Private urlPostCnpj As String = "/pessoajuridica/cnpj/cnpjreva/valida.asp"
    Private urlPostCaptchaCnpj As String = "/pessoajuridica/cnpj/cnpjreva/captcha/gerarCaptcha.asp"

    Private urlGetCPF As String = "/aplicacoes/ssl/atcta/cpf/consultapublica.asp"
    Private urlPostCPF As String = "/aplicacoes/ssl/atcta/cpf/ConsultaSituacao/ConsultaPublicaExibir.asp"
    Private urlPostCaptchaCPF As String = "/aplicacoes/ssl/atcta/cpf/captcha/gerarCaptcha.asp"

    ''' <summary>
    ''' Shared by every request this instance makes. It is the only state carried from the page and
    ''' captcha requests to the consult post.
    ''' </summary>
    Private cookieContainer As New CookieContainer

    ''' <summary>
    ''' tipoPessoa 0 selects the CPF page, and any other value selects the CNPJ page. For example, 1
    ''' or 5 both load the CNPJ form.
    ''' </summary>
    Public Function GetPaginaDeAcesso(ByVal tipoPessoa As Byte) As String
        Try

            Dim request As WebPostRequest
            If tipoPessoa = 0 Then
                request = New WebPostRequest(urlBase & urlGetCPF, Nothing, cookieContainer)
            Else
                request = New WebPostRequest(urlBase & urlGetCnpj, Nothing, cookieContainer)
            End If

            Return getHtmlCode(request)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the same 0-versus-other rule as GetPaginaDeAcesso. The caller owns the returned stream
    ''' and should close it after reading the image.
    ''' </summary>
    Public Function GetCaptchaStream(ByVal tipoPessoa As Byte) As Stream
        Try

            Dim request As WebGetRequest
            If tipoPessoa = 0 Then
                request = New WebGetRequest(urlBase & urlPostCaptchaCPF, Nothing, cookieContainer)
            Else
                request = New WebGetRequest(urlBase & urlPostCaptchaCnpj, Nothing, cookieContainer)
            End If

            Return request.getResponseStrem()
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Every failure is replaced by a plain Exception with the message "inacessível", without the
    ''' original exception attached, so callers see one message for any network or decoding error.
    ''' </summary>
    Private Function getHtmlCode(ByVal request As WebPostRequest) As String
        Try
            Return request.ObterRespostaRequisicao("ISO-8859-1", False)
        Catch ex As Exception
            Throw New Exception("inacessível")
        End Try
    End Function

    ''' <summary>
    ''' paransStr must hold a String array at runtime with at least three elements, and only index 2
    ''' is sent, as the captcha token. The captcha text is posted under two field names, and the
    ''' user-typed values are URL-escaped while the token is sent as given.
    ''' </summary>
    Public Function ConsultarCPF(ByVal cpf As String, ByVal captcha As String, ByVal DtNascimento As String, ByVal paransStr As Object) As String
        Try
            Dim paramsArray() As String
            paramsArray = paransStr

            Dim postRequest As New WebPostRequest(urlBase & urlPostCPF, Nothing, cookieContainer)

            Dim dadosDaResposta As New List(Of String)
            Dim retorno As New SituacaoPessoa

            postRequest.AdicionarParametroParaRequisicao("txtTexto_captcha_serpro_gov_br", Uri.EscapeDataString(captcha))
            postRequest.AdicionarParametroParaRequisicao("tempTxtCPF", Uri.EscapeDataString(cpf))
            postRequest.AdicionarParametroParaRequisicao("tempTxtNascimento", Uri.EscapeDataString(DtNascimento))
            postRequest.AdicionarParametroParaRequisicao("temptxtToken_captcha_serpro_gov_br", paramsArray(2))
            postRequest.AdicionarParametroParaRequisicao("temptxtTexto_captcha_serpro_gov_br", Uri.EscapeDataString(captcha))


            Return getHtmlCode(postRequest)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' paransStr must hold a String array with at least five elements. Indexes 0, 3 and 4 are
    ''' posted unescaped, and index 1 and 2 are not used here. The CNPJ and captcha text are
    ''' URL-escaped before posting.
    ''' </summary>
    Public Function ConsultarCNPJ(ByVal cnpj As String, ByVal captcha As String, ByVal paransStr As Object) As String
        Try
            Dim paramsArray() As String
            paramsArray = paransStr
            Dim dadosResposta As New List(Of List(Of String))
            Dim dadosDaResposta As New List(Of String)
            Dim postRequest As New WebPostRequest(urlBase & urlPostCnpj, Nothing, cookieContainer)

            Dim retorno As New SituacaoPessoa

            postRequest.AdicionarParametroParaRequisicao("origem", paramsArray(0))
            postRequest.AdicionarParametroParaRequisicao("cnpj", Uri.EscapeDataString(cnpj))
            postRequest.AdicionarParametroParaRequisicao("txtTexto_captcha_serpro_gov_br", Uri.EscapeDataString(captcha))
            postRequest.AdicionarParametroParaRequisicao("submit1", paramsArray(3))
            postRequest.AdicionarParametroParaRequisicao("search_type", paramsArray(4))

            Return getHtmlCode(postRequest)
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function GetUrlBase() As String
        Return urlBase
    End Function

    ''' <summary>
    ''' Always returns the CNPJ captcha address, whatever person type is being consulted.
    ''' </summary>
    Public Function getUrlCaptcha() As String
        Return urlBase & urlPostCaptchaCnpj
    End Function

    Public Function getCookiecontainer() As CookieContainer
        Return cookieContainer
    End Function

    ''' <summary>
    ''' Tipo 0 creates the CPF layout with NOT NULL columns, and Tipo 1 creates the wider CNPJ
    ''' layout with nullable columns. Any other Tipo leaves the builder empty, and that empty text
    ''' is still passed to Execute. The name is inserted into the SQL as text, which is why it is
    ''' validated before any SQL is built.
    ''' </summary>
    Public Sub MontarTabelaTemporaria(ByVal Tipo As Integer, ByVal NomeTabela As String)
        Dim sqlCommand As New StringBuilder

        Try

            ' IsNothing comes first and OrElse short-circuits, so a Nothing name gets this message
            ' instead of failing on Length.
            If IsNothing(NomeTabela) OrElse NomeTabela.Length = 0 Then
                Throw New Exception("O nome da tabela não foi definido.")
            End If

            If Not NomeTabelaValido(NomeTabela) Then
                Throw New Exception("O nome da tabela é inválido.")
            End If

            If Tipo = 0 Then 'CPF
                sqlCommand.AppendLine(String.Format("CREATE TABLE {0} ", NomeTabela) &
                                  " (CpfCNPJ NVARCHAR(MAX) NOT NULL, " &
                                  " Nome NVARCHAR(MAX) NOT NULL, " &
                                  " SituacaoCadastral NVARCHAR(MAX) NOT NULL, " &
                                  " DataNascimento  NVARCHAR(MAX) NOT NULL);")

            ElseIf Tipo = 1 Then 'CNPJ
                sqlCommand.AppendLine(String.Format("CREATE TABLE {0} ", NomeTabela) &
                                  " (CpfCNPJ NVARCHAR(MAX), " &
                                  "  Nome NVARCHAR(MAX), " &
                                  "  RazaoSocial NVARCHAR(MAX), " &
                                  "  Fundacao NVARCHAR(MAX), " &
                                  "  CNAE NVARCHAR(MAX), " &
                                  "  SituacaoCadastral NVARCHAR(MAX), " &
                                  "  Email NVARCHAR(MAX), " &
                                  "  NaturezaJuridica NVARCHAR(MAX), " &
                                  "  Logradouro NVARCHAR(MAX), " &
                                  "  Numero NVARCHAR(MAX), " &
                                  "  Complemento NVARCHAR(MAX), " &
                                  "  Cep NVARCHAR(MAX), " &
                                  "  Bairro NVARCHAR(MAX), " &
                                  "  Municipio NVARCHAR(MAX), " &
                                  "  Uf NVARCHAR(MAX));")
            End If

            DAL.UAUADODBUtil.Cnuau.Execute(sqlCommand.ToString, 0, -1)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Dados is late-bound, so each property such as CpfCnpj or Uf is resolved at runtime, and a
    ''' missing property throws. Because Or evaluates both sides, a Nothing NomeTabela throws from
    ''' the Length check rather than producing the message below. Tipo must match the layout used in
    ''' MontarTabelaTemporaria.
    ''' </summary>
    Public Sub GravarTabelaTemporaria(ByVal Tipo As Integer, NomeTabela As String, ByVal Dados As Object)

        Dim sqlCommand As New StringBuilder

        Try

            If IsNothing(Dados) Or NomeTabela.Length = 0 Then
                Throw New Exception("Os dados estão incompletos ou nome da tabela não foi definido.")
            End If

            If Not NomeTabelaValido(NomeTabela) Then
                Throw New Exception("O nome da tabela é inválido.")
            End If

            If Tipo = 0 Then
                ' The date format applies only when DataNascimento is a DateTime, because
                ' EscaparSql returns non-strings unchanged. A string value ignores the format and
                ' is inserted as given, with its quotes doubled.
                sqlCommand.AppendLine(String.Format("INSERT INTO {0} (CpfCNPJ, Nome, SituacaoCadastral, DataNascimento) VALUES ", NomeTabela) &
                                      String.Format("('{0}', '{1}', '{2}', '{3:yyyy-MM-dd HH:mm:ss}');",
                                                    EscaparSql(Dados.CpfCnpj),
                                                    MetodosGerais.ValidaDescricao(Dados.Nome),
                                                    EscaparSql(Dados.SituacaoCadastral),
                                                    EscaparSql(Dados.DataNascimento)))

            ElseIf Tipo = 1 Then
                ' Descriptive fields go through MetodosGerais.ValidaDescricao, while codes, the
                ' e-mail, numbers and the state go through EscaparSql. Every value is wrapped in
                ' single quotes, so numbers are stored as text, matching the NVARCHAR columns.
                sqlCommand.AppendLine(String.Format("INSERT INTO {0} (CpfCNPJ, Nome, RazaoSocial, Fundacao, CNAE, SituacaoCadastral, Email, NaturezaJuridica, ", NomeTabela) &
                                      " Logradouro, Numero, Complemento, Cep, Bairro, Municipio, Uf) VALUES " &
                                      String.Format("('{0}', '{1}', '{2}', '{3}', '{4}', '{5}',", EscaparSql(Dados.CpfCNPJ), MetodosGerais.ValidaDescricao(Dados.Nome), MetodosGerais.ValidaDescricao(Dados.RazaoSocial), EscaparSql(Dados.Fundacao), MetodosGerais.ValidaDescricao(Dados.CNAE), EscaparSql(Dados.SituacaoCadastral)) &
                                      String.Format(" '{0}', '{1}', '{2}', '{3}', '{4}', '{5}',", EscaparSql(Dados.Email), MetodosGerais.ValidaDescricao(Dados.NaturezaJuridica), MetodosGerais.ValidaDescricao(Dados.Logradouro), EscaparSql(Dados.Numero), MetodosGerais.ValidaDescricao(Dados.Complemento), EscaparSql(Dados.Cep)) &
                                      String.Format(" '{0}', '{1}', '{2}');", MetodosGerais.ValidaDescricao(Dados.Bairro), MetodosGerais.ValidaDescricao(Dados.Municipio), EscaparSql(Dados.Uf)))
            End If

            DAL.UAUADODBUtil.Cnuau.Execute(sqlCommand.ToString, 0, -1)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Doubling single quotes keeps a value inside its SQL literal; for example, O'Neil becomes
    ''' O''Neil. Nothing is returned as Nothing, which String.Format renders as an empty literal ''.
    ''' </summary>
    Private Function EscaparSql(ByVal valor As Object) As Object
        If TypeOf valor Is String Then
            Return CStr(valor).Replace("'", "''")
        End If
        Return valor
    End Function

    ''' <summary>
    ''' Accepts only letters, digits, underscore, '#', '.', '[' and ']'. For example, "#TmpCpf" and
    ''' "dbo.[Tmp]" pass, while "Tmp Cpf" fails on the space.
    ''' </summary>
    Private Function NomeTabelaValido(ByVal nome As String) As Boolean
        Return Regex.IsMatch(nome, "^[#\w\.\[\]]+$")
    End Function

#Region "IDisposable Support"
    Private disposedValue As Boolean

    ''' <summary>
    ''' Only the disposedValue flag is set, so calling Dispose more than once has no further effect.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then


        End If
        Me.disposedValue = True
    End Sub


    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza no Dispose(disposing como Boolean).
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
