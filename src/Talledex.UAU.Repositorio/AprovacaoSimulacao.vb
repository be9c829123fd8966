' Converts rows of the AprovacaoSimulacao table into AprovacaoSimulacaoInfo objects that hold
' their nine column values. AprovacaoSimulacaoInfoBuilder creates an empty instance, sets Exists,
' and assigns each property from the reader column of the same name. Each assignment uses an
' explicit conversion, as Option Strict On requires. The builder then lets the base
' InfoBuilder.ConstruirObjeto process the object and reader, and returns it. CarregarInfo is the
' override reachable through an InfoBuilder reference, and it returns that same result typed as
' Info.
Option Strict On

Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports UAU.DAL
Imports System.Data

''' <remarks>
''' ''' Classe que encapsula uma linha da tabela <strong>AprovacaoSimulacao</strong> do banco de dados.
''' </remarks>	
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AprovacaoSimulacaoInfo
	Inherits Info

	#Region "Declarações de Variáveis"

	Private _Empresa_apsim As Int16
	Private _NumSim_apsim As Int16
	Private _NumCot_apsim As Int32
	Private _UsrAprov_apsim As String
	Private _DataAprov_apsim As DateTime
	Private _CodCargo_apsim As String
	Private _CodDep_apsim As String
	''' <summary>
	''' _NumJusAprov_apsim is the only Nullable field. After the parameterless constructor it has no
	''' value, and the getter's .Value throws InvalidOperationException. The constructor with
	''' arguments and the builder always assign a value.
	''' </summary>
	Private _NumJusAprov_apsim As Nullable(Of Int32)
	Private _Num_apsim As Int32

	#End Region

	#Region "Construntores"

	''' <remarks>
	''' Cria um nova instância de <see cref="AprovacaoSimulacaoInfo">AprovacaoSimulacaoInfo</see>
	''' </remarks>		
	Public Sub New()
	End Sub

	''' <remarks>
	''' Cria um nova instância de <see cref="AprovacaoSimulacaoInfo">AprovacaoSimulacaoInfo</see>
	''' </remarks>		
	Public Sub New(ByVal Empresa_apsim As Int16, NumSim_apsim As Int16, NumCot_apsim As Int32, UsrAprov_apsim As String, DataAprov_apsim As DateTime, CodCargo_apsim As String, CodDep_apsim As String, NumJusAprov_apsim As Int32, Num_apsim As Int32)
		' Goes through the Overridable properties, so a subclass override of a setter runs here.
		' The Int32 argument gives the Nullable field a value.
		MyBase.New()
		Me.Empresa_apsim = Empresa_apsim
		Me.NumSim_apsim = NumSim_apsim
		Me.NumCot_apsim = NumCot_apsim
		Me.UsrAprov_apsim = UsrAprov_apsim
		Me.DataAprov_apsim = DataAprov_apsim
		Me.CodCargo_apsim = CodCargo_apsim
		Me.CodDep_apsim = CodDep_apsim
		Me.NumJusAprov_apsim = NumJusAprov_apsim
		Me.Num_apsim = Num_apsim

	End Sub

	#End Region

	#Region "Métodos de Acesso as Colunas"

	Public Overridable Property Empresa_apsim() as Int16
		Get
			Return _Empresa_apsim
		End Get
		Set(value As Int16)
			_Empresa_apsim = value
		End Set
	End Property

	Public Overridable Property NumSim_apsim() as Int16
		Get
			Return _NumSim_apsim
		End Get
		Set(value As Int16)
			_NumSim_apsim = value
		End Set
	End Property

	Public Overridable Property NumCot_apsim() as Int32
		Get
			Return _NumCot_apsim
		End Get
		Set(value As Int32)
			_NumCot_apsim = value
		End Set
	End Property

	Public Overridable Property UsrAprov_apsim() as String
		Get
			Return _UsrAprov_apsim
		End Get
		Set(value As String)
			_UsrAprov_apsim = value
		End Set
	End Property

	Public Overridable Property DataAprov_apsim() as DateTime
		Get
			Return _DataAprov_apsim
		End Get
		Set(value As DateTime)
			_DataAprov_apsim = value
		End Set
	End Property

	Public Overridable Property CodCargo_apsim() as String
		Get
			Return _CodCargo_apsim
		End Get
		Set(value As String)
			_CodCargo_apsim = value
		End Set
	End Property

	Public Overridable Property CodDep_apsim() as String
		Get
			Return _CodDep_apsim
		End Get
		Set(value As String)
			_CodDep_apsim = value
		End Set
	End Property

   Public Overridable Property NumJusAprov_apsim() as Int32
		Get
			Return _NumJusAprov_apsim.Value
		End Get
		Set(value As Int32)
			_NumJusAprov_apsim = value
		End Set
	End Property

	Public Overridable Property Num_apsim() as Int32
		Get
			Return _Num_apsim
		End Get
		Set(value As Int32)
			_Num_apsim = value
		End Set
	End Property


	#End Region

	#Region  "Columns"

       Public Shadows Function ColumnNames() As _AprovacaoSimulacao.AprovacaoSimulacaoColumnNames
           ' A Static local in an instance method is stored per object, so each instance creates
           ' its own column-names object on its first call and returns that same one afterwards.
           Static _columnNames As _AprovacaoSimulacao.AprovacaoSimulacaoColumnNames
           If _columnNames Is Nothing Then _columnNames = New _AprovacaoSimulacao.AprovacaoSimulacaoColumnNames
           Return _columnNames
       End Function

#End Region
End Class

''' <remarks>
''' Classe responsável por criar uma instância de <see cref="AprovacaoSimulacaoInfo">AprovacaoSimulacaoInfo</see> a partir de um <see cref="SqlDataReader">SqlDataReader</see>	''' </remarks>
Public Partial Class AprovacaoSimulacaoInfoBuilder
	Inherits InfoBuilder
	#Region "Métodos e Funções"

	Public Shadows Function ConstruirObjeto(dr As IDataReader) As AprovacaoSimulacaoInfo
		Debug.assert(Not dr Is Nothing)
		Dim antigo As New AprovacaoSimulacaoInfo()
		With antigo
			.Exists = True

			.Empresa_apsim = CShort(dr("Empresa_apsim"))
			.NumSim_apsim = CShort(dr("NumSim_apsim"))
			.NumCot_apsim = CInt(dr("NumCot_apsim"))
			.UsrAprov_apsim = CStr(dr("UsrAprov_apsim"))
			' CDate accepts a DateTime from the reader, but a DBNull value throws
			' InvalidCastException. A row where DataAprov_apsim is NULL therefore cannot be built
			' here.
			.DataAprov_apsim = CDate(dr("DataAprov_apsim"))
			.CodCargo_apsim = CStr(dr("CodCargo_apsim"))
			.CodDep_apsim = CStr(dr("CodDep_apsim"))
			' This column is read through NVL with 0 as the second argument instead of CInt. The
			' setter takes Int32, so whatever is assigned leaves the Nullable field holding a
			' value, and the getter does not throw on built objects.
			.NumJusAprov_apsim = NVL(dr("NumJusAprov_apsim"), 0)
			.Num_apsim = CInt(dr("Num_apsim"))

		End With
		MyBase.ConstruirObjeto(antigo, dr)
		Return antigo
	End Function

	Public Overrides Function CarregarInfo(dr As IDataReader) As Info
		Return ConstruirObjeto(dr)
	End Function

	#End Region
End Class
