' Represents an Aprov_Detalhe row as AprovDetalheInfo and builds it from the current row of an
' IDataReader. AprovDetalheInfoBuilder.ConstruirObjeto creates the object, sets Exists and
' converts each of the seven columns by name. It then lets the base InfoBuilder.ConstruirObjeto
' handle the same object and reader before returning it. CarregarInfo exposes that path through
' the base Info return type.
Option Strict On

Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports UAU.DAL
Imports System.Data

''' <remarks>
''' ''' Classe que encapsula uma linha da tabela <strong>Aprov_Detalhe</strong> do banco de dados.
''' </remarks>	
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Partial Public Class AprovDetalheInfo
	Inherits Info

	#Region "Declarações de Variáveis"

	Protected _NumParc_apd As Int16
	Protected _Empresa_apd As Int16
	Protected _NumProc_apd As Int32
	Protected _Obra_apd As String
	Protected _NivelAprovacao_apd As String
	Protected _ValorAprov_apd As Double
	Protected _Num_apd As Int32

	#End Region

	#Region "Construntores"

	''' <remarks>
	''' Cria um nova instância de <see cref="AprovDetalheInfo">AprovDetalheInfo</see>
	''' </remarks>		
	Public Sub New()
	End Sub

	''' <remarks>
	''' Cria um nova instância de <see cref="AprovDetalheInfo">AprovDetalheInfo</see>
	''' </remarks>		
	Public Sub New(ByVal NumParc_apd As Int16, Empresa_apd As Int16, NumProc_apd As Int32, Obra_apd As String, NivelAprovacao_apd As String, ValorAprov_apd As Double, Num_apd As Int32)
		' Unlike the property-based constructor of AprovEmissaoInfo, this one writes the backing
		' fields directly, so overridden setters in a subclass are not called during construction.
		MyBase.New()
		Me._NumParc_apd = NumParc_apd
		Me._Empresa_apd = Empresa_apd
		Me._NumProc_apd = NumProc_apd
		Me._Obra_apd = Obra_apd
		Me._NivelAprovacao_apd = NivelAprovacao_apd
		Me._ValorAprov_apd = ValorAprov_apd
		Me._Num_apd = Num_apd
	End Sub

	#End Region

	#Region "Métodos de Acesso as Colunas"

	Public Overridable Property NumParc_apd() as Int16
		Get
			Return _NumParc_apd
		End Get
		Set(value As Int16)
			_NumParc_apd = value
		End Set
	End Property

	Public Overridable Property Empresa_apd() as Int16
		Get
			Return _Empresa_apd
		End Get
		Set(value As Int16)
			_Empresa_apd = value
		End Set
	End Property

	Public Overridable Property NumProc_apd() as Int32
		Get
			Return _NumProc_apd
		End Get
		Set(value As Int32)
			_NumProc_apd = value
		End Set
	End Property

	Public Overridable Property Obra_apd() as String
		Get
			Return _Obra_apd
		End Get
		Set(value As String)
			_Obra_apd = value
		End Set
	End Property

	Public Overridable Property NivelAprovacao_apd() as String
		Get
			Return _NivelAprovacao_apd
		End Get
		Set(value As String)
			_NivelAprovacao_apd = value
		End Set
	End Property

	Public Overridable Property ValorAprov_apd() as Double
		Get
			Return _ValorAprov_apd
		End Get
		Set(value As Double)
			_ValorAprov_apd = value
		End Set
	End Property

	Public Overridable Property Num_apd() as Int32
		Get
			Return _Num_apd
		End Get
		Set(value As Int32)
			_Num_apd = value
		End Set
	End Property

	#End Region

	#Region  "Columns"

	''' <summary>
	''' This is a Shared field, so one column-names object serves every AprovDetalheInfo. It is
	''' created on the first ColumnNames call from any instance and reused afterwards.
	''' </summary>
	Private Shared _columnNames As _AprovDetalhe.AprovDetalheColumnNames
       Public Shadows Function ColumnNames() As _AprovDetalhe.AprovDetalheColumnNames
           If _columnNames Is Nothing Then _columnNames = New _AprovDetalhe.AprovDetalheColumnNames
           Return _columnNames
       End Function

#End Region
End Class

''' <remarks>
''' Classe responsável por criar uma instância de <see cref="AprovDetalheInfo">AprovDetalheInfo</see> a partir de um <see cref="SqlDataReader">SqlDataReader</see>	''' </remarks>
Public Partial Class AprovDetalheInfoBuilder
	Inherits InfoBuilder
	#Region "Métodos e Funções"

	Public Shadows Function ConstruirObjeto(dr As IDataReader) As AprovDetalheInfo
		Debug.assert(Not dr Is Nothing)
		Dim antigo As New AprovDetalheInfo()
		With antigo
			.Exists = True
			' Column names must match what the query selects. An unknown name makes dr(...) throw
			' (IndexOutOfRangeException for SqlDataReader), and a DBNull value makes any of these
			' conversions throw InvalidCastException.
			.NumParc_apd = CShort(dr("NumParc_apd"))
			.Empresa_apd = CShort(dr("Empresa_apd"))
			.NumProc_apd = CInt(dr("NumProc_apd"))
			.Obra_apd = CStr(dr("Obra_apd"))
			.NivelAprovacao_apd = CStr(dr("NivelAprovacao_apd"))
			' CDbl accepts any numeric column value. A Decimal is converted to the nearest Double,
			' so values with more significant digits than a Double keeps (about 15 to 17) lose
			' their trailing digits.
			.ValorAprov_apd = CDbl(dr("ValorAprov_apd"))
			.Num_apd = CInt(dr("Num_apd"))
		End With

		MyBase.ConstruirObjeto(antigo, dr)
		Return antigo
	End Function

	''' <summary>
	''' Overrides the base loader so that code holding an InfoBuilder reference gets an
	''' AprovDetalheInfo. It calls the Shadows ConstruirObjeto above and returns the result typed as
	''' Info.
	''' </summary>
	Public Overrides Function CarregarInfo(dr As IDataReader) As Info
		Return ConstruirObjeto(dr)
	End Function

	#End Region
End Class
