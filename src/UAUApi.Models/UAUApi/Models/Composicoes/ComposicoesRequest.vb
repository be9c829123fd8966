' Request shapes for a composition and its input items: the composition carries a required codigo
' and is bound to a FluentValidation validator, while both item shapes link a codComposicao to a
' codInsumo, with the Pesada variant adding three more numeric fields.
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Composicoes
	''' <summary>
	''' The Validator attribute lets FluentValidation's attribute-based factory resolve
	''' ComposicoesRequestValidation for this type.
	''' </summary>
	<Validator(GetType(ComposicoesRequestValidation))>
	Public Class ComposicoesRequest

		''' <summary>
		''' The DataAnnotations check runs separately from the FluentValidation rules; by default it
		''' rejects null or empty codigo.
		''' </summary>
		<Required()>
		Public Overridable Property codigo As String
		Public Overridable Property descricao As String
		Public Overridable Property unidade As String
		Public Property status As Nullable(Of Byte)

		Public Overridable Property prodEquipe As Nullable(Of Double)
		Public Overridable Property tipoCusto As String
		Public Overridable Property civilPes As Nullable(Of Byte)
		Public Property categoria As String
		Public Property categoriaMovFin As String
		Public Property CAP As String
		Public Property CAPEstorno As String
		Public Property CAPTransacaoFinanceira As String
		Public Property NCM As String
		Public Property CEST As String
		Public Property aplicacao As String
		Public Property codigoServicoFiscal As String
		''' <summary>
		''' As a plain Boolean, an omitted controlaFVS becomes False rather than null.
		''' </summary>
		Public Property controlaFVS As Boolean
		Public Property confirmado As Nullable(Of Byte)
		Public Property porcQtdeExcedidaEntrega As String
		Public Property porcPrecoExcedidoEntrega As String
		Public Property porcPrecoReduzidoEntrega As String
	End Class

	Public Class InsumoComposicaoGeralPesadaRequest
		Public Property codComposicao As String
		Public Property codInsumo As String
		''' <summary>
		''' tipoItem is not nullable, so an omitted value arrives as zero.
		''' </summary>
		Public Property tipoItem As Byte
		Public Property coeficiente As Double
		Public Property preco As Double
		Public Property coefProd As Double
		Public Property coefImProd As Double
		Public Property dMT As Double
	End Class

	Public Class InsumoComposicaoGeralRequest
		Public Property codComposicao As String
		Public Property codInsumo As String
		Public Property tipoItem As Byte
		Public Property coeficiente As Double
		Public Property preco As Double
	End Class
End Namespace
