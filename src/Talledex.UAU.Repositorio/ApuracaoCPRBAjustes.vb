' Represents one ApuracaoCPRBAjustes row as ApuracaoCPRBAjustesInfo with six non-nullable values,
' and builds it from an IDataReader. ApuracaoCPRBAjustesInfoBuilder.ConstruirObjeto sets Exists,
' converts each column by name, hands the object to the base InfoBuilder.ConstruirObjeto and
' returns it. CarregarInfo gives callers that use the base type the same result. No field is
' Nullable, so every column read must be non-null.
Option Strict On

Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports UAU.DAL
Imports System.Data

''' <remarks>
''' ''' Classe que encapsula uma linha da tabela <strong>ApuracaoCPRBAjustes</strong> do banco de dados.
''' </remarks>	
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ApuracaoCPRBAjustesInfo
	Inherits Info

	#Region "Declarações de Variáveis"

	''' <summary>
	''' All fields are Private value types or String, so a fresh instance reads as 0 or Nothing
	''' rather than throwing. Subclasses reach the values only through the properties.
	''' </summary>
	Private _Num_ApCprbA As Int32
	Private _NumApCprbD_ApCprbA As Int32
	Private _TipoAjuste_ApCprbA As Byte
	Private _ValAjuste_ApCprbA As Double
	Private _CodAjuste_ApCprbA As Int32
	Private _Observacao_ApCprbA As String

	#End Region

	#Region "Construntores"

	''' <remarks>
	''' Cria um nova instância de <see cref="ApuracaoCPRBAjustesInfo">ApuracaoCPRBAjustesInfo</see>
	''' </remarks>		
	Public Sub New()
	End Sub

	''' <remarks>
	''' Cria um nova instância de <see cref="ApuracaoCPRBAjustesInfo">ApuracaoCPRBAjustesInfo</see>
	''' </remarks>		
	Public Sub New(ByVal Num_ApCprbA As Int32, NumApCprbD_ApCprbA As Int32, TipoAjuste_ApCprbA As Byte, ValAjuste_ApCprbA As Double, CodAjuste_ApCprbA As Int32, Observacao_ApCprbA As String)
		' Assigns through the Overridable properties, so a subclass setter override runs during
		' construction.
		MyBase.New()
		Me.Num_ApCprbA = Num_ApCprbA
		Me.NumApCprbD_ApCprbA = NumApCprbD_ApCprbA
		Me.TipoAjuste_ApCprbA = TipoAjuste_ApCprbA
		Me.ValAjuste_ApCprbA = ValAjuste_ApCprbA
		Me.CodAjuste_ApCprbA = CodAjuste_ApCprbA
		Me.Observacao_ApCprbA = Observacao_ApCprbA
	End Sub

	#End Region

	#Region "Métodos de Acesso as Colunas"

	Public Overridable Property Num_ApCprbA() as Int32
		Get
			Return _Num_ApCprbA
		End Get
		Set(value As Int32)
			_Num_ApCprbA = value
		End Set
	End Property

	Public Overridable Property NumApCprbD_ApCprbA() as Int32
		Get
			Return _NumApCprbD_ApCprbA
		End Get
		Set(value As Int32)
			_NumApCprbD_ApCprbA = value
		End Set
	End Property

	Public Overridable Property TipoAjuste_ApCprbA() as Byte
		Get
			Return _TipoAjuste_ApCprbA
		End Get
		Set(value As Byte)
			_TipoAjuste_ApCprbA = value
		End Set
	End Property

	Public Overridable Property ValAjuste_ApCprbA() as Double
		Get
			Return _ValAjuste_ApCprbA
		End Get
		Set(value As Double)
			_ValAjuste_ApCprbA = value
		End Set
	End Property

	Public Overridable Property CodAjuste_ApCprbA() as Int32
		Get
			Return _CodAjuste_ApCprbA
		End Get
		Set(value As Int32)
			_CodAjuste_ApCprbA = value
		End Set
	End Property

	Public Overridable Property Observacao_ApCprbA() as String
		Get
			Return _Observacao_ApCprbA
		End Get
		Set(value As String)
			_Observacao_ApCprbA = value
		End Set
	End Property

	#End Region

	#Region  "Columns"

       Public Shadows Function ColumnNames() As _ApuracaoCPRBAjustes.ApuracaoCPRBAjustesColumnNames
           ' A per-instance Static local: it is created on that object's first call and returned
           ' unchanged afterwards.
           Static _columnNames As _ApuracaoCPRBAjustes.ApuracaoCPRBAjustesColumnNames
           If _columnNames Is Nothing Then _columnNames = New _ApuracaoCPRBAjustes.ApuracaoCPRBAjustesColumnNames
           Return _columnNames
       End Function

#End Region
End Class

''' <remarks>
''' Classe responsável por criar uma instância de <see cref="ApuracaoCPRBAjustesInfo">ApuracaoCPRBAjustesInfo</see> a partir de um <see cref="SqlDataReader">SqlDataReader</see>	''' </remarks>
Public Partial Class ApuracaoCPRBAjustesInfoBuilder
	Inherits InfoBuilder
	#Region "Métodos e Funções"

	Public Shadows Function ConstruirObjeto(dr As IDataReader) As ApuracaoCPRBAjustesInfo
		Debug.assert(Not dr Is Nothing)
		Dim antigo As New ApuracaoCPRBAjustesInfo()
		With antigo
			.Exists = True
			.Num_ApCprbA = CInt(dr("Num_ApCprbA"))
			.NumApCprbD_ApCprbA = CInt(dr("NumApCprbD_ApCprbA"))
			.TipoAjuste_ApCprbA = CByte(dr("TipoAjuste_ApCprbA"))
			' CDbl on a Decimal column keeps only Double precision, and CDbl on DBNull throws
			' InvalidCastException.
			.ValAjuste_ApCprbA = CDbl(dr("ValAjuste_ApCprbA"))
			.CodAjuste_ApCprbA = CInt(dr("CodAjuste_ApCprbA"))
			' CStr throws InvalidCastException on DBNull, so Observacao_ApCprbA must hold text,
			' possibly empty, in every row read. A NULL value fails the whole row.
			.Observacao_ApCprbA = CStr(dr("Observacao_ApCprbA"))
		End With


		' Runs after all six properties are set, on the same instance that is then returned.
		MyBase.ConstruirObjeto(antigo, dr)
		Return antigo
	End Function

	Public Overrides Function CarregarInfo(dr As IDataReader) As Info
		Return ConstruirObjeto(dr)
	End Function

	#End Region
End Class
