' Holds one payment-process item: description, quotation number, quantity, price, difference and
' totals, category and contract item code, plus its VinculosPL list.
Imports System.Collections.Generic

Namespace UAUApi.Models.ProcessoPagamento
Public Class Itens
    Public Property Item As String
    Public Property DescrItem As String
    Public Property NumeroCotacao As Integer
    Public Property Quantidade As Double
    Public Property Preco As Double
    Public Property Cap As String
    Public Property CategoriaMovimentacaoFinanceira As String
    Public Property Unidade As String
    Public Property ValorDiferenca As Double
    Public Property SubTotal As Double
    Public Property Total As Double
    Public Property CodigoItemContrato As Short
    ''' <summary>
    ''' Not initialized, so it stays Nothing until assigned; code reading it must check first.
    ''' </summary>
    Public Property VinculosPL As List(Of VinculosPL)

End Class
End Namespace
