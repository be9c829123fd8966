' Request with Integer ano_fiscal, numero_mascara and mes, a single empresas string, Byte
' tipo_fechamento and tipo_lancamento, and a buscar_agrupadores flag.
Namespace UAUApi.Models.RelatorioContabil

	Public Class ConsultarGrupoDRERequest

		Public Property ano_fiscal As Integer
		Public Property numero_mascara As Integer
		Public Property empresas As String
		Public Property tipo_fechamento As Byte
		Public Property tipo_lancamento As Byte
		Public Property buscar_agrupadores As Boolean
		Public Property mes As Integer

	End Class

End Namespace
