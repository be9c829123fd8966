' Binds a contract item to a product, service and insumo for a planning month, with quantity and
' price.
Imports System.ComponentModel.DataAnnotations
Namespace UAUApi.Models.ProcessoPagamento
    Public Class VinculoPL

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
        Public Property MesPlanejamento As Date

        <Required>
        Public Property Quantidade As Double

        <Required>
        Public Property Preco As Double

        ''' <summary>
        ''' Not marked required; when unset this Integer reads as 0.
        ''' </summary>
        Public Property NumeroItemContrato As Integer

    End Class
End Namespace
