' Holds one row of six typed values as a mutable object, and each property wraps its own private
' field. NumObe_cjmv and NovaDataPrimeiroJuros_cjmv sit on nullable fields whose getters read
' .Value. After the parameterless constructor, both throw InvalidOperationException until they are
' assigned, while the six-argument constructor sets both. ColumnNames lazily creates and caches a
' column-names object per instance.
Option Strict On
Option Explicit On

Imports System
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ConfigPrimeiroJurosManutenVendaAutoInfo
	Inherits Info


	#Region "Properties"

	Public Overridable Property Num_cjmv As Long
		Get
			Return _Num_cjmv
		End Get
		Set (ByVal value As Long)
			_Num_cjmv = value
		End Set
	End Property

	Private _Num_cjmv As Long

	Public Overridable Property NumMva_cjmv As Long
		Get
			Return _NumMva_cjmv
		End Get
		Set (ByVal value As Long)
			_NumMva_cjmv = value
		End Set
	End Property

	Private _NumMva_cjmv As Long

	''' <summary>
	''' Short holds -32768 to 32767, and CShort(40000) throws OverflowException, so larger values
	''' cannot be stored here.
	''' </summary>
	Public Overridable Property Empresa_cjmv As Short
		Get
			Return _Empresa_cjmv
		End Get
		Set (ByVal value As Short)
			_Empresa_cjmv = value
		End Set
	End Property

	Private _Empresa_cjmv As Short

	Public Overridable Property Obra_cjmv As String
		Get
			Return _Obra_cjmv
		End Get
		Set (ByVal value As String)
			_Obra_cjmv = value
		End Set
	End Property

	Private _Obra_cjmv As String

	''' <summary>
	''' A read before assignment throws InvalidOperationException. The setter accepts only a plain
	''' Integer, so the field can gain a value but cannot be reset to Nothing through it.
	''' </summary>
	Public Overridable Property NumObe_cjmv As Integer
		Get
			Return _NumObe_cjmv.Value
		End Get
		Set (ByVal value As Integer)
			_NumObe_cjmv = value
		End Set
	End Property

	Private _NumObe_cjmv As Integer?

	''' <summary>
	''' Follows the same nullable pattern as NumObe_cjmv: the property has no value until it is set,
	''' and a read before that throws.
	''' </summary>
	Public Overridable Property NovaDataPrimeiroJuros_cjmv As Date
		Get
			Return _NovaDataPrimeiroJuros_cjmv.Value
		End Get
		Set (ByVal value As Date)
			_NovaDataPrimeiroJuros_cjmv = value
		End Set
	End Property

	Private _NovaDataPrimeiroJuros_cjmv As Date?


	#End Region

	
	#Region "Class Methods"
	''' <summary>
	''' The column-names object is created on the first call and cached in _columnNames, so later
	''' calls on this instance return the same object.
	''' </summary>
	Public Function ColumnNames() As _ConfigPrimeiroJurosManutenVendaAuto.ConfigPrimeiroJurosManutenVendaAutoColumnNames

		If _columnNames Is Nothing Then
			_columnNames = New _ConfigPrimeiroJurosManutenVendaAuto.ConfigPrimeiroJurosManutenVendaAutoColumnNames()
		End If

		Return _columnNames
	End Function

	Private _columnNames As _ConfigPrimeiroJurosManutenVendaAuto.ConfigPrimeiroJurosManutenVendaAutoColumnNames

	#End Region

	#Region "Constructors"

	Public Sub New()

	End Sub

	Public Sub New(ByVal Num_cjmv As Long, ByVal NumMva_cjmv As Long, ByVal Empresa_cjmv As Short, ByVal Obra_cjmv As String, ByVal NumObe_cjmv As Integer, ByVal NovaDataPrimeiroJuros_cjmv As Date)

		Me.Num_cjmv = Num_cjmv
		Me.NumMva_cjmv = NumMva_cjmv
		Me.Empresa_cjmv = Empresa_cjmv
		Me.Obra_cjmv = Obra_cjmv
		Me.NumObe_cjmv = NumObe_cjmv
		Me.NovaDataPrimeiroJuros_cjmv = NovaDataPrimeiroJuros_cjmv
	End Sub


	#End Region

End Class
