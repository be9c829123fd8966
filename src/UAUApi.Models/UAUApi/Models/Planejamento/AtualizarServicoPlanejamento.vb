' Data holder for one service under the Empresa, Obra, Produto, Contrato, Item and Servico key
' that carries Qtde, DataInicio and DataTermino as text, and the Usuario; its checks come from
' AtualizarServicoPlanejamentoValidation.
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Planejamento
    <Validator(GetType(AtualizarServicoPlanejamentoValidation))>
    Public Class AtualizarServicoPlanejamento
        Public Property Empresa As Short
        Public Property Obra As String
        Public Property Produto As String
        Public Property Contrato As String
        Public Property Item As String
        Public Property Servico As String
        Public Property Qtde As Double
        Public Property DataInicio As String
        Public Property DataTermino As String
        Public Property Usuario As String
    End Class
End Namespace
