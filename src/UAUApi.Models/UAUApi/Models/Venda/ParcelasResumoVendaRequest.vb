' One element of ResumoVendaRequest.parcelas, validated by ParcelasResumoVendaRequestValidation
' through the Validator attribute.
Namespace UAUApi.Models.Venda
<FluentValidation.Attributes.Validator(GetType(ParcelasResumoVendaRequestValidation))>
Public Class ParcelasResumoVendaRequest
    Public Property numeroParcela As Integer
    Public Property numeroParcelaGeral As Integer
    Public Property tipoParcela As String
End Class
End Namespace
