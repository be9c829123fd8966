' Nested part of ResumoVendaRequest through its descontoAntecipacao property, with rules in
' DescontoAntecipacaoResumoVendaRequestValidation attached by the Validator attribute.
Namespace UAUApi.Models.Venda
<FluentValidation.Attributes.Validator(GetType(DescontoAntecipacaoResumoVendaRequestValidation))>
Public Class DescontoAntecipacaoResumoVendaRequest
    Public Property percentualDescAntecipacao As Double
    Public Property tipoDescAntecipacao As Integer
    Public Property descontoAteHabitese As Boolean
End Class
End Namespace
