' Request naming an empresa, an obra and a user, together with a list of ChecarPermissaoRequest
' items to check for that user.
Namespace UAUApi.Models.Seguranca
Public Class ChecarListaPermissaoMobRequest
    Public Property empresa As Integer
    Public Property obra As String
    Public Property usuario As String
    Public Property permissoes As List(Of ChecarPermissaoRequest)
End Class
End Namespace
