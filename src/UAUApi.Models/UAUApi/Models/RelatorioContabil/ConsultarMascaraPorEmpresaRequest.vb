' Request with an Integer ano_fiscal, and usuario and empresas as strings.
Namespace UAUApi.Models.RelatorioContabil

	Public Class ConsultarMascaraPorEmpresaRequest

		Public Property ano_fiscal As Integer
		Public Property usuario As String
		Public Property empresas As String

	End Class

End Namespace
