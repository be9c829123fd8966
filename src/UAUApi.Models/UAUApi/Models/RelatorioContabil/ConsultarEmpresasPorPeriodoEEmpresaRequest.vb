' Request with an Integer ano_fiscal and String usuario and empresas fields.
Namespace UAUApi.Models.RelatorioContabil

	Public Class ConsultarEmpresasPorPeriodoEEmpresaRequest

		Public Property ano_fiscal As Integer
		Public Property usuario As String
		Public Property empresas As String

	End Class

End Namespace
