' Data holder keyed by Empresa, Obra, Produto, Contrato, Item, Servico and Sequencia that carries
' a new Qtde and the Usuario; the Validator attribute binds it to
' AtualizarEstruturaPlanejamentoValidation for its checks.
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Planejamento
    <Validator(GetType(AtualizarEstruturaPlanejamentoValidation))>
    Public Class AtualizarEstruturaPlanejamento
        Public Property Empresa As Short
        Public Property Obra As String
        Public Property Produto As String
        Public Property Contrato As String
        Public Property Item As String
        Public Property Servico As String
        Public Property Sequencia As String
        Public Property Qtde As Double
        Public Property Usuario As String
    End Class
End Namespace
