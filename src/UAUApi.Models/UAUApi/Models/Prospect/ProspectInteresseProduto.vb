' Row linking a product number to a prospect's interest; all three keys nullable.
Namespace UAUApi.Models.Prospect
Public Class ProspectInteresseProduto
    Public Property numeroProduto As Integer?
    Public Property numeroProspect As Integer?
    Public Property numeroInteresse As Integer?
End Class
End Namespace
