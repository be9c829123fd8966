' Holds one row of twelve typed values as a mutable object, and each property wraps its own
' private field. The values are filled one at a time or all together through the twelve-argument
' constructor, which assigns them in declaration order through Overridable setters.
' EmpresaVendaDestino_crjo is the only value on a nullable field, and its getter reads .Value. It
' must therefore be assigned before it is read, which the full constructor does and the
' parameterless one does not. ColumnNames lazily creates and caches a per-instance column-names
' object.
Option Strict On
Option Explicit On

Imports System
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ConfigReconhecimentoJurosObraInfo
	Inherits Info


	#Region "Properties"

	''' <summary>
	''' Short range is -32768 to 32767. An Integer argument such as 40000 needs CShort, which throws
	''' OverflowException.
	''' </summary>
	Public Overridable Property EmpresaOrigem_crjo As Short
		Get
			Return _EmpresaOrigem_crjo
		End Get
		Set (ByVal value As Short)
			_EmpresaOrigem_crjo = value
		End Set
	End Property

	Private _EmpresaOrigem_crjo As Short

	Public Overridable Property NumBanco_crjo As Short
		Get
			Return _NumBanco_crjo
		End Get
		Set (ByVal value As Short)
			_NumBanco_crjo = value
		End Set
	End Property

	Private _NumBanco_crjo As Short

	Public Overridable Property Conta_crjo As String
		Get
			Return _Conta_crjo
		End Get
		Set (ByVal value As String)
			_Conta_crjo = value
		End Set
	End Property

	Private _Conta_crjo As String

	''' <summary>
	''' Reading this through .Value throws InvalidOperationException while the nullable field is
	''' still Nothing.
	''' </summary>
	Public Overridable Property EmpresaVendaDestino_crjo As Short
		Get
			Return _EmpresaVendaDestino_crjo.Value
		End Get
		Set (ByVal value As Short)
			_EmpresaVendaDestino_crjo = value
		End Set
	End Property

	''' <summary>
	''' Stays Nothing until first set, and the Short-typed setter cannot clear it again.
	''' </summary>
	Private _EmpresaVendaDestino_crjo As Short?

	Public Overridable Property ObraVendaDestino_crjo As String
		Get
			Return _ObraVendaDestino_crjo
		End Get
		Set (ByVal value As String)
			_ObraVendaDestino_crjo = value
		End Set
	End Property

	Private _ObraVendaDestino_crjo As String

	Public Overridable Property NumMvenMvObr_crjo As Integer
		Get
			Return _NumMvenMvObr_crjo
		End Get
		Set (ByVal value As Integer)
			_NumMvenMvObr_crjo = value
		End Set
	End Property

	Private _NumMvenMvObr_crjo As Integer

	Public Overridable Property NumPcb_crjo As Integer
		Get
			Return _NumPcb_crjo
		End Get
		Set (ByVal value As Integer)
			_NumPcb_crjo = value
		End Set
	End Property

	Private _NumPcb_crjo As Integer

	Public Overridable Property NumProd_crjo As Integer
		Get
			Return _NumProd_crjo
		End Get
		Set (ByVal value As Integer)
			_NumProd_crjo = value
		End Set
	End Property

	Private _NumProd_crjo As Integer

	Public Overridable Property CodPesVendedor_crjo As Integer
		Get
			Return _CodPesVendedor_crjo
		End Get
		Set (ByVal value As Integer)
			_CodPesVendedor_crjo = value
		End Set
	End Property

	Private _CodPesVendedor_crjo As Integer

	Public Overridable Property UsrCad_crjo As String
		Get
			Return _UsrCad_crjo
		End Get
		Set (ByVal value As String)
			_UsrCad_crjo = value
		End Set
	End Property

	Private _UsrCad_crjo As String

	''' <summary>
	''' Unlike EmpresaVendaDestino_crjo, this field is a plain Date, so an unassigned value reads
	''' back as Date.MinValue instead of throwing.
	''' </summary>
	Public Overridable Property DataCad_crjo As Date
		Get
			Return _DataCad_crjo
		End Get
		Set (ByVal value As Date)
			_DataCad_crjo = value
		End Set
	End Property

	Private _DataCad_crjo As Date

	''' <summary>
	''' Byte holds 0 to 255, so CByte(256) throws OverflowException before the setter is reached.
	''' </summary>
	Public Overridable Property UtilizarEmpresaObraVendaPrincipal_crjo As Byte
		Get
			Return _UtilizarEmpresaObraVendaPrincipal_crjo
		End Get
		Set (ByVal value As Byte)
			_UtilizarEmpresaObraVendaPrincipal_crjo = value
		End Set
	End Property

	Private _UtilizarEmpresaObraVendaPrincipal_crjo As Byte


	#End Region

	
	#Region "Class Methods"
	''' <summary>
	''' The first call creates the column-names object and later calls return the cached instance
	''' from _columnNames.
	''' </summary>
	Public Function ColumnNames() As _ConfigReconhecimentoJurosObra.ConfigReconhecimentoJurosObraColumnNames

		If _columnNames Is Nothing Then
			_columnNames = New _ConfigReconhecimentoJurosObra.ConfigReconhecimentoJurosObraColumnNames()
		End If

		Return _columnNames
	End Function

	Private _columnNames As _ConfigReconhecimentoJurosObra.ConfigReconhecimentoJurosObraColumnNames

	#End Region

	#Region "Constructors"

	''' <summary>
	''' Leaves EmpresaVendaDestino_crjo without a value, so its getter throws until it is set.
	''' </summary>
	Public Sub New()

	End Sub

	Public Sub New(ByVal EmpresaOrigem_crjo As Short, ByVal NumBanco_crjo As Short, ByVal Conta_crjo As String, ByVal EmpresaVendaDestino_crjo As Short, ByVal ObraVendaDestino_crjo As String, ByVal NumMvenMvObr_crjo As Integer, ByVal NumPcb_crjo As Integer, ByVal NumProd_crjo As Integer, ByVal CodPesVendedor_crjo As Integer, ByVal UsrCad_crjo As String, ByVal DataCad_crjo As Date, ByVal UtilizarEmpresaObraVendaPrincipal_crjo As Byte)

		Me.EmpresaOrigem_crjo = EmpresaOrigem_crjo
		Me.NumBanco_crjo = NumBanco_crjo
		Me.Conta_crjo = Conta_crjo
		Me.EmpresaVendaDestino_crjo = EmpresaVendaDestino_crjo
		Me.ObraVendaDestino_crjo = ObraVendaDestino_crjo
		Me.NumMvenMvObr_crjo = NumMvenMvObr_crjo
		Me.NumPcb_crjo = NumPcb_crjo
		Me.NumProd_crjo = NumProd_crjo
		Me.CodPesVendedor_crjo = CodPesVendedor_crjo
		Me.UsrCad_crjo = UsrCad_crjo
		Me.DataCad_crjo = DataCad_crjo
		Me.UtilizarEmpresaObraVendaPrincipal_crjo = UtilizarEmpresaObraVendaPrincipal_crjo
	End Sub


	#End Region

End Class
