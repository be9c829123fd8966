' Quick person-search input carrying a single free-form valor string.
Namespace UAUApi.Models.Pessoas
Public Class BuscaRapidaPesRequest

    Public Property valor As String

End Class
End Namespace
