' Identifies one budgeted-service progress entry to delete by company, work and service, with
' further optional fields narrowing it, checked by the attached validator.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes
Imports UAUApi.Models.AcompanhamentosServicos

Namespace UAUApi.Models.AcompanhamentosServicos
<ValidatorAttribute(GetType(ExcluirAcompanhamentoServicoOrcadoRequestValidation))>
Public Class ExcluirAcompanhamentoServicoOrcadoRequest

    <Required>
    Public Property empresa As Integer

    <Required>
    Public Property obra As String

    <Required>
    Public Property servico As String

    Public Property item As String
    Public Property orcamento As Integer

    Public Property periodo As String
    ''' <summary>
    ''' Double, so fractional quantities are accepted; zero when omitted.
    ''' </summary>
    Public Property quantidade As Double
    Public Property sequencia As String

    Public Property numAcomp As Integer
    Public Property codExternoIntegracao As String

End Class
End Namespace
