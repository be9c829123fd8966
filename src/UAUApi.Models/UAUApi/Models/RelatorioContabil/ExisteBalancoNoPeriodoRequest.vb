' Request with two Integer fields, ano_fiscal and numero_mascara, and nothing else.
Namespace UAUApi.Models.RelatorioContabil

	Public Class ExisteBalancoNoPeriodoRequest

		Public Property ano_fiscal As Integer
		Public Property numero_mascara As Integer

	End Class

End Namespace
