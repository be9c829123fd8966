' Request with an Integer ano_fiscal, and usuario and numero_mascara as String fields.
Namespace UAUApi.Models.RelatorioContabil

	Public Class ConsultarEmpresasPorPeriodoEMascaraRequest

		Public Property ano_fiscal As Integer
		Public Property usuario As String
		Public Property numero_mascara As String

	End Class

End Namespace
