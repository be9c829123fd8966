Namespace wsSuportenet
    ''' <summary>
    ''' Client for the support site routes, made by UAUWeb_WS.SuporteNet with the server address
    ''' only, so no token is sent.
    ''' </summary>
    Public Class wsSuporteNet
        Inherits UAUApiServRequest

        Public Sub New(ByVal URIApiServer As String)
            MyBase.New(URIApiServer)
        End Sub

    End Class
End Namespace
