' Request body for reworking a process's installments: the installments to maintain, plus a count,
' interval and due date for the new ones. Optional lists supply per-installment values, additions
' and due dates.
Imports FluentValidation
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations
Imports Newtonsoft.Json.Linq

Namespace UAUApi.Models.ProcessoPagamento

    ''' <summary>
    ''' Runs ManutencaoParcelasProcessoValidation on top of the Required attributes.
    ''' </summary>
    <Validator(GetType(ManutencaoParcelasProcessoValidation))>
    Public Class ManutencaoParcelasProcessoRequest
        <Required>
        Public Property codigoEmpresa As Integer
        <Required>
        Public Property codigoObra As String
        <Required>
        Public Property numeroProcesso As Integer
        <Required>
        Public Property dataVencimento As Date
        ''' <summary>
        ''' Nullable, so Required does reject Nothing here, unlike on the plain Integer fields
        ''' above.
        ''' </summary>
        <Required>
        Public Property qtdeParcelas As Integer?
        <Required>
        Public Property intervaloParcelas As Integer?
        ''' <summary>
        ''' Required rejects a missing list but accepts an empty one.
        ''' </summary>
        <Required>
        Public Property listaParcelasManutencao As List(Of ParcelaManutencaoRequest)
        Public Property listaValoresNovasParcelas As List(Of ValorParcelaManutencaoRequest)
        ''' <summary>
        ''' Items are matched to installments by their sequenciaParcela rather than by list
        ''' position.
        ''' </summary>
        Public Property listaValoresAcrescimoNovasParcelas As List(Of AcrescimoParcelaManutencaoRequest)
        Public Property listaDataVencimentoNovasParcelas As List(Of DataVencimentoParcelaManutencaoRequest)
    End Class
End Namespace
