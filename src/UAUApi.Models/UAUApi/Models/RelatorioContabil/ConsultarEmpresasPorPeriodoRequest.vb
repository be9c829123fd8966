' Request holding only an Integer ano_fiscal and a String usuario.
Namespace UAUApi.Models.RelatorioContabil

	Public Class ConsultarEmpresasPorPeriodoRequest

		Public Property ano_fiscal As Integer
		Public Property usuario As String

	End Class

End Namespace
