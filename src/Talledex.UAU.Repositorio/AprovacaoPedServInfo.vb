' Holds ten typed values in one data object exposed to COM through the AutoDual class interface.
' The constructor parameters start with the Int32 NumPedido_ApPedS and then Empresa_ApPedS, so
' positional callers must follow that order. Plain members read zero, Nothing or DateTime.MinValue
' after the empty constructor. The nullable justification number cannot be read until a value has
' been set. ColumnNames lazily creates a companion object and keeps it for the instance.
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class AprovacaoPedServInfo
Inherits Info

	Private _NumPedido_ApPedS As Int32
	Private _Empresa_ApPedS As Int16
	Private _Obra_ApPedS As System.String
	Private _Serv_ApPedS As System.String
	Private _UsrAprov_ApPedS As System.String
	Private _DataAprov_ApPedS As System.DateTime
	Private _CodCargo_ApPedS As System.String
	Private _CodDep_ApPedS As System.String
	''' <summary>
	''' This is left empty by the empty constructor; only the setter fills it.
	''' </summary>
	Private _NumJusAprov_ApPedS As Nullable(Of System.Int32)
	Private _Num_ApPedS As Int32

	Public Sub New()
	End Sub

	''' <summary>
	''' Every argument passes through an Overridable setter, so derived overrides run during
	''' construction.
	''' </summary>
	Public Sub New(
		ByVal NumPedido_ApPedS As Int32,
		ByVal Empresa_ApPedS As Int16,
		ByVal Obra_ApPedS As System.String,
		ByVal Serv_ApPedS As System.String,
		ByVal UsrAprov_ApPedS As System.String,
		ByVal DataAprov_ApPedS As System.DateTime,
		ByVal CodCargo_ApPedS As System.String,
		ByVal CodDep_ApPedS As System.String,
		ByVal NumJusAprov_ApPedS As System.Int32,
		ByVal Num_ApPedS As Int32)

		Me.NumPedido_ApPedS = NumPedido_ApPedS
		Me.Empresa_ApPedS = Empresa_ApPedS
		Me.Obra_ApPedS = Obra_ApPedS
		Me.Serv_ApPedS = Serv_ApPedS
		Me.UsrAprov_ApPedS = UsrAprov_ApPedS
		Me.DataAprov_ApPedS = DataAprov_ApPedS
		Me.CodCargo_ApPedS = CodCargo_ApPedS
		Me.CodDep_ApPedS = CodDep_ApPedS
		Me.NumJusAprov_ApPedS = NumJusAprov_ApPedS
		Me.Num_ApPedS = Num_ApPedS
	End Sub

	Public Overridable Property NumPedido_ApPedS() As Int32
		Get
			Return _NumPedido_ApPedS
		End Get
		Set(value As Int32)
			_NumPedido_ApPedS = value
		End Set
	End Property

	Public Overridable Property Empresa_ApPedS() As Int16
		Get
			Return _Empresa_ApPedS
		End Get
		Set(value As Int16)
			_Empresa_ApPedS = value
		End Set
	End Property

	Public Overridable Property Obra_ApPedS() As System.String
		Get
			Return _Obra_ApPedS
		End Get
		Set(value As System.String)
			_Obra_ApPedS = value
		End Set
	End Property

	Public Overridable Property Serv_ApPedS() As System.String
		Get
			Return _Serv_ApPedS
		End Get
		Set(value As System.String)
			_Serv_ApPedS = value
		End Set
	End Property

	Public Overridable Property UsrAprov_ApPedS() As System.String
		Get
			Return _UsrAprov_ApPedS
		End Get
		Set(value As System.String)
			_UsrAprov_ApPedS = value
		End Set
	End Property

	Public Overridable Property DataAprov_ApPedS() As System.DateTime
		Get
			Return _DataAprov_ApPedS
		End Get
		Set(value As System.DateTime)
			_DataAprov_ApPedS = value
		End Set
	End Property

	Public Overridable Property CodCargo_ApPedS() As System.String
		Get
			Return _CodCargo_ApPedS
		End Get
		Set(value As System.String)
			_CodCargo_ApPedS = value
		End Set
	End Property

	Public Overridable Property CodDep_ApPedS() As System.String
		Get
			Return _CodDep_ApPedS
		End Get
		Set(value As System.String)
			_CodDep_ApPedS = value
		End Set
	End Property

	Public Overridable Property NumJusAprov_ApPedS() As System.Int32
		Get
			' This throws InvalidOperationException while no value has been stored. Once set, the
			' value can be overwritten but not cleared through this property.
			Return _NumJusAprov_ApPedS.Value
		End Get
		Set(value As System.Int32)
			_NumJusAprov_ApPedS = value
		End Set
	End Property

	Public Overridable Property Num_ApPedS() As Int32
		Get
			Return _Num_ApPedS
		End Get
		Set(value As Int32)
			_Num_ApPedS = value
		End Set
	End Property

	Private mColumnNames As _AprovacaoPedServ.AprovacaoPedServColumnNames
	Public Function ColumnNames() As _AprovacaoPedServ.AprovacaoPedServColumnNames
		' The companion object is built on the first call and returned as the same instance
		' afterwards.
		If mColumnNames Is Nothing Then mColumnNames = New _AprovacaoPedServ.AprovacaoPedServColumnNames()

		Return mColumnNames
	End Function
End Class
