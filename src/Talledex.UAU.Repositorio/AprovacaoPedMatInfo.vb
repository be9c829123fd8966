' Holds eleven typed values in one data object exposed to COM through the AutoDual class
' interface. Two Int16 members, two Int32 numbers besides the optional one, five strings and a
' DateTime are plain stores, which read zero, Nothing or DateTime.MinValue until set. The eleventh
' value, the justification number, sits in a nullable field, so its getter works only after a
' value is stored. The full constructor assigns all eleven values through the Overridable setters
' in parameter order. ColumnNames gives out a companion object built lazily and cached per
' instance.
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class AprovacaoPedMatInfo
Inherits Info

	Private _Empresa_ApPedM As Int16
	Private _Obra_ApPedM As System.String
	Private _Insumo_ApPedM As System.String
	Private _NumPedido_ApPedM As Int32
	Private _ItemPed_ApPedM As Int16
	Private _UsrAprov_ApPedM As System.String
	Private _DataAprov_ApPedM As System.DateTime
	Private _CodCargo_ApPedM As System.String
	Private _CodDep_ApPedM As System.String
	''' <summary>
	''' This nullable store has no value until the NumJusAprov_ApPedM setter runs, whether that
	''' happens directly or through the full constructor.
	''' </summary>
	Private _NumJusAprov_ApPedM As Nullable(Of System.Int32)
	Private _Num_ApPedM As Int32

	Public Sub New()
	End Sub

	''' <summary>
	''' Because assignment goes through Overridable properties, a derived class's overrides run
	''' here, ahead of its own field initializers.
	''' </summary>
	Public Sub New(
		ByVal Empresa_ApPedM As Int16,
		ByVal Obra_ApPedM As System.String,
		ByVal Insumo_ApPedM As System.String,
		ByVal NumPedido_ApPedM As Int32,
		ByVal ItemPed_ApPedM As Int16,
		ByVal UsrAprov_ApPedM As System.String,
		ByVal DataAprov_ApPedM As System.DateTime,
		ByVal CodCargo_ApPedM As System.String,
		ByVal CodDep_ApPedM As System.String,
		ByVal NumJusAprov_ApPedM As System.Int32,
		ByVal Num_ApPedM As Int32)

		Me.Empresa_ApPedM = Empresa_ApPedM
		Me.Obra_ApPedM = Obra_ApPedM
		Me.Insumo_ApPedM = Insumo_ApPedM
		Me.NumPedido_ApPedM = NumPedido_ApPedM
		Me.ItemPed_ApPedM = ItemPed_ApPedM
		Me.UsrAprov_ApPedM = UsrAprov_ApPedM
		Me.DataAprov_ApPedM = DataAprov_ApPedM
		Me.CodCargo_ApPedM = CodCargo_ApPedM
		Me.CodDep_ApPedM = CodDep_ApPedM
		Me.NumJusAprov_ApPedM = NumJusAprov_ApPedM
		Me.Num_ApPedM = Num_ApPedM
	End Sub

	Public Overridable Property Empresa_ApPedM() As Int16
		Get
			Return _Empresa_ApPedM
		End Get
		Set(value As Int16)
			_Empresa_ApPedM = value
		End Set
	End Property

	Public Overridable Property Obra_ApPedM() As System.String
		Get
			Return _Obra_ApPedM
		End Get
		Set(value As System.String)
			_Obra_ApPedM = value
		End Set
	End Property

	Public Overridable Property Insumo_ApPedM() As System.String
		Get
			Return _Insumo_ApPedM
		End Get
		Set(value As System.String)
			_Insumo_ApPedM = value
		End Set
	End Property

	Public Overridable Property NumPedido_ApPedM() As Int32
		Get
			Return _NumPedido_ApPedM
		End Get
		Set(value As Int32)
			_NumPedido_ApPedM = value
		End Set
	End Property

	''' <summary>
	''' ItemPed_ApPedM is an Int16, so it holds values from -32768 to 32767.
	''' </summary>
	Public Overridable Property ItemPed_ApPedM() As Int16
		Get
			Return _ItemPed_ApPedM
		End Get
		Set(value As Int16)
			_ItemPed_ApPedM = value
		End Set
	End Property

	Public Overridable Property UsrAprov_ApPedM() As System.String
		Get
			Return _UsrAprov_ApPedM
		End Get
		Set(value As System.String)
			_UsrAprov_ApPedM = value
		End Set
	End Property

	Public Overridable Property DataAprov_ApPedM() As System.DateTime
		Get
			Return _DataAprov_ApPedM
		End Get
		Set(value As System.DateTime)
			_DataAprov_ApPedM = value
		End Set
	End Property

	Public Overridable Property CodCargo_ApPedM() As System.String
		Get
			Return _CodCargo_ApPedM
		End Get
		Set(value As System.String)
			_CodCargo_ApPedM = value
		End Set
	End Property

	Public Overridable Property CodDep_ApPedM() As System.String
		Get
			Return _CodDep_ApPedM
		End Get
		Set(value As System.String)
			_CodDep_ApPedM = value
		End Set
	End Property

	Public Overridable Property NumJusAprov_ApPedM() As System.Int32
		Get
			' This getter throws InvalidOperationException when the nullable field is empty. The
			' setter always stores a value, and no member here empties it again.
			Return _NumJusAprov_ApPedM.Value
		End Get
		Set(value As System.Int32)
			_NumJusAprov_ApPedM = value
		End Set
	End Property

	Public Overridable Property Num_ApPedM() As Int32
		Get
			Return _Num_ApPedM
		End Get
		Set(value As Int32)
			_Num_ApPedM = value
		End Set
	End Property

	Private mColumnNames As _AprovacaoPedMat.AprovacaoPedMatColumnNames
	Public Function ColumnNames() As _AprovacaoPedMat.AprovacaoPedMatColumnNames
		' The first call creates the companion object; every later call on the same instance
		' returns it unchanged.
		If mColumnNames Is Nothing Then mColumnNames = New _AprovacaoPedMat.AprovacaoPedMatColumnNames()

		Return mColumnNames
	End Function
End Class
