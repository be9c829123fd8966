' Holds twelve values for one record, each in a Private backing field behind an Overridable
' property. They are set one by one after the empty constructor or together by the
' twelve-parameter constructor. DataPgto_PdRes and NumProc_PdRes are stored as Nullable but
' exposed as plain types, so they throw on read until assigned. ColumnNames returns a helper that
' each instance creates on first use, and the class is exposed to COM through an automatically
' generated dual interface.
Imports System
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ProvDescRescisaoInfo
	Inherits Info
	Public Sub New()
	End Sub

	''' <summary>
	''' Assigns through the Overridable properties, so subclass setter overrides run here. Every
	''' value passed, including 0 for NumProc_PdRes, leaves the Nullable fields holding a value.
	''' </summary>
	Public Sub New(NumCapRH_PdRes As Int32, CodProvDesc_PdRes As Short, NumRes_PdRes As Byte, CredDeb_PdRes As String, Valor_PdRes As Double, Qtde_PdRes As Double, DataPgto_PdRes As DateTime, Retencao_PdRes As Boolean, Cap_PdRes As String, NumProc_PdRes As Int32, CapEstorno_PdRes As String, CodESocial_PDRes As String)
		Me.NumCapRH_PdRes = NumCapRH_PdRes
		Me.CodProvDesc_PdRes = CodProvDesc_PdRes
		Me.NumRes_PdRes = NumRes_PdRes
		Me.CredDeb_PdRes = CredDeb_PdRes
		Me.Valor_PdRes = Valor_PdRes
		Me.Qtde_PdRes = Qtde_PdRes
		Me.DataPgto_PdRes = DataPgto_PdRes
		Me.Retencao_PdRes = Retencao_PdRes
		Me.Cap_PdRes = Cap_PdRes
		Me.NumProc_PdRes = NumProc_PdRes
		Me.CapEstorno_PdRes = CapEstorno_PdRes
		Me.CodESocial_PDRes = CodESocial_PDRes
	End Sub

	''' <summary>
	''' Unlike ProvDescInfo, the backing fields here are Private, so subclasses must go through the
	''' properties.
	''' </summary>
	Private _NumCapRH_PdRes As Int32
	Public Overridable Property NumCapRH_PdRes() As Int32
		Get
			Return _NumCapRH_PdRes
		End Get
		Set
			_NumCapRH_PdRes = Value
		End Set
	End Property
	Private _CodProvDesc_PdRes As Short
	Public Overridable Property CodProvDesc_PdRes() As Short
		Get
			Return _CodProvDesc_PdRes
		End Get
		Set
			_CodProvDesc_PdRes = Value
		End Set
	End Property
	Private _NumRes_PdRes As Byte
	Public Overridable Property NumRes_PdRes() As Byte
		Get
			Return _NumRes_PdRes
		End Get
		Set
			_NumRes_PdRes = Value
		End Set
	End Property
	Private _CredDeb_PdRes As String
	Public Overridable Property CredDeb_PdRes() As String
		Get
			Return _CredDeb_PdRes
		End Get
		Set
			_CredDeb_PdRes = Value
		End Set
	End Property
	Private _Valor_PdRes As Double
	Public Overridable Property Valor_PdRes() As Double
		Get
			Return _Valor_PdRes
		End Get
		Set
			_Valor_PdRes = Value
		End Set
	End Property
	Private _Qtde_PdRes As Double
	Public Overridable Property Qtde_PdRes() As Double
		Get
			Return _Qtde_PdRes
		End Get
		Set
			_Qtde_PdRes = Value
		End Set
	End Property
	Private _DataPgto_PdRes As System.Nullable(Of System.DateTime)
	Public Overridable Property DataPgto_PdRes() As System.DateTime
		Get
			' Throws InvalidOperationException if read after the parameterless constructor without
			' a prior set. The plain DateTime fields in the other classes read DateTime.MinValue
			' in the same situation.
			Return CType(_DataPgto_PdRes,System.DateTime)
		End Get
		Set
			_DataPgto_PdRes = Value
		End Set
	End Property
	Private _Retencao_PdRes As Boolean
	Public Overridable Property Retencao_PdRes() As Boolean
		Get
			Return _Retencao_PdRes
		End Get
		Set
			_Retencao_PdRes = Value
		End Set
	End Property
	Private _Cap_PdRes As String
	Public Overridable Property Cap_PdRes() As String
		Get
			Return _Cap_PdRes
		End Get
		Set
			_Cap_PdRes = Value
		End Set
	End Property
	Private _NumProc_PdRes As System.Nullable(Of Int32)
	Public Overridable Property NumProc_PdRes() As Int32
		Get
			Return CType(_NumProc_PdRes,Int32)
		End Get
		Set
			_NumProc_PdRes = Value
		End Set
	End Property
	Private _CapEstorno_PdRes As String
	Public Overridable Property CapEstorno_PdRes() As String
		Get
			Return _CapEstorno_PdRes
		End Get
		Set
			_CapEstorno_PdRes = Value
		End Set
	End Property
	Private _CodESocial_PDRes As String
	Public Overridable Property CodESocial_PDRes() As String
		Get
			Return _CodESocial_PDRes
		End Get
		Set
			_CodESocial_PDRes = Value
		End Set
	End Property

	Private _columnNames As _ProvDescRescisao.ProvDescRescisaoColumnNames

	''' <summary>
	''' Builds the helper once per instance on the first call and returns that same object on later
	''' calls.
	''' </summary>
	Public Overloads Function ColumnNames() As _ProvDescRescisao.ProvDescRescisaoColumnNames
		If(_columnNames Is Nothing) Then
			_columnNames = New _ProvDescRescisao.ProvDescRescisaoColumnNames()
		End If
		Return _columnNames
	End Function
End Class
