' Data holder that names one item by Empresa, Obra, Produto, Contrato and Item and carries its new
' DescricaoItem and the Usuario; its checks come from AtualizarItemPlanejamentoValidation.
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Planejamento
    <Validator(GetType(AtualizarItemPlanejamentoValidation))>
    Public Class AtualizarItemPlanejamento
        Public Property Empresa As Short
        Public Property Obra As String
        Public Property Produto As String
        Public Property Contrato As String
        Public Property Item As String
        Public Property DescricaoItem As String
        Public Property Usuario As String
    End Class
End Namespace
