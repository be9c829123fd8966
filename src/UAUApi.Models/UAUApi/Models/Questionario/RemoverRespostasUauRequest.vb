' Request object identifying a form by number and by identifier text.
Namespace UAUApi.Models.Questionario
Public Class RemoverRespostasUauRequest
    Public Property num_form As Int16
    Public Property identificador As String
End Class
End Namespace
