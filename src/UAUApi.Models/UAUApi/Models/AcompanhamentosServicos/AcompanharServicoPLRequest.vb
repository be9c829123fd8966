' Holds the data for recording progress on a contract service for one month, checked by the
' validator named in the attribute; only company, work and user are marked Required, so the other
' fields take their type defaults when omitted.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes
Imports UAUApi.Models.AcompanhamentosServicos

Namespace UAUApi.Models.AcompanhamentosServicos
<ValidatorAttribute(GetType(AcompanharServicoPLRequestValidation))>
Public Class AcompanharServicoPLRequest

    <Required>
    Public Property empresa As String

    <Required>
    Public Property obra As String

    Public Property produto As Integer

    Public Property contrato As Integer

    Public Property item As String

    Public Property servico As String
    Public Property mes As String

    <Required>
    Public Property usuario As String

    Public Property qtde As Double

    Public Property sequencia As String

    Public Property codExternoIntegracao As String

    ''' <summary>
    ''' False when the caller leaves it out.
    ''' </summary>
    Public Property aprovaContrato As Boolean

    Public Property contratoVinculado As Integer

    Public Property descricaoServico As String

    Public Property ordem As Integer

    Public Property etapa As String
    Public Property observacao As String


End Class
End Namespace
