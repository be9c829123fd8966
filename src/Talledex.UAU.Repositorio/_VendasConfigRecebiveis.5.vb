' Defines the per-column plumbing the entity uses to read fields and build commands. MyFields
' holds one ADO Field slot per column, and each typed property passes its slot to GetField
' together with the column name. Parameters builds one named ADO parameter per column through
' CriaADODBAParameter. CreateParameters and GetDeleteCommand append these parameters to commands,
' and LoadByPrimaryKey uses the key parameters as dictionary keys.
Imports Talledex.UAU.DAL
Imports UAUADODB

Imports System.Data
Imports System.Data.SqlClient

Partial Public Class _VendasConfigRecebiveis

	
	
	''' <summary>
	''' Private holder with one Field slot per column. Its single instance lives in the fields
	''' member and is reached only through the GetField calls in the typed properties.
	''' </summary>
	Private Class MyFields

		Dim _Empresa_vcr As Field
		Dim _Obra_vcr As Field
		Dim _NumVen_vcr As Field
		Dim _TipoContrato_vcr As Field
		Dim _TipoAmortizacao_vcr As Field
		Dim _IndicePreObra_vcr As Field
		Dim _IndicePosObra_vcr As Field
		Dim _JurosAnual_vcr As Field
		Dim _AplicacaoJuros_vcr As Field
		
	Public Property Empresa_vcr As Field
		Get
			Return _Empresa_vcr
		End Get
		Set(ByVal Value As Field)
		_Empresa_vcr = value
		End Set
	End Property
	Public Property Obra_vcr As Field
		Get
			Return _Obra_vcr
		End Get
		Set(ByVal Value As Field)
		_Obra_vcr = value
		End Set
	End Property
	Public Property NumVen_vcr As Field
		Get
			Return _NumVen_vcr
		End Get
		Set(ByVal Value As Field)
		_NumVen_vcr = value
		End Set
	End Property
	Public Property TipoContrato_vcr As Field
		Get
			Return _TipoContrato_vcr
		End Get
		Set(ByVal Value As Field)
		_TipoContrato_vcr = value
		End Set
	End Property
	Public Property TipoAmortizacao_vcr As Field
		Get
			Return _TipoAmortizacao_vcr
		End Get
		Set(ByVal Value As Field)
		_TipoAmortizacao_vcr = value
		End Set
	End Property
	Public Property IndicePreObra_vcr As Field
		Get
			Return _IndicePreObra_vcr
		End Get
		Set(ByVal Value As Field)
		_IndicePreObra_vcr = value
		End Set
	End Property
	Public Property IndicePosObra_vcr As Field
		Get
			Return _IndicePosObra_vcr
		End Get
		Set(ByVal Value As Field)
		_IndicePosObra_vcr = value
		End Set
	End Property
	Public Property JurosAnual_vcr As Field
		Get
			Return _JurosAnual_vcr
		End Get
		Set(ByVal Value As Field)
		_JurosAnual_vcr = value
		End Set
	End Property
	Public Property AplicacaoJuros_vcr As Field
		Get
			Return _AplicacaoJuros_vcr
		End Get
		Set(ByVal Value As Field)
		_AplicacaoJuros_vcr = value
		End Set
	End Property
		
	End Class
	''' <summary>
	''' Each property calls CriaADODBAParameter on every read instead of keeping a stored parameter.
	''' Every name carries an @ prefix, which GetInsertCommand removes to get the column name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters 
	
		Public Shared ReadOnly Property Empresa_vcr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_vcr", SqlDbType.SmallInt, 0 )
			End Get
		End Property
		Public Shared ReadOnly Property Obra_vcr As UAUADODB.Parameter
			Get
				' Obra_vcr is the only VarChar parameter and is declared with size 5; the numeric
				' parameters pass 0 as their size.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_vcr", SqlDbType.VarChar, 5 )
			End Get
		End Property
		Public Shared ReadOnly Property NumVen_vcr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVen_vcr", SqlDbType.Int, 0 )
			End Get
		End Property
		Public Shared ReadOnly Property TipoContrato_vcr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoContrato_vcr", SqlDbType.TinyInt, 0 )
			End Get
		End Property
		Public Shared ReadOnly Property TipoAmortizacao_vcr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoAmortizacao_vcr", SqlDbType.TinyInt, 0 )
			End Get
		End Property
		Public Shared ReadOnly Property IndicePreObra_vcr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IndicePreObra_vcr", SqlDbType.TinyInt, 0 )
			End Get
		End Property
		Public Shared ReadOnly Property IndicePosObra_vcr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IndicePosObra_vcr", SqlDbType.TinyInt, 0 )
			End Get
		End Property
		Public Shared ReadOnly Property JurosAnual_vcr As UAUADODB.Parameter
			Get
				' JurosAnual_vcr is the only parameter given an ADO DataTypeEnum value instead of
				' a SqlDbType, and the only one built with a fourth argument.
				Return UAUADODBUtil.CriaADODBAParameter("@JurosAnual_vcr", DataTypeEnum.adDouble, 18, 15 )
			End Get
		End Property
		Public Shared ReadOnly Property AplicacaoJuros_vcr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AplicacaoJuros_vcr", SqlDbType.TinyInt, 0 )
			End Get
		End Property
		
	End Class
End Class
