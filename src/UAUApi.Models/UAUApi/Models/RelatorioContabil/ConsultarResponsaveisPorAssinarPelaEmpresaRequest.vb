' Request with a single field, empresa, held as a Long.
Namespace UAUApi.Models.RelatorioContabil

	Public Class ConsultarResponsaveisPorAssinarPelaEmpresaRequest

		Public Property empresa As Long

	End Class

End Namespace
