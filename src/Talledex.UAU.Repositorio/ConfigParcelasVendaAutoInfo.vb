' Holds one row of seven typed values as a mutable object, and each property wraps its own private
' field. NumObe_cpva is the only one backed by a nullable field, so it has no value until
' something assigns it. The seven-argument constructor always assigns it, and the parameterless
' one never does. ColumnNames lazily creates and caches a column-names object per instance.
Option Strict On
Option Explicit On

Imports System
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ConfigParcelasVendaAutoInfo
	Inherits Info


	#Region "Properties"

	Public Overridable Property Num_cpva As Long
		Get
			Return _Num_cpva
		End Get
		Set (ByVal value As Long)
			_Num_cpva = value
		End Set
	End Property

	Private _Num_cpva As Long

	Public Overridable Property NumMva_cpva As Long
		Get
			Return _NumMva_cpva
		End Get
		Set (ByVal value As Long)
			_NumMva_cpva = value
		End Set
	End Property

	Private _NumMva_cpva As Long

	Public Overridable Property Tipo_cpva As String
		Get
			Return _Tipo_cpva
		End Get
		Set (ByVal value As String)
			_Tipo_cpva = value
		End Set
	End Property

	Private _Tipo_cpva As String

	''' <summary>
	''' The field is a plain Date, so an unassigned value reads back as Date.MinValue, the type
	''' default, instead of failing.
	''' </summary>
	Public Overridable Property NovaDataVencimento_cpva As Date
		Get
			Return _NovaDataVencimento_cpva
		End Get
		Set (ByVal value As Date)
			_NovaDataVencimento_cpva = value
		End Set
	End Property

	Private _NovaDataVencimento_cpva As Date

	Public Overridable Property Empresa_cpva As Short
		Get
			Return _Empresa_cpva
		End Get
		Set (ByVal value As Short)
			_Empresa_cpva = value
		End Set
	End Property

	Private _Empresa_cpva As Short

	Public Overridable Property Obra_cpva As String
		Get
			Return _Obra_cpva
		End Get
		Set (ByVal value As String)
			_Obra_cpva = value
		End Set
	End Property

	Private _Obra_cpva As String

	''' <summary>
	''' Reads .Value of the nullable field, so a read before any assignment throws
	''' InvalidOperationException instead of returning 0.
	''' </summary>
	Public Overridable Property NumObe_cpva As Integer
		Get
			Return _NumObe_cpva.Value
		End Get
		Set (ByVal value As Integer)
			_NumObe_cpva = value
		End Set
	End Property

	''' <summary>
	''' The setter accepts only a plain Integer, so once this field has a value it cannot be
	''' returned to Nothing through the property.
	''' </summary>
	Private _NumObe_cpva As Integer?


	#End Region

	
	#Region "Class Methods"
	''' <summary>
	''' The first call builds the column-names object and stores it in _columnNames, and later calls
	''' on this instance return the stored one.
	''' </summary>
	Public Function ColumnNames() As _ConfigParcelasVendaAuto.ConfigParcelasVendaAutoColumnNames

		If _columnNames Is Nothing Then
			_columnNames = New _ConfigParcelasVendaAuto.ConfigParcelasVendaAutoColumnNames()
		End If

		Return _columnNames
	End Function

	Private _columnNames As _ConfigParcelasVendaAuto.ConfigParcelasVendaAutoColumnNames

	#End Region

	#Region "Constructors"

	Public Sub New()

	End Sub

	Public Sub New(ByVal Num_cpva As Long, ByVal NumMva_cpva As Long, ByVal Tipo_cpva As String, ByVal NovaDataVencimento_cpva As Date, ByVal Empresa_cpva As Short, ByVal Obra_cpva As String, ByVal NumObe_cpva As Integer)

		Me.Num_cpva = Num_cpva
		Me.NumMva_cpva = NumMva_cpva
		Me.Tipo_cpva = Tipo_cpva
		Me.NovaDataVencimento_cpva = NovaDataVencimento_cpva
		Me.Empresa_cpva = Empresa_cpva
		Me.Obra_cpva = Obra_cpva
		Me.NumObe_cpva = NumObe_cpva
	End Sub


	#End Region

End Class
