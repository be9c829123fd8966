' Holds one AprovacaoValorLimitePlanejado row in AprovacaoValorLimitePlanejadoInfo and builds it
' from an IDataReader row. The builder creates the object, sets Exists and reads the ten columns
' by name. Most columns use a direct conversion, while the two optional amounts go through NVL.
' The builder then passes the object to the base InfoBuilder.ConstruirObjeto and returns it.
' CarregarInfo is the Overrides entry that returns the same object typed as Info.
Option Strict On

Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports UAU.DAL
Imports System.Data

''' <remarks>
''' ''' Classe que encapsula uma linha da tabela <strong>AprovacaoValorLimitePlanejado</strong> do banco de dados.
''' </remarks>	
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AprovacaoValorLimitePlanejadoInfo
	Inherits Info

	#Region "Declarações de Variáveis"

	Private _Obra_avlp As String
	Private _Empresa_avlp As Int16
	Private _NumCvlp_avlp As Int32
	Private _Num_avlp As Int32
	Private _UsrAprov_avlp As String
	Private _DataAprov_avlp As DateTime
	''' <summary>
	''' _ValorPlanejado_avlp is a plain Double, so on an unset instance it reads as 0 rather than
	''' throwing.
	''' </summary>
	Private _ValorPlanejado_avlp As Double
	''' <summary>
	''' _ValorLimite_avlp and _ValorRealizado_avlp have no value after the parameterless
	''' constructor. Their getters read .Value, which throws InvalidOperationException until a
	''' setter, the full constructor or the builder assigns them.
	''' </summary>
	Private _ValorLimite_avlp As Nullable(Of Double)
	Private _ValorRealizado_avlp As Nullable(Of Double)
	Private _TipoControle_avlp As Byte

	#End Region

	#Region "Construntores"

	''' <remarks>
	''' Cria um nova instância de <see cref="AprovacaoValorLimitePlanejadoInfo">AprovacaoValorLimitePlanejadoInfo</see>
	''' </remarks>		
	Public Sub New()
	End Sub

	''' <remarks>
	''' Cria um nova instância de <see cref="AprovacaoValorLimitePlanejadoInfo">AprovacaoValorLimitePlanejadoInfo</see>
	''' </remarks>		
	Public Sub New(ByVal Obra_avlp As String, Empresa_avlp As Int16, NumCvlp_avlp As Int32, Num_avlp As Int32, UsrAprov_avlp As String, DataAprov_avlp As DateTime, ValorPlanejado_avlp As Double, ValorLimite_avlp As Double, ValorRealizado_avlp As Double, TipoControle_avlp As Byte)
		' Assigns through the Overridable properties. Because the limit and realised values arrive
		' as Double, this constructor cannot leave them empty.
		MyBase.New()
		Me.Obra_avlp = Obra_avlp
		Me.Empresa_avlp = Empresa_avlp
		Me.NumCvlp_avlp = NumCvlp_avlp
		Me.Num_avlp = Num_avlp
		Me.UsrAprov_avlp = UsrAprov_avlp
		Me.DataAprov_avlp = DataAprov_avlp
		Me.ValorPlanejado_avlp = ValorPlanejado_avlp
		Me.ValorLimite_avlp = ValorLimite_avlp
		Me.ValorRealizado_avlp = ValorRealizado_avlp
		Me.TipoControle_avlp = TipoControle_avlp

	End Sub

	#End Region

	#Region "Métodos de Acesso as Colunas"

	Public Overridable Property Obra_avlp() as String
		Get
			Return _Obra_avlp
		End Get
		Set(value As String)
			_Obra_avlp = value
		End Set
	End Property

	Public Overridable Property Empresa_avlp() as Int16
		Get
			Return _Empresa_avlp
		End Get
		Set(value As Int16)
			_Empresa_avlp = value
		End Set
	End Property

	Public Overridable Property NumCvlp_avlp() as Int32
		Get
			Return _NumCvlp_avlp
		End Get
		Set(value As Int32)
			_NumCvlp_avlp = value
		End Set
	End Property

	Public Overridable Property Num_avlp() as Int32
		Get
			Return _Num_avlp
		End Get
		Set(value As Int32)
			_Num_avlp = value
		End Set
	End Property

	Public Overridable Property UsrAprov_avlp() as String
		Get
			Return _UsrAprov_avlp
		End Get
		Set(value As String)
			_UsrAprov_avlp = value
		End Set
	End Property

	Public Overridable Property DataAprov_avlp() as DateTime
		Get
			Return _DataAprov_avlp
		End Get
		Set(value As DateTime)
			_DataAprov_avlp = value
		End Set
	End Property

	Public Overridable Property ValorPlanejado_avlp() as Double
		Get
			Return _ValorPlanejado_avlp
		End Get
		Set(value As Double)
			_ValorPlanejado_avlp = value
		End Set
	End Property

	Public Overridable Property ValorLimite_avlp() as Double
		Get
			Return _ValorLimite_avlp.Value
		End Get
		Set(value As Double)
			_ValorLimite_avlp = value
		End Set
	End Property

	Public Overridable Property ValorRealizado_avlp() as Double
		Get
			Return _ValorRealizado_avlp.Value
		End Get
		Set(value As Double)
			_ValorRealizado_avlp = value
		End Set
	End Property

	Public Overridable Property TipoControle_avlp() as Byte
		Get
			Return _TipoControle_avlp
		End Get
		Set(value As Byte)
			_TipoControle_avlp = value
		End Set
	End Property

	#End Region

	#Region  "Columns"

       Public Shadows Function ColumnNames() As _AprovacaoValorLimitePlanejado.AprovacaoValorLimitePlanejadoColumnNames
           ' A Static local kept per instance: the first call on an object creates its
           ' column-names object, and later calls on that object return the same one.
           Static _columnNames As _AprovacaoValorLimitePlanejado.AprovacaoValorLimitePlanejadoColumnNames
           If _columnNames Is Nothing Then _columnNames = New _AprovacaoValorLimitePlanejado.AprovacaoValorLimitePlanejadoColumnNames
           Return _columnNames
       End Function

#End Region
End Class

''' <remarks>
''' Classe responsável por criar uma instância de <see cref="AprovacaoValorLimitePlanejadoInfo">AprovacaoValorLimitePlanejadoInfo</see> a partir de um <see cref="SqlDataReader">SqlDataReader</see>	''' </remarks>
Public Partial Class AprovacaoValorLimitePlanejadoInfoBuilder
	Inherits InfoBuilder
	#Region "Métodos e Funções"

	Public Shadows Function ConstruirObjeto(dr As IDataReader) As AprovacaoValorLimitePlanejadoInfo
		Debug.assert(Not dr Is Nothing)
		Dim antigo As New AprovacaoValorLimitePlanejadoInfo()
		With antigo
			.Exists = True

			.Obra_avlp = CStr(dr("Obra_avlp"))
			.Empresa_avlp = CShort(dr("Empresa_avlp"))
			.NumCvlp_avlp = CInt(dr("NumCvlp_avlp"))
			.Num_avlp = CInt(dr("Num_avlp"))
			.UsrAprov_avlp = CStr(dr("UsrAprov_avlp"))
			.DataAprov_avlp = CDate(dr("DataAprov_avlp"))
			' CDbl turns a numeric column into a Double. A Decimal with more significant digits
			' than a Double keeps (about 15 to 17) is rounded to the nearest Double.
			.ValorPlanejado_avlp = CDbl(dr("ValorPlanejado_avlp"))
			' These two columns use NVL with 0D as the second argument, and 0D is a Decimal
			' literal (the D suffix in VB) even though the properties are Double. Assignment
			' through the Double setters leaves both Nullable fields holding a value.
			.ValorLimite_avlp = NVL(dr("ValorLimite_avlp"),0D)
			.ValorRealizado_avlp = NVL(dr("ValorRealizado_avlp"),0D)
			' CByte throws OverflowException outside 0 to 255, and InvalidCastException on DBNull.
			.TipoControle_avlp = CByte(dr("TipoControle_avlp"))

		End With
		MyBase.ConstruirObjeto(antigo, dr)
		Return antigo
	End Function

	Public Overrides Function CarregarInfo(dr As IDataReader) As Info
		Return ConstruirObjeto(dr)
	End Function

	#End Region
End Class
