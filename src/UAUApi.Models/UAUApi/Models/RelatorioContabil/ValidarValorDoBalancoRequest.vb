' Request with Integer ano_fiscal, numero_mascara, mes and tipode_balanco, and empresas as one
' String.
Namespace UAUApi.Models.RelatorioContabil

	Public Class ValidarValorDoBalancoRequest

		Public Property ano_fiscal As Integer
		Public Property numero_mascara As Integer
		Public Property empresas As String
		Public Property mes As Integer
		Public Property tipode_balanco As Integer

	End Class

End Namespace
