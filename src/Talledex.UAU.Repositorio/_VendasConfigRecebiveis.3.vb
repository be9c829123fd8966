' Lists the table's column names as string constants, each equal to its own name, so code such as
' GetInfoData can name columns in IsColumnNull checks without repeating literals. The nested class
' is hidden from COM.
Partial public Class _VendasConfigRecebiveis

	''' <summary>
	''' Retorna nomes de colunas da tabela VendasConfigRecebiveis
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class ColumnNames

		Public Const Empresa_vcr As String = "Empresa_vcr"
		Public Const Obra_vcr As String = "Obra_vcr"
		Public Const NumVen_vcr As String = "NumVen_vcr"
		Public Const TipoContrato_vcr As String = "TipoContrato_vcr"
		Public Const TipoAmortizacao_vcr As String = "TipoAmortizacao_vcr"
		Public Const IndicePreObra_vcr As String = "IndicePreObra_vcr"
		Public Const IndicePosObra_vcr As String = "IndicePosObra_vcr"
		Public Const JurosAnual_vcr As String = "JurosAnual_vcr"
		Public Const AplicacaoJuros_vcr As String = "AplicacaoJuros_vcr"
		
	End class

End class
