' Request pairing an Object array vendasobras_empresas with a DateTime data_visao and a String
' tipos_parcelas.
Namespace UAUApi.Models.RelatorioIRPF

	Public Class ConsultarDadosDemonstrativoValoresPagosIPRFRequest

		Public Property vendasobras_empresas As Object()
		Public Property data_visao As DateTime
		Public Property tipos_parcelas As String

	End Class

End Namespace
