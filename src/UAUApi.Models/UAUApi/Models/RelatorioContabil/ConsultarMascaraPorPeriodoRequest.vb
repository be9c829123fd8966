' Request with just ano_fiscal as Integer and usuario as String.
Namespace UAUApi.Models.RelatorioContabil

	Public Class ConsultarMascaraPorPeriodoRequest

		Public Property ano_fiscal As Integer
		Public Property usuario As String

	End Class

End Namespace
