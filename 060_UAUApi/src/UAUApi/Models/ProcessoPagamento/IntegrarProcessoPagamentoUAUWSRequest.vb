Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.ProcessoPagamento
    <Validator(GetType(IntegrarProcessoPagamentoUAUWSRequestValidation))>
    Public Class IntegrarProcessoPagamentoUAUWSRequest
        ''' <summary>
        ''' Raw XML text; Required rejects Nothing, empty and whitespace-only values.
        ''' </summary>
        <Required>
        Public Property xml_proc As String

    End Class
End Namespace
