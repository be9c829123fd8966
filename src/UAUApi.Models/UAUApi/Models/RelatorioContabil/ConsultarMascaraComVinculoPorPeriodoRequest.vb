' Request holding an Integer ano_fiscal and a String usuario only.
Namespace UAUApi.Models.RelatorioContabil

	Public Class ConsultarMascaraComVinculoPorPeriodoRequest

		Public Property ano_fiscal As Integer
		Public Property usuario As String

	End Class

End Namespace
