' Maps an AprovEmpDepartamento row of three columns to AprovEmpDepartamentoInfo.
' AprovEmpDepartamentoInfoBuilder creates an instance, flags it Exists, fills each property from
' the reader column of the same name, passes it to the base InfoBuilder.ConstruirObjeto and
' returns it. CarregarInfo forwards to that typed method for callers using the base type.
Option Strict On

Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports UAU.DAL
Imports System.Data

''' <remarks>
''' ''' Classe que encapsula uma linha da tabela <strong>AprovEmpDepartamento</strong> do banco de dados.
''' </remarks>	
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AprovEmpDepartamentoInfo
	Inherits Info

	#Region "Declarações de Variáveis"

	''' <summary>
	''' These fields are Private rather than Protected as in AprovEmissaoInfo, so subclasses reach
	''' these values only through the overridable properties.
	''' </summary>
	Private _CodDep_ApEmpDep As String
	Private _Sequencia_ApEmpDep As Byte
	Private _Num_ApEmpDep As Int32

	#End Region

	#Region "Construntores"

	''' <remarks>
	''' Cria um nova instância de <see cref="AprovEmpDepartamentoInfo">AprovEmpDepartamentoInfo</see>
	''' </remarks>		
	Public Sub New()
	End Sub

	''' <remarks>
	''' Cria um nova instância de <see cref="AprovEmpDepartamentoInfo">AprovEmpDepartamentoInfo</see>
	''' </remarks>		
	Public Sub New(ByVal CodDep_ApEmpDep As String, Sequencia_ApEmpDep As Byte, Num_ApEmpDep As Int32)
		MyBase.New()
		Me.CodDep_ApEmpDep = CodDep_ApEmpDep
		Me.Sequencia_ApEmpDep = Sequencia_ApEmpDep
		Me.Num_ApEmpDep = Num_ApEmpDep
	End Sub

	#End Region

	#Region "Métodos de Acesso as Colunas"

	Public Overridable Property CodDep_ApEmpDep() as String
		Get
			Return _CodDep_ApEmpDep
		End Get
		Set(value As String)
			_CodDep_ApEmpDep = value
		End Set
	End Property

	Public Overridable Property Sequencia_ApEmpDep() as Byte
		Get
			Return _Sequencia_ApEmpDep
		End Get
		Set(value As Byte)
			_Sequencia_ApEmpDep = value
		End Set
	End Property

	Public Overridable Property Num_ApEmpDep() as Int32
		Get
			Return _Num_ApEmpDep
		End Get
		Set(value As Int32)
			_Num_ApEmpDep = value
		End Set
	End Property

	#End Region

	#Region  "Columns"

       Public Shadows Function ColumnNames() As _AprovEmpDepartamento.AprovEmpDepartamentoColumnNames
           Static _columnNames As _AprovEmpDepartamento.AprovEmpDepartamentoColumnNames
           If _columnNames Is Nothing Then _columnNames = New _AprovEmpDepartamento.AprovEmpDepartamentoColumnNames
           Return _columnNames
       End Function

#End Region
End Class

''' <remarks>
''' Classe responsável por criar uma instância de <see cref="AprovEmpDepartamentoInfo">AprovEmpDepartamentoInfo</see> a partir de um <see cref="SqlDataReader">SqlDataReader</see>	''' </remarks>
Public Partial Class AprovEmpDepartamentoInfoBuilder
	Inherits InfoBuilder
	#Region "Métodos e Funções"

	Public Shadows Function ConstruirObjeto(dr As IDataReader) As AprovEmpDepartamentoInfo
		' Debug.Assert is compiled only into debug builds. In a release build a Nothing reader
		' passes this line and fails at the first dr(...) access with a NullReferenceException.
		Debug.assert(Not dr Is Nothing)
		Dim antigo As New AprovEmpDepartamentoInfo()
		With antigo
			.Exists = True
			.CodDep_ApEmpDep = CStr(dr("CodDep_ApEmpDep"))
			' CByte throws OverflowException for values outside 0 to 255, so a stored sequence of
			' 256 fails the whole row rather than wrapping to 0. A DBNull value here, or in the
			' CStr call above, throws InvalidCastException.
			.Sequencia_ApEmpDep = CByte(dr("Sequencia_ApEmpDep"))
			.Num_ApEmpDep = CInt(dr("Num_ApEmpDep"))
		End With

		MyBase.ConstruirObjeto(antigo, dr)
		Return antigo
	End Function

	Public Overrides Function CarregarInfo(dr As IDataReader) As Info
		Return ConstruirObjeto(dr)
	End Function

	#End Region
End Class
