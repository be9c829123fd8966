' Carries the same Qtde, DataInicio, DataTermino and Usuario fields as
' AtualizarServicoPlanejamento but finds the service by one CodigoExterno instead of the
' Empresa-to-Servico key.
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Planejamento
    <Validator(GetType(AtualizarServicoPlanejamentoIntegradoValidation))>
    Public Class AtualizarServicoPlanejamentoIntegrado
        Public Property CodigoExterno As String
        Public Property Qtde As Double
        Public Property DataInicio As String
        Public Property DataTermino As String
        Public Property Usuario As String
    End Class
End Namespace
