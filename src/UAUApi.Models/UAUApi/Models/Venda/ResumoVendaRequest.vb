' The class is Partial, so other declarations can add members; this part adds the parcelas list
' and descontoAntecipacao.
Namespace UAUApi.Models.Venda
<FluentValidation.Attributes.Validator(GetType(ResumoVendaRequestValidation))>
Partial Public Class ResumoVendaRequest
    Public Property parcelas As List(Of ParcelasResumoVendaRequest)
    Public Property descontoAntecipacao As DescontoAntecipacaoResumoVendaRequest
End Class
End Namespace
