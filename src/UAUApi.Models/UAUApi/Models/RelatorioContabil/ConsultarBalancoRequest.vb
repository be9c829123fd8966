' Request holding only ano_fiscal and numero_mascara, both Integer.
Namespace UAUApi.Models.RelatorioContabil

	Public Class ConsultarBalancoRequest

		Public Property ano_fiscal As Integer
		Public Property numero_mascara As Integer

	End Class

End Namespace
