' Holds one AprovacaoSimulacaoConf row in AprovacaoSimulacaoConfInfo and builds such objects from
' an IDataReader. The builder sets Exists, reads all ten columns by name and converts each
' explicitly, since Option Strict On allows no implicit narrowing from Object. It then passes the
' object to the base InfoBuilder.ConstruirObjeto and returns it. CarregarInfo routes calls made
' through the InfoBuilder base type to that method.
Option Strict On

Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports UAU.DAL
Imports System.Data

''' <remarks>
''' ''' Classe que encapsula uma linha da tabela <strong>AprovacaoSimulacaoConf</strong> do banco de dados.
''' </remarks>	
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AprovacaoSimulacaoConfInfo
	Inherits Info

	#Region "Declarações de Variáveis"

	Private _Empresa_apSC As Int16
	Private _Obra_apSC As String
	Private _NumeroSim_apSC As Int16
	Private _NumCot_apSC As Int32
	Private _UsrAprov_apSC As String
	Private _DataAprov_apSC As DateTime
	Private _CodCargo_ApSC As String
	Private _CodDep_ApSC As String
	''' <summary>
	''' The field is Nullable, but the property exposes a plain Int32 and reads .Value. On an
	''' instance made with the parameterless constructor, reading it throws
	''' InvalidOperationException until something sets it.
	''' </summary>
	Private _NumJusAprov_apSC As Nullable(Of Int32)
	Private _Num_apSC As Int32

	#End Region

	#Region "Construntores"

	''' <remarks>
	''' Cria um nova instância de <see cref="AprovacaoSimulacaoConfInfo">AprovacaoSimulacaoConfInfo</see>
	''' </remarks>		
	Public Sub New()
	End Sub

	''' <remarks>
	''' Cria um nova instância de <see cref="AprovacaoSimulacaoConfInfo">AprovacaoSimulacaoConfInfo</see>
	''' </remarks>		
	Public Sub New(ByVal Empresa_apSC As Int16, Obra_apSC As String, NumeroSim_apSC As Int16, NumCot_apSC As Int32, UsrAprov_apSC As String, DataAprov_apSC As DateTime, CodCargo_ApSC As String, CodDep_ApSC As String, NumJusAprov_apSC As Int32, Num_apSC As Int32)
		' Assigns through the Overridable properties in declaration order. Every argument is
		' non-nullable, so all ten values, including NumJusAprov_apSC, are set once this returns.
		MyBase.New()
		Me.Empresa_apSC = Empresa_apSC
		Me.Obra_apSC = Obra_apSC
		Me.NumeroSim_apSC = NumeroSim_apSC
		Me.NumCot_apSC = NumCot_apSC
		Me.UsrAprov_apSC = UsrAprov_apSC
		Me.DataAprov_apSC = DataAprov_apSC
		Me.CodCargo_ApSC = CodCargo_ApSC
		Me.CodDep_ApSC = CodDep_ApSC
		Me.NumJusAprov_apSC = NumJusAprov_apSC
		Me.Num_apSC = Num_apSC

	End Sub

	#End Region

	#Region "Métodos de Acesso as Colunas"

	Public Overridable Property Empresa_apSC() as Int16
		Get
			Return _Empresa_apSC
		End Get
		Set(value As Int16)
			_Empresa_apSC = value
		End Set
	End Property

	Public Overridable Property Obra_apSC() as String
		Get
			Return _Obra_apSC
		End Get
		Set(value As String)
			_Obra_apSC = value
		End Set
	End Property

	Public Overridable Property NumeroSim_apSC() as Int16
		Get
			Return _NumeroSim_apSC
		End Get
		Set(value As Int16)
			_NumeroSim_apSC = value
		End Set
	End Property

	Public Overridable Property NumCot_apSC() as Int32
		Get
			Return _NumCot_apSC
		End Get
		Set(value As Int32)
			_NumCot_apSC = value
		End Set
	End Property

	Public Overridable Property UsrAprov_apSC() as String
		Get
			Return _UsrAprov_apSC
		End Get
		Set(value As String)
			_UsrAprov_apSC = value
		End Set
	End Property

	Public Overridable Property DataAprov_apSC() as DateTime
		Get
			Return _DataAprov_apSC
		End Get
		Set(value As DateTime)
			_DataAprov_apSC = value
		End Set
	End Property

	Public Overridable Property CodCargo_ApSC() as String
		Get
			Return _CodCargo_ApSC
		End Get
		Set(value As String)
			_CodCargo_ApSC = value
		End Set
	End Property

	Public Overridable Property CodDep_ApSC() as String
		Get
			Return _CodDep_ApSC
		End Get
		Set(value As String)
			_CodDep_ApSC = value
		End Set
	End Property

	Public Overridable Property NumJusAprov_apSC() as Int32
		Get
			Return _NumJusAprov_apSC.Value
		End Get
		Set(value As Int32)
			_NumJusAprov_apSC = value
		End Set
	End Property

	Public Overridable Property Num_apSC() as Int32
		Get
			Return _Num_apSC
		End Get
		Set(value As Int32)
			_Num_apSC = value
		End Set
	End Property


	#End Region

	#Region  "Columns"

       Public Shadows Function ColumnNames() As _AprovacaoSimulacaoConf.AprovacaoSimulacaoConfColumnNames
           ' Cached in a Static local, which VB keeps separately for each instance of the class.
           ' The object is created on the first call on that instance.
           Static _columnNames As _AprovacaoSimulacaoConf.AprovacaoSimulacaoConfColumnNames
           If _columnNames Is Nothing Then _columnNames = New _AprovacaoSimulacaoConf.AprovacaoSimulacaoConfColumnNames
           Return _columnNames
       End Function

#End Region
End Class

''' <remarks>
''' Classe responsável por criar uma instância de <see cref="AprovacaoSimulacaoConfInfo">AprovacaoSimulacaoConfInfo</see> a partir de um <see cref="SqlDataReader">SqlDataReader</see>	''' </remarks>
Public Partial Class AprovacaoSimulacaoConfInfoBuilder
	Inherits InfoBuilder
	#Region "Métodos e Funções"

	Public Shadows Function ConstruirObjeto(dr As IDataReader) As AprovacaoSimulacaoConfInfo
		Debug.assert(Not dr Is Nothing)
		Dim antigo As New AprovacaoSimulacaoConfInfo()
		With antigo
			.Exists = True

			.Empresa_apSC = CShort(dr("Empresa_apSC"))
			.Obra_apSC = CStr(dr("Obra_apSC"))
			' CShort narrows to Int16 and throws OverflowException outside -32768 to 32767. For
			' instance, a NumeroSim_apSC of 32768 fails the row.
			.NumeroSim_apSC = CShort(dr("NumeroSim_apSC"))
			.NumCot_apSC = CInt(dr("NumCot_apSC"))
			.UsrAprov_apSC = CStr(dr("UsrAprov_apSC"))
			' CDate on DBNull throws InvalidCastException, so DataAprov_apSC must be present in
			' every row read here.
			.DataAprov_apSC = CDate(dr("DataAprov_apSC"))
			.CodCargo_ApSC = CStr(dr("CodCargo_ApSC"))
			.CodDep_ApSC = CStr(dr("CodDep_ApSC"))
			' Unlike the other columns, this one goes through NVL with 0 as the second argument.
			' The Int32 setter then gives the Nullable field a value, so NumJusAprov_apSC can be
			' read afterwards without throwing.
			.NumJusAprov_apSC = NVL(dr("NumJusAprov_apSC"), 0)
			.Num_apSC = CInt(dr("Num_apSC"))

		End With
		MyBase.ConstruirObjeto(antigo, dr)
		Return antigo
	End Function

	''' <summary>
	''' Returns the typed result as Info, so code working with the InfoBuilder base type receives an
	''' AprovacaoSimulacaoConfInfo.
	''' </summary>
	Public Overrides Function CarregarInfo(dr As IDataReader) As Info
		Return ConstruirObjeto(dr)
	End Function

	#End Region
End Class
