' Request filters for a client's installments and charges: CPF/CNPJ, the adjusted-value flag, an
' installment count and a due-date window, checked by
' ParcelasECobrancasDoClienteRequestValidation.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Recebiveis
	<Validator(GetType(ParcelasECobrancasDoClienteRequestValidation))>
	Public Class ParcelasECobrancasDoClienteRequest

		<Required>
		Public Property Cpf As String

		<Required>
		Public Property ValorReajustado As Boolean

		Public Property QtdeParcelas As Integer
		''' <summary>
		''' When the date is not supplied it keeps Date.MinValue, the default for Date.
		''' </summary>
		Public Property DataInicioVencimento As Date
		Public Property DataFimVencimento As Date

		Public Property PesquisaPorNaoTitulares As Boolean
	End Class
End Namespace
