' Holds the single proposal number used to request sale-proposal parameters.
Namespace UAUApi.Models.Proposta
    Public Class SoicitacaoParametroPropostaVenda
        Property NumeroProposta As Integer
    End Class
End Namespace
