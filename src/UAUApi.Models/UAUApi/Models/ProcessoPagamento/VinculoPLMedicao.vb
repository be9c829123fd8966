' Same binding shape as VinculoPL but with no planning month, carrying product, contract, service,
' insumo, quantity and price.
Imports System.ComponentModel.DataAnnotations
Namespace UAUApi.Models.ProcessoPagamento
    Public Class VinculoPLMedicao

        <Required>
        Public Property Item As String

        <Required>
        Public Property CodigoProduto As Integer

        <Required>
        Public Property Contrato As Double

        <Required>
        Public Property Servico As String

        <Required>
        Public Property Insumo As String

        <Required>
        Public Property Quantidade As Double

        <Required>
        Public Property Preco As Double

        ''' <summary>
        ''' Optional like NumeroItemContrato in VinculoPL; when unset it reads as 0.
        ''' </summary>
        Public Property numeroItemContrato As Integer

    End Class
End Namespace
