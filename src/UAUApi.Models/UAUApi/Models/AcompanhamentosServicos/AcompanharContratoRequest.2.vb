' Carries the nullable filters of a contract follow-up request, whose cross-field rules are
' enforced by AcompanharContratoRequestValidation through the Validator attribute.
Imports FluentValidation.Attributes

Namespace UAUApi.Models.AcompanhamentosServicos
<Validator(GetType(AcompanharContratoRequestValidation))> _
Partial Public Class AcompanharContratoRequest

    Public Property codigoEstrutura As String
    Public Property sequencia As String
    Public Property dataInicio As Date?
    Public Property dataFim As Date?
    Public Property orcamento As Integer?
    Public Property item As String
    Public Property qtde As Double?

End Class

End Namespace
