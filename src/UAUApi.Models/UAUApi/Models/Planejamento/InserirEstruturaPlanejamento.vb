' Carries the fields for inserting a planning structure entry and is checked by the validator
' named in its Validator attribute. Produto and Contrato are strings here but Short in
' ExportarPlanejamentoProduto, so the two models do not share a type for those codes.
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Planejamento
    <Validator(GetType(InserirEstruturaPlanejamentoValidation))>
    Public Class InserirEstruturaPlanejamento
        Public Property Empresa As Short
        Public Property Obra As String
        Public Property Produto As String
        Public Property Contrato As String
        Public Property Item As String
        Public Property Servico As String
        Public Property Sequencia As String
        Public Property CodigoItem As String
        Public Property Tipo As Byte
        Public Property Qtde As Double
        Public Property Usuario As String
    End Class
End Namespace
