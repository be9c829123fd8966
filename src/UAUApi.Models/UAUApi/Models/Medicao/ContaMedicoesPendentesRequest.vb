' Wraps only a user name, the single input this request carries.
Namespace UAUApi.Models.Medicao
    Public Class ContaMedicoesPendentesRequest
        Public Property usuario As String
    End Class
End Namespace
