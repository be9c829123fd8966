' Downloads a CT-e document from the tax portal's full consultation pages through one cookie
' session, in a fixed order of calls. The caller first calls getCaptchaToVB6, which loads the
' consultation page into docHtml and returns its captcha image. FazerDownloadCTe then posts the
' access key and the captcha a person typed, using the ASP.NET hidden fields scraped from docHtml.
' If no error is found, it posts again to the download page with a client certificate. Each
' response replaces docHtml, so each post reads its hidden fields from the page received just
' before it, and callers read the outcome through the read-only properties.
Imports System.Linq
Imports System.Drawing
Imports System.Web
Imports Talledex.UAU.WUI.GVLib
Imports System.Net
Imports Talledex.UAU.WUI.Html.Leitura

Namespace CTe
''' <summary>
''' ComClass exposes the public members to COM clients, which is why the captcha is returned as an
''' Object prepared by GetImageVB6.
''' </summary>
<ComClass()>
Public Class DownloadCTe
    Implements IDisposable

    ''' <summary>
    ''' Every request URL is this base joined with one of the relative paths below.
    ''' </summary>
    Dim urlBase As String = "https://www.cte.fazenda.gov.br/portal"

    'sem ação
    Dim urlConsulta As String = "/consulta.aspx?tipoConsulta=completa&tipoConteudo=mCK/KoCqru0="
    'com ação
    Dim urlConsultaAction As String = "/consulta.aspx?tipoConsulta=completa&tipoConteudo=mCK%2fKoCqru0%3d"
    ''' <summary>
    ''' Target of the certificate-authenticated post that follows a consultation with no error; its
    ''' query value is the percent-encoded form of the one in urlConsulta.
    ''' </summary>
    Dim urlDownload As String = "/consultaCompleta.aspx?tipoConteudo=mCK%2fKoCqru0%3d"

    ''' <summary>
    ''' A single container is shared by every request so the server session, and the captcha it
    ''' issued for that session, carries from the captcha page to the consultation post and then to
    ''' the download post.
    ''' </summary>
    Dim cookieContainer As New System.Net.CookieContainer

    ''' <summary>
    ''' Holds the most recently received page; the hidden field values posted next are read from
    ''' here.
    ''' </summary>
    Dim docHtml As New DocumentoHtml
    ''' <summary>
    ''' Name and PIN are assigned by AcessarPagDownload just before CertificadoDigital reads them on
    ''' its first access.
    ''' </summary>
    Dim nomeCertificadoValue As String
    Dim pinCertificadoValue As String
    Dim certificadoDigitalValue As System.Security.Cryptography.X509Certificates.X509Certificate2

    ''' <summary>
    ''' GetPaginaDeConsulta clears all four flags on each page load; acessoCaptcha is set only after
    ''' a captcha page loads without the error div, and FazerDownloadCTe clears it so that one
    ''' captcha serves one attempt.
    ''' </summary>
    Private realizouDownloadValue As Boolean
    Private erroCaptchavalue As Boolean
    Private erroChavevalue As Boolean
    Private acessoCaptchavalue As Boolean

    Private chaveCTevalue As String
    Private xmlCTevalue As String

    ''' <summary>
    ''' Loads the consultation page with a request that has no form parameters, on the shared
    ''' cookies, and clears the flags before the fetch.
    ''' </summary>
    Private Function GetPaginaDeConsulta() As String
        Try
            Dim request As New Comp.WebPostRequest(urlBase + urlConsulta, Nothing, cookieContainer)
            acessoCaptchavalue = False
            realizouDownloadValue = False
            erroCaptchavalue = False
            erroChavevalue = False

            Return getHtmlCode(request)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the response as ISO-8859-1 text and maps failures to the exceptions callers see.
    ''' </summary>
    Private Function getHtmlCode(request As Comp.WebPostRequest) As String
        Try
            Return request.ObterRespostaRequisicao("ISO-8859-1", False)
        Catch ex As Exception
            ' The wrapper's TipoErroUAU decides the outcome: a certificate error propagates as the
            ' wrapper, and any other failure is replaced by a plain exception with the message
            ' "inacessível".
            Dim excUAU As New Utilitarios.ExceptionUAUFiscal(ex, ex.Message, Utilitarios.ExceptionUAUFiscal.ExceptionUAU.Indefinido)
            If (excUAU.TipoErroUAU <> Utilitarios.ExceptionUAUFiscal.ExceptionUAU.CertificadoDigital) Then
                Throw New Exception("inacessível")
            Else
                Throw excUAU
            End If
        End Try
    End Function

    ''' <summary>
    ''' Returns the captcha of a freshly loaded consultation page, sized to altura by largura; each
    ''' call replaces the session's captcha, so only the image from the latest call matches.
    ''' </summary>
    Public Function getCaptchaToVB6(altura As Integer, largura As Integer) As Object
        Try
            Dim ParserHtml As New HtmlParsing
            Dim CaptchaImagem As New Talledex.UAU.WUI.Captcha.CaptchaImagem()

            docHtml.SetHtml(GetPaginaDeConsulta())

            ' The error div means the portal page is unavailable; otherwise FazerDownloadCTe is
            ' allowed to proceed.
            If (ParserHtml.GetPadraoPorAtributo(docHtml, "class", "divMensagemPaginaErro", Nothing).Length > 0) Then
                Throw New Exception("inacessível")
            Else
                acessoCaptchavalue = True
            End If

            ' The image src is a data URI, so removing the PNG prefix leaves the base64 payload
            ' that SetImageFromBase64 expects.
            CaptchaImagem.SetImageFromBase64(
                ParserHtml.GetPadraoPorAtributo(docHtml, "id", "ctl00_ContentPlaceHolder1_imgCaptcha", "src")(0).Replace("data:image/png;base64,", ""), altura, largura
                )
            Return CaptchaImagem.GetImageVB6()

        Catch exUAU As Utilitarios.ExceptionUAUFiscal
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Posts the consultation form and classifies any error into erroCaptcha or erroChave,
    ''' appending the portal's message text to msgErroRetorno.
    ''' </summary>
    Private Sub AcessarConsulta(chaveCTe As String, captcha As String, ByRef msgErroRetorno As String)
        Try

            Dim campos As String = "", arrCampos() As String
            Dim request As Comp.WebPostRequest
            Dim ParserHtml As New HtmlParsing

            request = New Comp.WebPostRequest(urlBase + urlConsultaAction, Nothing, cookieContainer)

            campos = "__EVENTTARGET"
            request.AdicionarParametroParaRequisicao(Uri.EscapeDataString(campos), Uri.EscapeDataString(""))
            campos = "__EVENTARGUMENT"
            request.AdicionarParametroParaRequisicao(Uri.EscapeDataString(campos), Uri.EscapeDataString(""))
            campos = "__VIEWSTATE"
            ' Each copied field takes the value attribute of the first element with that name on
            ' the captcha page; names and values are percent-escaped before being added.
            request.AdicionarParametroParaRequisicao(Uri.EscapeDataString(campos), Uri.EscapeDataString(ParserHtml.GetPadraoPorAtributo(docHtml, "name", campos, "value")(0)))
            campos = "__EVENTVALIDATION"
            request.AdicionarParametroParaRequisicao(Uri.EscapeDataString(campos), Uri.EscapeDataString(ParserHtml.GetPadraoPorAtributo(docHtml, "name", campos, "value")(0)))
            campos = "ctl00$txtPalavraChave"
            request.AdicionarParametroParaRequisicao(Uri.EscapeDataString(campos), Uri.EscapeDataString(ParserHtml.GetPadraoPorAtributo(docHtml, "name", campos, "value")(0)))
            campos = "ctl00$ContentPlaceHolder1$txtChaveAcessoCompleta"
            ' Only the key and the captcha come from the caller; every other field is empty or
            ' copied from the page.
            request.AdicionarParametroParaRequisicao(Uri.EscapeDataString(campos), Uri.EscapeDataString(chaveCTe))
            campos = "ctl00$ContentPlaceHolder1$txtCaptcha"
            request.AdicionarParametroParaRequisicao(Uri.EscapeDataString(campos), Uri.EscapeDataString(captcha))
            campos = "ctl00$ContentPlaceHolder1$btnConsultar"
            request.AdicionarParametroParaRequisicao(Uri.EscapeDataString(campos), Uri.EscapeDataString(ParserHtml.GetPadraoPorAtributo(docHtml, "name", campos, "value")(0)))
            campos = "ctl00$ContentPlaceHolder1$token"
            request.AdicionarParametroParaRequisicao(Uri.EscapeDataString(campos), Uri.EscapeDataString(ParserHtml.GetPadraoPorAtributo(docHtml, "name", campos, "value")(0)))
            campos = "ctl00$ContentPlaceHolder1$captchaSom"
            request.AdicionarParametroParaRequisicao(Uri.EscapeDataString(campos), Uri.EscapeDataString(ParserHtml.GetPadraoPorAtributo(docHtml, "name", campos, "value")(0)))

            ' The result page replaces the captcha page, so AcessarPagDownload reads its hidden
            ' fields from this response.
            docHtml.SetHtml(getHtmlCode(request))
            arrCampos = ParserHtml.GetPadraoPorAtributo(docHtml, "id", "ctl00_ContentPlaceHolder1_bltMensagensErro", Nothing)
            If arrCampos.Length > 0 Then
                ' A message containing "Código da Imagem" counts as a captcha error; any other
                ' message in this list counts as a key error.
                If (InStr(1, arrCampos(0), "Código da Imagem") <> 0) Then ' O Humano a identificar a imagem informou o resultado errado.
                    erroCaptchavalue = True
                Else 'A Chave informada não é válida.
                    erroChavevalue = True
                End If
                ' The text is appended rather than assigned, so any text the caller already placed
                ' in msgErroRetorno is kept.
                msgErroRetorno &= arrCampos(0)
            End If

            ' The error panel is checked separately; when both elements are present, both texts
            ' are appended and erroChave is set.
            arrCampos = ParserHtml.GetPadraoPorAtributo(docHtml, "id", "ctl00_ContentPlaceHolder1_pnlErro", Nothing)
            If arrCampos.Length > 0 Then
                erroChavevalue = True
                For Each campo As String In arrCampos
                    msgErroRetorno &= campo
                Next
            End If
        Catch exUAU As Utilitarios.ExceptionUAUFiscal
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Resolves the certificate by name on first use and caches it; later reads return the cached
    ''' certificate even if nomeCertificadoValue changes.
    ''' </summary>
    Private ReadOnly Property CertificadoDigital As System.Security.Cryptography.X509Certificates.X509Certificate2
        Get
            If IsNothing(certificadoDigitalValue) Then
                Dim certificados As New Comp.Utilitarios.Certificado.x509.X509Certificados

                certificados.CertificadoDigitalIniciarListaNomes()
                certificados.CertificadoDigitalConectado(nomeCertificadoValue)
                certificadoDigitalValue = certificados.CertificadoDigital(nomeCertificadoValue)

                'Carrega o certificado digital
                If certificados.CertificadoDigitalPrecisaPIN(certificadoDigitalValue) Then
                    ' PIN initialization happens only when the certificate requires a PIN and one
                    ' was supplied; otherwise the certificate is returned as found.
                    If Not String.IsNullOrEmpty(pinCertificadoValue) Then
                        certificados.InicializarCertificadoV3(pinCertificadoValue, certificadoDigitalValue)
                    End If
                End If
            End If

            Return certificadoDigitalValue
        End Get
    End Property

    ''' <summary>
    ''' Posts the download form from the result page with the certificate attached and reports the
    ''' outcome through realizouDownload or a pending event.
    ''' </summary>
    Private Sub AcessarPagDownload(nomeCertificadoDigital As String, pinCode As String, ByRef MensagemEventos As Eventos.NFTalledexEventos)
        Try
            Dim request As New Comp.WebPostRequest(urlBase + urlDownload, Nothing, cookieContainer)
            Dim campo As String = ""
            Dim ParserHtml As New HtmlParsing

            ' These must be set before the next line, because the CertificadoDigital getter reads
            ' them when it loads the certificate.
            nomeCertificadoValue = nomeCertificadoDigital
            pinCertificadoValue = pinCode
            request.addRequestCertificate(CertificadoDigital)

            campo = "__EVENTTARGET"
            request.AdicionarParametroParaRequisicao(Uri.EscapeDataString(campo), Uri.EscapeDataString(""))
            campo = "__EVENTARGUMENT"
            request.AdicionarParametroParaRequisicao(Uri.EscapeDataString(campo), Uri.EscapeDataString(""))
            campo = "__VIEWSTATE"
            request.AdicionarParametroParaRequisicao(Uri.EscapeDataString(campo), Uri.EscapeDataString(ParserHtml.GetPadraoPorAtributo(docHtml, "name", campo, "value")(0)))
            campo = "__EVENTVALIDATION"
            request.AdicionarParametroParaRequisicao(Uri.EscapeDataString(campo), Uri.EscapeDataString(ParserHtml.GetPadraoPorAtributo(docHtml, "name", campo, "value")(0)))
            campo = "ctl00$txtPalavraChave"
            request.AdicionarParametroParaRequisicao(Uri.EscapeDataString(campo), Uri.EscapeDataString(ParserHtml.GetPadraoPorAtributo(docHtml, "name", campo, "value")(0)))
            campo = "ctl00$ContentPlaceHolder1$btnDownload"
            request.AdicionarParametroParaRequisicao(Uri.EscapeDataString(campo), Uri.EscapeDataString(ParserHtml.GetPadraoPorAtributo(docHtml, "name", campo, "value")(0)))
            campo = "ctl00$ContentPlaceHolder1$abaSelecionada"
            request.AdicionarParametroParaRequisicao(Uri.EscapeDataString(campo), Uri.EscapeDataString(ParserHtml.GetPadraoPorAtributo(docHtml, "name", campo, "value")(0)))
            campo = "hiddenInputToUpdateATBuffer_CommonToolkitScripts"
            ' This field is sent as the literal "1" instead of being scraped from the page.
            request.AdicionarParametroParaRequisicao(Uri.EscapeDataString(campo), "1")


            ' The response is kept even when it is an error page. Only a non-empty response with
            ' the error panel is reported as pending; any other non-empty response sets realizouDownload.
            xmlCTevalue = getHtmlCode(request)
            ' The same text is parsed as HTML to look for the error panel.
            docHtml.SetHtml(xmlCTevalue)
            If (ParserHtml.GetPadraoPorAtributo(docHtml, "id", "ctl00_ContentPlaceHolder1_pnlErro", Nothing).Count > 0) And xmlCTevalue <> "" Then
                MensagemEventos.onPendenciasExecucao(ParserHtml.GetPadraoPorAtributo(docHtml, "id", "ctl00_ContentPlaceHolder1_pnlErro", Nothing)(0))
            ElseIf xmlCTevalue <> "" Then
                realizouDownloadValue = True
            End If

        Catch exUAU As Utilitarios.ExceptionUAUFiscal
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs the consultation and the download; requires a prior getCaptchaToVB6 call on this
    ''' instance.
    ''' </summary>
    Public Sub FazerDownloadCTe(chaveCTe As String, captcha As String, nomeCertificadoDigital As String, pinCode As String, ByRef MensagemEventos As Eventos.NFTalledexEventos, ByRef msgErroRetorno As String)

        Try

            'o acesso à página do download exige que o captcha correto esteja definido no servidor para a sessão em uso
            'por isso é necessário acessar a página que contem o captcha
            'A requisição de uma nova imagem na página provoca a troca de identificador de captcha no servidor
            If Not (acessoCaptchavalue) Then
                ' Returns without changing the flags, the key or msgErroRetorno.
                MensagemEventos.onPendenciasExecucao("È necessário acessar a página de consulta antes de realizar o download.")
                Exit Sub
            End If

            chaveCTevalue = chaveCTe
            ' Cleared before the post, so any further attempt, even after a failure, needs a new
            ' captcha page.
            acessoCaptchavalue = False

            'sendo o último gerado, o ultimo captcha informado é sempre o correto
            AcessarConsulta(chaveCTe, captcha, msgErroRetorno)

            ' The flags were cleared by the page load in getCaptchaToVB6, so they reflect only the
            ' consultation just posted.
            If Not erroCaptchavalue And erroChavevalue = False Then
                'acessar a pagina de download
                AcessarPagDownload(nomeCertificadoDigital, pinCode, MensagemEventos)
            End If
        Catch exUAU As Utilitarios.ExceptionUAUFiscal
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Raw text of the last download response, which can be an error page; check realizouDownload
    ''' before using it as the document.
    ''' </summary>
    Public ReadOnly Property xmlCTe As String
        Get
            Return xmlCTevalue
        End Get
    End Property
    Public ReadOnly Property realizouDownload As Boolean
        Get
            Return realizouDownloadValue
        End Get
    End Property
    ''' <summary>
    ''' After a captcha error, a retry needs a new getCaptchaToVB6 call, because acessoCaptcha was
    ''' already cleared.
    ''' </summary>
    Public ReadOnly Property erroCaptcha As Boolean
        Get
            Return erroCaptchavalue
        End Get
    End Property

    Public ReadOnly Property erroChave As Boolean
        Get
            Return erroChavevalue
        End Get
    End Property

    ''' <summary>
    ''' Key given to the last FazerDownloadCTe call that passed the captcha-page check.
    ''' </summary>
    Public ReadOnly Property chaveCte As String
        Get
            Return chaveCTevalue
        End Get
    End Property

#Region "IDisposable Support"
    ''' <summary>
    ''' Set by Dispose(disposing) on its first call.
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
End Namespace
