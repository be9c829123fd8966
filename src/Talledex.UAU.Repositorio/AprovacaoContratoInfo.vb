' Holds eight typed values in one data object: numbers, strings, a DateTime and an optional Int32.
' The AutoDual attribute exposes its public members to COM clients through a generated dual
' interface. Callers fill it either property by property after the empty constructor, or all at
' once through the full constructor, which sends each argument through the same setters.
' ColumnNames returns a companion object from the DAL namespace that is built lazily, once per
' instance. Only NumJusAprov_ApCont has a read precondition, because its getter fails until a
' value has been stored.
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class AprovacaoContratoInfo
Inherits Info

	Private _Empresa_ApCont As Int16
	Private _CodCont_ApCont As Int32
	Private _UsrAprov_ApCont As System.String
	Private _DataAprov_ApCont As System.DateTime
	Private _CodCargo_ApCont As System.String
	Private _CodDep_ApCont As System.String
	''' <summary>
	''' This nullable store has no value after the empty constructor and keeps none until the
	''' NumJusAprov_ApCont setter runs.
	''' </summary>
	Private _NumJusAprov_ApCont As Nullable(Of System.Int32)
	Private _Num_ApCont As Int32

	Public Sub New()
	End Sub

	''' <summary>
	''' Each argument is assigned through its Overridable property rather than its field. An
	''' override in a derived class therefore runs here, before that derived class's own field
	''' initializers.
	''' </summary>
	Public Sub New(
		ByVal Empresa_ApCont As Int16,
		ByVal CodCont_ApCont As Int32,
		ByVal UsrAprov_ApCont As System.String,
		ByVal DataAprov_ApCont As System.DateTime,
		ByVal CodCargo_ApCont As System.String,
		ByVal CodDep_ApCont As System.String,
		ByVal NumJusAprov_ApCont As System.Int32,
		ByVal Num_ApCont As Int32)

		Me.Empresa_ApCont = Empresa_ApCont
		Me.CodCont_ApCont = CodCont_ApCont
		Me.UsrAprov_ApCont = UsrAprov_ApCont
		Me.DataAprov_ApCont = DataAprov_ApCont
		Me.CodCargo_ApCont = CodCargo_ApCont
		Me.CodDep_ApCont = CodDep_ApCont
		Me.NumJusAprov_ApCont = NumJusAprov_ApCont
		Me.Num_ApCont = Num_ApCont
	End Sub

	Public Overridable Property Empresa_ApCont() As Int16
		Get
			Return _Empresa_ApCont
		End Get
		Set(value As Int16)
			_Empresa_ApCont = value
		End Set
	End Property

	Public Overridable Property CodCont_ApCont() As Int32
		Get
			Return _CodCont_ApCont
		End Get
		Set(value As Int32)
			_CodCont_ApCont = value
		End Set
	End Property

	Public Overridable Property UsrAprov_ApCont() As System.String
		Get
			Return _UsrAprov_ApCont
		End Get
		Set(value As System.String)
			_UsrAprov_ApCont = value
		End Set
	End Property

	Public Overridable Property DataAprov_ApCont() As System.DateTime
		Get
			Return _DataAprov_ApCont
		End Get
		Set(value As System.DateTime)
			_DataAprov_ApCont = value
		End Set
	End Property

	Public Overridable Property CodCargo_ApCont() As System.String
		Get
			Return _CodCargo_ApCont
		End Get
		Set(value As System.String)
			_CodCargo_ApCont = value
		End Set
	End Property

	Public Overridable Property CodDep_ApCont() As System.String
		Get
			Return _CodDep_ApCont
		End Get
		Set(value As System.String)
			_CodDep_ApCont = value
		End Set
	End Property

	''' <summary>
	''' Reading .Value on an empty nullable throws InvalidOperationException, so read this only
	''' after the full constructor or the setter has run. No member here clears the value again.
	''' </summary>
	Public Overridable Property NumJusAprov_ApCont() As System.Int32
		Get
			Return _NumJusAprov_ApCont.Value
		End Get
		Set(value As System.Int32)
			_NumJusAprov_ApCont = value
		End Set
	End Property

	Public Overridable Property Num_ApCont() As Int32
		Get
			Return _Num_ApCont
		End Get
		Set(value As Int32)
			_Num_ApCont = value
		End Set
	End Property

	Private mColumnNames As _AprovacaoContrato.AprovacaoContratoColumnNames
	Public Function ColumnNames() As _AprovacaoContrato.AprovacaoContratoColumnNames
		' The first call builds the companion object and caches it; every later call on this
		' instance returns that same object.
		If mColumnNames Is Nothing Then mColumnNames = New _AprovacaoContrato.AprovacaoContratoColumnNames()

		Return mColumnNames
	End Function
End Class
