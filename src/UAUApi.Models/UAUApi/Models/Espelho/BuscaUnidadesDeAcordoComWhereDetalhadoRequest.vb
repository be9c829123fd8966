' Request body with a text filter, a flag and a price table date, checked both by DataAnnotations
' Required attributes and by the validator named in its attribute.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes
Imports UAU.Cobranca.Enumeradores
Imports UAU.Cobranca.Regras
Imports UAU.ContratosVendas.AppServices
Imports UAUApi.Validacao.Interno.EspelhoVenda

Namespace UAUApi.Models.Espelho
    <ValidatorAttribute(GetType(BuscaUnidadesDeAcordoComWhereDetalhadoRequestValidation))>
    Public Class BuscaUnidadesDeAcordoComWhereDetalhadoRequest
        <Required>
        Public Property where As String
        Public Property retorna_venda As Boolean
        <Required>
        Public Property data_tabela_preco As Date
    End Class

End Namespace
