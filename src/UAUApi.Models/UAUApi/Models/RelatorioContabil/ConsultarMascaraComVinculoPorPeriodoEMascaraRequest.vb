' Request with Integer ano_fiscal and numero_mascara plus a String usuario.
Namespace UAUApi.Models.RelatorioContabil

	Public Class ConsultarMascaraComVinculoPorPeriodoEMascaraRequest

		Public Property ano_fiscal As Integer
		Public Property usuario As String
		Public Property numero_mascara As Integer

	End Class

End Namespace
