' Carries a single string property, EnderecoApi.
Namespace UAUApi.Models.Webhook
    Public Class TestarWebApiRequest
        Public Property EnderecoApi As String
    End Class
End Namespace
