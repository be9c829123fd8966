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

        ' Keeps the text between the first and second "=". A result ending "?code=4/ab" gives
        ' "4/ab". A result with no "=" throws IndexOutOfRangeException.
        _Code = t.Result().ToString.Split("=")(1) 'So Preciso do Code..


        ' Only Code is set here, so State and Error stay Nothing.
        Return Task.Run(Function() New AuthorizationCodeResponseUrl() With {.Code = _Code})

    End Function
End Class
