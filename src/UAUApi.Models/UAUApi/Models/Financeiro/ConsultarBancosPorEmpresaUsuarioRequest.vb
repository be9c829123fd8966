' Company codes plus a user name, and empresas starts as an empty list, not Nothing.
Namespace UAUApi.Models.Financeiro
    Public Class ConsultarBancosPorEmpresaUsuarioRequest
        Public Property empresas As List(Of Integer) = New List(Of Integer)
        Public Property usuarioLogado As String
    End Class
End Namespace
