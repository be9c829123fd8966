Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.ProcessoPagamento
    <Validator(GetType(IntegrarProcessoPagamentoUAUWSRequestValidation))>
    Partial Public Class IntegrarProcessoPagamentoUAUWSRequest

    End Class
End Namespace
