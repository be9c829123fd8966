' Maps one row of the AprovEmissao table to an object. AprovEmissaoInfo holds the ten column
' values behind overridable properties, and AprovEmissaoInfoBuilder reads them by column name from
' an IDataReader positioned on a row. The builder creates an empty AprovEmissaoInfo and marks it
' Exists. It converts each column explicitly, because Option Strict On forbids implicit narrowing
' from the Object the reader returns. It then hands the filled object to the base
' InfoBuilder.ConstruirObjeto and returns it. CarregarInfo is the overridable entry point for
' callers holding an InfoBuilder reference, and it delegates to the typed builder.
Option Strict On

Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports UAU.DAL
Imports System.Data


''' <remarks>
''' ''' Classe que encapsula uma linha da tabela <strong>AprovEmissao</strong> do banco de dados.
''' </remarks>	
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AprovEmissaoInfo
	Inherits Info

	#Region "Declarações de Variáveis"

	Protected _Empresa_apv As Int16
	Protected _NumProc_apv As Int32
	Protected _NumParc_apv As Int16
	Protected _Obra_apv As String
	Protected _Quem_apv As String
	''' <summary>
	''' This field and _NumJusAprov_apv are Nullable and have no value after the parameterless
	''' constructor. The DataAprov_apv getter reads .Value, which throws InvalidOperationException
	''' until the setter, the full constructor or the builder has assigned one.
	''' </summary>
	Protected _DataAprov_apv As Nullable(Of DateTime)
	Protected _CodCargo_apv As String
	Protected _CodDep_apv As String
	Protected _NumJusAprov_apv As Nullable(Of Int32)
	Protected _Num_apv As Int32

	#End Region

	#Region "Construntores"

	''' <remarks>
	''' Cria um nova instância de <see cref="AprovEmissaoInfo">AprovEmissaoInfo</see>
	''' </remarks>		
	Public Sub New()
	End Sub

	''' <remarks>
	''' Cria um nova instância de <see cref="AprovEmissaoInfo">AprovEmissaoInfo</see>
	''' </remarks>		
	Public Sub New(ByVal Empresa_apv As Int16, NumProc_apv As Int32, NumParc_apv As Int16, Obra_apv As String, Quem_apv As String, DataAprov_apv As DateTime, CodCargo_apv As String, CodDep_apv As String, NumJusAprov_apv As Int32, Num_apv As Int32)
		' Assignments go through the Overridable properties, not the fields, so a subclass
		' override of a setter runs during construction. Because the parameters are plain DateTime
		' and Int32, both Nullable fields always end up holding a value here.
		MyBase.New()
		Me.Empresa_apv = Empresa_apv
		Me.NumProc_apv = NumProc_apv
		Me.NumParc_apv = NumParc_apv
		Me.Obra_apv = Obra_apv
		Me.Quem_apv = Quem_apv
		Me.DataAprov_apv = DataAprov_apv
		Me.CodCargo_apv = CodCargo_apv
		Me.CodDep_apv = CodDep_apv
		Me.NumJusAprov_apv = NumJusAprov_apv
		Me.Num_apv = Num_apv

	End Sub

	#End Region

	#Region "Métodos de Acesso as Colunas"

	Public Overridable Property Empresa_apv() as Int16
		Get
			Return _Empresa_apv
		End Get
		Set(value As Int16)
			_Empresa_apv = value
		End Set
	End Property

	Public Overridable Property NumProc_apv() as Int32
		Get
			Return _NumProc_apv
		End Get
		Set(value As Int32)
			_NumProc_apv = value
		End Set
	End Property

	Public Overridable Property NumParc_apv() as Int16
		Get
			Return _NumParc_apv
		End Get
		Set(value As Int16)
			_NumParc_apv = value
		End Set
	End Property

	Public Overridable Property Obra_apv() as String
		Get
			Return _Obra_apv
		End Get
		Set(value As String)
			_Obra_apv = value
		End Set
	End Property

	Public Overridable Property Quem_apv() as String
		Get
			Return _Quem_apv
		End Get
		Set(value As String)
			_Quem_apv = value
		End Set
	End Property

	Public Overridable Property DataAprov_apv() as DateTime
		Get
			Return _DataAprov_apv.Value
		End Get
		Set(value As DateTime)
			_DataAprov_apv = value
		End Set
	End Property

	Public Overridable Property CodCargo_apv() as String
		Get
			Return _CodCargo_apv
		End Get
		Set(value As String)
			_CodCargo_apv = value
		End Set
	End Property

	Public Overridable Property CodDep_apv() as String
		Get
			Return _CodDep_apv
		End Get
		Set(value As String)
			_CodDep_apv = value
		End Set
	End Property

	Public Overridable Property NumJusAprov_apv() as Int32
		Get
			Return _NumJusAprov_apv.Value
		End Get
		Set(value As Int32)
			_NumJusAprov_apv = value
		End Set
	End Property

	Public Overridable Property Num_apv() as Int32
		Get
			Return _Num_apv
		End Get
		Set(value As Int32)
			_Num_apv = value
		End Set
	End Property

	#End Region

	#Region  "Columns"

       ''' <summary>
       ''' A Static local in an instance method is kept per instance: the first call on an object
       ''' creates its column-names object, and later calls on that same object return it. Shadows
       ''' hides the base member, so a caller holding the object typed as Info gets the base version
       ''' instead.
       ''' </summary>
       Public Shadows Function ColumnNames() As _AprovEmissao.AprovEmissaoColumnNames
           Static _columnNames As _AprovEmissao.AprovEmissaoColumnNames
           If _columnNames Is Nothing Then _columnNames = New _AprovEmissao.AprovEmissaoColumnNames
           Return _columnNames
       End Function

#End Region


End Class

''' <remarks>
''' Classe responsável por criar uma instância de <see cref="AprovEmissaoInfo">AprovEmissaoInfo</see> a partir de um <see cref="SqlDataReader">SqlDataReader</see>	''' </remarks>
Public Partial Class AprovEmissaoInfoBuilder
	Inherits InfoBuilder
	#Region "Métodos e Funções"

	Public Shadows Function ConstruirObjeto(dr As IDataReader) As AprovEmissaoInfo
		Debug.assert(Not dr Is Nothing)
		Dim antigo As New AprovEmissaoInfo()
		With antigo
			.Exists = True
			.Empresa_apv = CShort(dr("Empresa_apv"))
			.NumProc_apv = CInt(dr("NumProc_apv"))
			.NumParc_apv = CShort(dr("NumParc_apv"))
			.Obra_apv = CStr(dr("Obra_apv"))
			.Quem_apv = CStr(dr("Quem_apv"))
       ' This column and NumJusAprov_apv go through NVL helpers rather than a direct conversion.
       ' The property setters take DateTime and Int32, so whatever is assigned leaves the Nullable
       ' fields holding a value, and their getters do not throw on objects built here.
       .DataAprov_apv = NVLDateNullable(dr("DataAprov_apv"))
			.CodCargo_apv = CStr(dr("CodCargo_apv"))
			.CodDep_apv = CStr(dr("CodDep_apv"))
       .NumJusAprov_apv = NVLNullable(dr("NumJusAprov_apv"))
			.Num_apv = CInt(dr("Num_apv"))
		End With
		MyBase.ConstruirObjeto(antigo, dr)
		Return antigo
	End Function

	Public Overrides Function CarregarInfo(dr As IDataReader) As Info
		Return ConstruirObjeto(dr)
	End Function

	#End Region
End Class
