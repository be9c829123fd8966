' Holds one record of six values: three identify the entry itself and three, named Super, identify
' another entry. The values sit behind overridable properties on a COM-visible class. Two of the
' Super integers are nullable in storage, but their properties use plain Integer. A column-name
' helper is built lazily per instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._HierarquiaIntegrante


<ClassInterface(ClassInterfaceType.AutoDual)> Public Class HierarquiaIntegranteInfo
	Inherits Info
	Private _CodHrq_hqi As Integer
	Private _CodCargo_hqi As String
	Private _CodPes_hqi As Integer
	''' <summary>
	''' Nullable storage lets this field be empty, but only until something is assigned, since the
	''' property and constructor accept only plain Integer.
	''' </summary>
	Private _CodHrqSuper_hqi As Nullable(Of Integer)
	Private _CodCargoSuper_hqi As String
	Private _CodPesSuper_hqi As Nullable(Of Integer)
	Public Sub New()
	End Sub
	''' <summary>
	''' All six values go through their setters, so after this constructor both nullable Super
	''' fields hold the integers given, including 0.
	''' </summary>
	Public Sub New(CodHrq_hqi As Integer, CodCargo_hqi As String, CodPes_hqi As Integer, CodHrqSuper_hqi As Integer, CodCargoSuper_hqi As String, CodPesSuper_hqi As Integer)
		Me.CodHrq_hqi = CodHrq_hqi
		Me.CodCargo_hqi = CodCargo_hqi
		Me.CodPes_hqi = CodPes_hqi
		Me.CodHrqSuper_hqi = CodHrqSuper_hqi
		Me.CodCargoSuper_hqi = CodCargoSuper_hqi
		Me.CodPesSuper_hqi = CodPesSuper_hqi
	End Sub
	Public Overridable Property CodHrq_hqi() As Integer
		Get
			Return _CodHrq_hqi
		End Get
		Set(value As Integer)
			_CodHrq_hqi = value
		End Set
	End Property
	Public Overridable Property CodCargo_hqi() As String
		Get
			Return _CodCargo_hqi
		End Get
		Set(value As String)
			_CodCargo_hqi = value
		End Set
	End Property
	Public Overridable Property CodPes_hqi() As Integer
		Get
			Return _CodPes_hqi
		End Get
		Set(value As Integer)
			_CodPes_hqi = value
		End Set
	End Property
	Public Overridable Property CodHrqSuper_hqi() As Integer
		Get
			' Reading an empty field converts Nothing from Nullable(Of Integer) to Integer, which
			' raises InvalidOperationException.
			Return _CodHrqSuper_hqi
		End Get
		Set(value As Integer)
			_CodHrqSuper_hqi = value
		End Set
	End Property
	Public Overridable Property CodCargoSuper_hqi() As String
		Get
			Return _CodCargoSuper_hqi
		End Get
		Set(value As String)
			_CodCargoSuper_hqi = value
		End Set
	End Property
	Public Overridable Property CodPesSuper_hqi() As Integer
		Get
			' Same behaviour as CodHrqSuper_hqi. CodCargoSuper_hqi is a plain string, however, and
			' simply returns Nothing when unset.
			Return _CodPesSuper_hqi
		End Get
		Set(value As Integer)
			_CodPesSuper_hqi = value
		End Set
	End Property
	''' <summary>
	''' Returns one cached HierarquiaIntegranteColumnNames per instance, created on the first call.
	''' </summary>
	Function ColumnNames() As HierarquiaIntegranteColumnNames
		Static nomesColunas As HierarquiaIntegranteColumnNames
		If nomesColunas Is Nothing Then nomesColunas = New HierarquiaIntegranteColumnNames()
		Return nomesColunas
	End Function
End Class
