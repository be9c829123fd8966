' Carries an Int32 numero_proposta and a Date data_cadastro, with no validation.
Namespace UAUApi.Models.Proposta
Public Class AlterarDatasPropostaRequest
    Public Property numero_proposta As Int32
    Public Property data_cadastro As Date
End Class
End Namespace
