Namespace wsAutenticador
    ''' <summary>
    ''' Client for the service's authentication routes, made by UAUWeb_WS.Autenticador with the
    ''' server address and token.
    ''' </summary>
    Public Class Autenticador
        Inherits UAUApiServRequest

        Public Sub New(ByVal URIApiServer As String, ByVal token As String)
            MyBase.New(URIApiServer, token)
        End Sub

    End Class
End Namespace
