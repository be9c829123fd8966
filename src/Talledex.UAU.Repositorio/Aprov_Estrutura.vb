' Maps an Aprov_Estrutura row of three columns to AprovEstruturaInfo. The builder reads CodApEst,
' DescrApEst and OrdenadorApEst from the current IDataReader row, flags the object Exists, passes
' it to the base InfoBuilder.ConstruirObjeto and returns it. CarregarInfo forwards to that typed
' method for callers using the InfoBuilder base type.
Option Strict On

Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports UAU.DAL
Imports System.Data

''' <remarks>
''' ''' Classe que encapsula uma linha da tabela <strong>Aprov_Estrutura</strong> do banco de dados.
''' </remarks>	
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Partial Public Class AprovEstruturaInfo
	Inherits Info

	#Region "Declarações de Variáveis"

	Protected _CodApEst As Int32
	Protected _DescrApEst As String
	Protected _OrdenadorApEst As String

	#End Region

	#Region "Construntores"

	''' <remarks>
	''' Cria um nova instância de <see cref="AprovEstruturaInfo">AprovEstruturaInfo</see>
	''' </remarks>		
	Public Sub New()
	End Sub

	''' <remarks>
	''' Cria um nova instância de <see cref="AprovEstruturaInfo">AprovEstruturaInfo</see>
	''' </remarks>		
	Public Sub New(ByVal CodApEst As Int32, DescrApEst As String, OrdenadorApEst As String)
		' All three values go straight into the fields and no setter runs, so subclass overrides
		' of these properties are not invoked during construction.
		MyBase.New()
		Me._CodApEst = CodApEst
		Me._DescrApEst = DescrApEst
	  Me._OrdenadorApEst = OrdenadorApEst
 	End Sub

	#End Region

	#Region "Métodos de Acesso as Colunas"

	Public Overridable Property CodApEst() as Int32
		Get
			Return _CodApEst
		End Get
		Set(value As Int32)
			_CodApEst = value
		End Set
	End Property

	Public Overridable Property DescrApEst() as String
		Get
			Return _DescrApEst
		End Get
		Set(value As String)
			_DescrApEst = value
		End Set
	End Property

   Public Overridable Property OrdenadorApEst() as String
		Get
			Return _OrdenadorApEst
		End Get
		Set(value As String)
			_OrdenadorApEst = value
		End Set
	End Property

   #End Region

   #Region  "Columns"

   ''' <summary>
   ''' Shared across all AprovEstruturaInfo objects: the first ColumnNames call on any instance
   ''' creates it, and later calls reuse it.
   ''' </summary>
   Private Shared _columnNames As _AprovEstrutura.AprovEstruturaColumnNames
   Public Shadows Function ColumnNames() As _AprovEstrutura.AprovEstruturaColumnNames
		If _columnNames Is Nothing Then _columnNames = New _AprovEstrutura.AprovEstruturaColumnNames
		Return _columnNames
	End Function

   #End Region
End Class

''' <remarks>
''' Classe responsável por criar uma instância de <see cref="AprovEstruturaInfo">AprovEstruturaInfo</see> a partir de um <see cref="SqlDataReader">SqlDataReader</see>	''' </remarks>
Public Partial Class AprovEstruturaInfoBuilder
	Inherits InfoBuilder
	#Region "Métodos e Funções"

	Public Shadows Function ConstruirObjeto(dr As IDataReader) As AprovEstruturaInfo
		Debug.assert(Not dr Is Nothing)
		Dim antigo As New AprovEstruturaInfo()
		With antigo
			.Exists = True
			.CodApEst = CInt(dr("CodApEst"))
			' Both text columns go through CStr, which throws InvalidCastException on DBNull. With
			' no empty-string fallback, a NULL in either column fails the row.
			.DescrApEst = CStr(dr("DescrApEst"))
			.OrdenadorApEst = CStr(dr("OrdenadorApEst"))
     End With
     MyBase.ConstruirObjeto(antigo, dr)
		Return antigo
	End Function

	Public Overrides Function CarregarInfo(dr As IDataReader) As Info
		Return ConstruirObjeto(dr)
	End Function

	#End Region
End Class
