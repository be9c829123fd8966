' Receivables response made of a list of sales. Each sale carries its company, Obra and sale
' number, plus lists of its items and its installments.
Imports System.Collections.Generic

Namespace UAUApi.Models.Recebiveis
	Public Class RecebiveisResponse
		''' <summary>
		''' The property initializer makes Vendas an empty list rather than Nothing when the object
		''' is created.
		''' </summary>
		Public Property Vendas As New List(Of Venda)
	End Class

	Public Class Venda
		Public Property Empresa As Integer
		Public Property Obra As String
		Public Property Venda As Integer
		Public Property ItensVenda As New List(Of ItensVenda)
		Public Property ParcelasVenda As New List(Of ParcelasVenda)
	End Class

	Public Class ItensVenda
		Public Property CodigoProduto As Integer
		Public Property DescProduto As String
		Public Property CodigoPersonalizacao As Integer
		Public Property Identificador As String
	End Class
End Namespace
