' Lookup criteria that name one item by Empresa, Obra, Produto, Contrato and Item; its checks come
' from ConsultarItemPlanejamentoValidation.
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Planejamento
    <Validator(GetType(ConsultarItemPlanejamentoValidation))>
    Public Class ConsultarItemPlanejamento
        Public Property Empresa As Short
        Public Property Obra As String
        Public Property Produto As String
        Public Property Contrato As String
        Public Property Item As String
    End Class
End Namespace
