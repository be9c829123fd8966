Imports Google.Apis.Auth.OAuth2
Imports Google.Apis.Auth.OAuth2.Requests
Imports Google.Apis.Auth.OAuth2.Responses
Imports System.Threading
Imports Talledex.UAU.Interfaces.Infra.Configurações_UAU.Chromium
Imports Talledex.UAU.Injector.Clientes

''' <summary>
''' ICodeReceiver for the Google OAuth flow. It shows the sign-in page in the in-app browser and
''' reads the code from what that browser returns.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class CustomChromiumCodeReceiver
    Implements ICodeReceiver

    ''' <summary>
    ''' The flow reads this through RedirectUri.
    ''' </summary>
    Private _redirectUri As String = "http://127.0.0.1:5050/"
    Public _Code As String = "" 'Deu trabalho, mas umas podem trocar o Token!
    Public ReadOnly Property RedirectUri As String Implements ICodeReceiver.RedirectUri
        Get
            Return _redirectUri
        End Get
    End Property

    Public Property Code As String
        Get
            Return _Code
        End Get
        Set
            _Code = value
        End Set
    End Property

    Public Function ReceiveCodeAsync(url As AuthorizationCodeRequestUrl, taskCancellationToken As CancellationToken) As Task(Of AuthorizationCodeResponseUrl) Implements ICodeReceiver.ReceiveCodeAsync
        Dim _CompEmail = New acEnviarEmail
        Dim _cBrowse As IBrowser = FabricaServicos.CriarInstanciaObjeto(Of IBrowser)()


        Dim t = _CompEmail.OpenCustomBrowserAsync(url.Build(), _cBrowse, Nothing)
        t.ConfigureAwait(False)

        ' Blocks the calling thread until the browser returns its result.
        Task.WaitAll(t)

        ' Reads the query after the first "?" (or the whole text when there is none) as
        ' parameters; the code is then decoded. A result ending "?code=4%2Fab&scope=x" gives "4/ab".
        Dim _resultado As String = t.Result().ToString
        Dim _resposta = New AuthorizationCodeResponseUrl(_resultado.Substring(_resultado.IndexOf("?"c) + 1))
        If _resposta.Code IsNot Nothing Then _resposta.Code = System.Uri.UnescapeDataString(_resposta.Code)
        _Code = _resposta.Code 'So Preciso do Code..


        ' Code, State and Error come from the returned query.
        Return Task.Run(Function() _resposta)

    End Function
End Class
