' Carries a single string property, termo_pesquisa.
Namespace UAUApi.Models.Virtuau
    Public Class ObterLinksVirtuauRequest
        Public Property termo_pesquisa As String
    End Class
End Namespace
