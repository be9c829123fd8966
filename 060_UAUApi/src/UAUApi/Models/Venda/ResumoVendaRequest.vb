Namespace UAUApi.Models.Venda
''' <summary>
''' Rules come from ResumoVendaRequestValidation. parcelas and descontoAntecipacao may be Nothing
''' when omitted, and each of their types carries its own linked validator.
''' </summary>
<FluentValidation.Attributes.Validator(GetType(ResumoVendaRequestValidation))>
Public Class ResumoVendaRequest
    Public Property codigoEmpresa As Integer
    Public Property codigoObra As String
    Public Property numeroVenda As Integer
    Public Property dataCalculo As Date
    Public Property dataCorrecao As Date
    Public Property antecipar As Boolean
    Public Property parcelas As List(Of ParcelasResumoVendaRequest)
    Public Property aplicarDescontoGeral As Boolean
    Public Property percentualDescontoGeral As Decimal
    Public Property aplicarDescontoAntecipacao As Boolean
    Public Property descontoAntecipacao As DescontoAntecipacaoResumoVendaRequest
End Class
End Namespace
