' Request with Integer ano_fiscal, numero_mascara and mes, empresas as a single String,
' tipo_fechamento and tipo_lancamento as Byte, and three Boolean flags, including
' configura_manual.
Namespace UAUApi.Models.RelatorioContabil

	Public Class ConsultarDadosBalancoPatrimonialRequest

		Public Property ano_fiscal As Integer
		Public Property numero_mascara As Integer
		Public Property empresas As String
		Public Property tipo_fechamento As Byte
		Public Property configura_manual As Boolean
		Public Property grupo As String
		Public Property tipo_lancamento As Byte
		Public Property mes As Integer
		Public Property mostrarcontascomsaldo_zerado As Boolean
		Public Property mostrarsaldo_anterior As Boolean

	End Class

End Namespace
