' Request holding just two Integer fields, ano_fiscal and numero_mascara.
Namespace UAUApi.Models.RelatorioContabil

	Public Class ConsultarDescricaoGruposRequest

		Public Property ano_fiscal As Integer
		Public Property numero_mascara As Integer

	End Class

End Namespace
