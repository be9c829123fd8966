' Describes one contract-service progress entry to delete, with the same fields as
' AcompanharServicoPLRequest except approval, linked contract, order, stage, description and note;
' unlike there, contrato is marked Required.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes
Imports UAUApi.Models.AcompanhamentosServicos

Namespace UAUApi.Models.AcompanhamentosServicos
<ValidatorAttribute(GetType(ExcluirAcompanhamentoServicoPLRequestValidation))>
Public Class ExcluirAcompanhamentoServicoPLRequest

    <Required>
    Public Property empresa As String

    <Required>
    Public Property obra As String

    Public Property produto As Integer

    <Required>
    Public Property contrato As Integer

    Public Property item As String

    Public Property servico As String
    ''' <summary>
    ''' Kept as a string, as in the recording request.
    ''' </summary>
    Public Property mes As String

    <Required>
    Public Property usuario As String

    Public Property qtde As Double

    Public Property sequencia As String

    Public Property codExternoIntegracao As String

End Class
End Namespace
