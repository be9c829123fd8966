' Lookup criteria with the same key as AtualizarEstruturaPlanejamento, Empresa through Sequencia,
' but no Qtde or Usuario; its checks come from ConsultarEstruturaPlanejamentoValidation.
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Planejamento
    <Validator(GetType(ConsultarEstruturaPlanejamentoValidation))>
    Public Class ConsultarEstruturaPlanejamento
        Public Property Empresa As Short
        Public Property Obra As String
        Public Property Produto As String
        Public Property Contrato As String
        Public Property Item As String
        Public Property Servico As String
        Public Property Sequencia As String
    End Class
End Namespace
