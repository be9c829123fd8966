' Carries a user and a company number to list that user's works within it.
Namespace UAUApi.Models.Seguranca
    Public Class ConsultarObrasPorUsuarioEmpresaRequest
        Public Property usuario As String
        Public Property empresa As Integer
    End Class
End Namespace
