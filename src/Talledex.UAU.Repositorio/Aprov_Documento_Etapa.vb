' Represents an Aprov_Documento_Etapa row as AprovDocumentoEtapaInfo and builds it from an
' IDataReader row. AprovDocumentoEtapaInfoBuilder.ConstruirObjeto fills all five properties by
' column name with explicit conversions, marks the object Exists, and then passes it to the base
' InfoBuilder.ConstruirObjeto. CarregarInfo exposes the same path through the base Info return
' type.
Option Strict On

Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports UAU.DAL
Imports System.Data

''' <remarks>
''' ''' Classe que encapsula uma linha da tabela <strong>Aprov_Documento_Etapa</strong> do banco de dados.
''' </remarks>	
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Partial Public Class AprovDocumentoEtapaInfo
	Inherits Info

	#Region "Declarações de Variáveis"

	Protected _ApEtp_NumEtp_apde As Int16
	Protected _ApEtp_NumApEst_apde As Int32
	Protected _TipoDocumento_apde As Int16
	Protected _Documento_apde As String
	Protected _Num_apde As Int32

	#End Region

	#Region "Construntores"

	''' <remarks>
	''' Cria um nova instância de <see cref="AprovDocumentoEtapaInfo">AprovDocumentoEtapaInfo</see>
	''' </remarks>		
	Public Sub New()
	End Sub

	''' <remarks>
	''' Cria um nova instância de <see cref="AprovDocumentoEtapaInfo">AprovDocumentoEtapaInfo</see>
	''' </remarks>		
	Public Sub New(ByVal ApEtp_NumEtp_apde As Int16, ApEtp_NumApEst_apde As Int32, TipoDocumento_apde As Int16, Documento_apde As String, Num_apde As Int32)
		' Writes the fields directly and bypasses the Overridable properties, so a subclass's
		' setter overrides do not run here.
		MyBase.New()
		Me._ApEtp_NumEtp_apde = ApEtp_NumEtp_apde
		Me._ApEtp_NumApEst_apde = ApEtp_NumApEst_apde
		Me._TipoDocumento_apde = TipoDocumento_apde
		Me._Documento_apde = Documento_apde
		Me._Num_apde = Num_apde
	End Sub

	#End Region

	#Region "Métodos de Acesso as Colunas"

	Public Overridable Property ApEtp_NumEtp_apde() as Int16
		Get
			Return _ApEtp_NumEtp_apde
		End Get
		Set(value As Int16)
			_ApEtp_NumEtp_apde = value
		End Set
	End Property

	Public Overridable Property ApEtp_NumApEst_apde() as Int32
		Get
			Return _ApEtp_NumApEst_apde
		End Get
		Set(value As Int32)
			_ApEtp_NumApEst_apde = value
		End Set
	End Property

	Public Overridable Property TipoDocumento_apde() as Int16
		Get
			Return _TipoDocumento_apde
		End Get
		Set(value As Int16)
			_TipoDocumento_apde = value
		End Set
	End Property

	Public Overridable Property Documento_apde() as String
		Get
			Return _Documento_apde
		End Get
		Set(value As String)
			_Documento_apde = value
		End Set
	End Property

	Public Overridable Property Num_apde() as Int32
		Get
			Return _Num_apde
		End Get
		Set(value As Int32)
			_Num_apde = value
		End Set
	End Property

	#End Region

	#Region  "Columns"

	''' <summary>
	''' This is a Shared cache, so once any instance has called ColumnNames, every instance returns
	''' the same column-names object.
	''' </summary>
	Private Shared _columnNames As _AprovDocumentoEtapa.AprovDocumentoEtapaColumnNames
       Public Shadows Function ColumnNames() As _AprovDocumentoEtapa.AprovDocumentoEtapaColumnNames
           If _columnNames Is Nothing Then _columnNames = New _AprovDocumentoEtapa.AprovDocumentoEtapaColumnNames
           Return _columnNames
       End Function

#End Region
End Class

''' <remarks>
''' Classe responsável por criar uma instância de <see cref="AprovDocumentoEtapaInfo">AprovDocumentoEtapaInfo</see> a partir de um <see cref="SqlDataReader">SqlDataReader</see>	''' </remarks>
Public Partial Class AprovDocumentoEtapaInfoBuilder
	Inherits InfoBuilder
	#Region "Métodos e Funções"

	Public Shadows Function ConstruirObjeto(dr As IDataReader) As AprovDocumentoEtapaInfo
		Debug.assert(Not dr Is Nothing)
		Dim antigo As New AprovDocumentoEtapaInfo()
		With antigo
			.Exists = True
			' CShort throws OverflowException for values outside -32768 to 32767. For example, a
			' stored 40000 fails the row rather than being truncated.
			.ApEtp_NumEtp_apde = CShort(dr("ApEtp_NumEtp_apde"))
			.ApEtp_NumApEst_apde = CInt(dr("ApEtp_NumApEst_apde"))
			.TipoDocumento_apde = CShort(dr("TipoDocumento_apde"))
			' CStr on a DBNull column throws InvalidCastException, so Documento_apde must be
			' non-null in every row read here.
			.Documento_apde = CStr(dr("Documento_apde"))
			.Num_apde = CInt(dr("Num_apde"))
		End With

		' Called after every column property is set, so the base step receives a fully populated
		' object. The instance returned is the same one passed in here.
		MyBase.ConstruirObjeto(antigo, dr)
		Return antigo
	End Function

	Public Overrides Function CarregarInfo(dr As IDataReader) As Info
		Return ConstruirObjeto(dr)
	End Function

	#End Region
End Class
