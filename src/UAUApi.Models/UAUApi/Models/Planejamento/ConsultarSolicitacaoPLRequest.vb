' Carries a single integer solicitation number, which is 0 when unset.
Namespace UAUApi.Models.Planejamento
Public Class ConsultarSolicitacaoPLRequest

    Public Property numSolicitacao As Integer

End Class
End Namespace
