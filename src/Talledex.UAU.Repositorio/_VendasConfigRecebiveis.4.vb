' Exposes the same column names as read-only instance properties on a COM-visible class. COM
' callers reach this class through ColumnNamesCOM, which creates one instance and reuses it. Each
' property returns its own name, matching the constants in ColumnNames, so renaming a column means
' changing both lists.
Partial Public Class _VendasConfigRecebiveis

	''' <summary>
	''' Retorna nomes de colunas da tabela VendasConfigRecebiveis
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> Public Class VendasConfigRecebiveisColumnNames

		Public ReadOnly Property Empresa_vcr As String
			get
				Return "Empresa_vcr"
			End Get
		End Property
		
		Public ReadOnly Property Obra_vcr As String
			get
				Return "Obra_vcr"
			End Get
		End Property
		
		Public ReadOnly Property NumVen_vcr As String
			get
				Return "NumVen_vcr"
			End Get
		End Property
		
		Public ReadOnly Property TipoContrato_vcr As String
			get
				Return "TipoContrato_vcr"
			End Get
		End Property
		
		Public ReadOnly Property TipoAmortizacao_vcr As String
			get
				Return "TipoAmortizacao_vcr"
			End Get
		End Property
		
		Public ReadOnly Property IndicePreObra_vcr As String
			get
				Return "IndicePreObra_vcr"
			End Get
		End Property
		
		Public ReadOnly Property IndicePosObra_vcr As String
			get
				Return "IndicePosObra_vcr"
			End Get
		End Property
		
		Public ReadOnly Property JurosAnual_vcr As String
			get
				Return "JurosAnual_vcr"
			End Get
		End Property
		
		Public ReadOnly Property AplicacaoJuros_vcr As String
			get
				Return "AplicacaoJuros_vcr"
			End Get
		End Property

	End class

End class
