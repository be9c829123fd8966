Namespace wsAprovacaoMobile
    ''' <summary>
    ''' Client for the service's mobile approval routes, made by UAUWeb_WS.AprovacaoMobile with the
    ''' server address and token.
    ''' </summary>
    Public Class wsAprovacaoMobile
        Inherits UAUApiServRequest

        Public Sub New(ByVal URIApiServer As String, ByVal token As String)
            MyBase.New(URIApiServer, token)
        End Sub

    End Class
End Namespace
