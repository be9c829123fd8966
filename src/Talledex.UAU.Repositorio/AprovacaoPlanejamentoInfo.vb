' Holds seven typed values in one data object exposed to COM through the AutoDual class interface.
' The values can be set one by one after the empty constructor or all together through the full
' constructor, which uses the same Overridable setters. The justification number is kept in a
' nullable field, so reading it before any assignment fails. The other members have no such
' condition. ColumnNames supplies a companion object that is created lazily and cached per
' instance.
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class AprovacaoPlanejamentoInfo
Inherits Info

	Private _NumSap_ApPlan As Int32
	Private _UsrAprov_ApPlan As System.String
	Private _DataAprov_ApPlan As System.DateTime
	Private _CodCargo_ApPlan As System.String
	Private _CodDep_ApPlan As System.String
	''' <summary>
	''' This nullable store has no value until the NumJusAprov_ApPlan setter runs.
	''' </summary>
	Private _NumJusAprov_ApPlan As Nullable(Of System.Int32)
	Private _Num_ApPlan As Int32

	Public Sub New()
	End Sub

	''' <summary>
	''' Assigning through properties means a derived class's overrides run here, before that class's
	''' field initializers.
	''' </summary>
	Public Sub New(
		ByVal NumSap_ApPlan As Int32,
		ByVal UsrAprov_ApPlan As System.String,
		ByVal DataAprov_ApPlan As System.DateTime,
		ByVal CodCargo_ApPlan As System.String,
		ByVal CodDep_ApPlan As System.String,
		ByVal NumJusAprov_ApPlan As System.Int32,
		ByVal Num_ApPlan As Int32)

		Me.NumSap_ApPlan = NumSap_ApPlan
		Me.UsrAprov_ApPlan = UsrAprov_ApPlan
		Me.DataAprov_ApPlan = DataAprov_ApPlan
		Me.CodCargo_ApPlan = CodCargo_ApPlan
		Me.CodDep_ApPlan = CodDep_ApPlan
		Me.NumJusAprov_ApPlan = NumJusAprov_ApPlan
		Me.Num_ApPlan = Num_ApPlan
	End Sub

	Public Overridable Property NumSap_ApPlan() As Int32
		Get
			Return _NumSap_ApPlan
		End Get
		Set(value As Int32)
			_NumSap_ApPlan = value
		End Set
	End Property

	Public Overridable Property UsrAprov_ApPlan() As System.String
		Get
			Return _UsrAprov_ApPlan
		End Get
		Set(value As System.String)
			_UsrAprov_ApPlan = value
		End Set
	End Property

	Public Overridable Property DataAprov_ApPlan() As System.DateTime
		Get
			Return _DataAprov_ApPlan
		End Get
		Set(value As System.DateTime)
			_DataAprov_ApPlan = value
		End Set
	End Property

	Public Overridable Property CodCargo_ApPlan() As System.String
		Get
			Return _CodCargo_ApPlan
		End Get
		Set(value As System.String)
			_CodCargo_ApPlan = value
		End Set
	End Property

	Public Overridable Property CodDep_ApPlan() As System.String
		Get
			Return _CodDep_ApPlan
		End Get
		Set(value As System.String)
			_CodDep_ApPlan = value
		End Set
	End Property

	Public Overridable Property NumJusAprov_ApPlan() As System.Int32
		Get
			' This throws InvalidOperationException if read while the nullable field is empty.
			' Each assignment stores a value, and this property offers no way to clear it.
			Return _NumJusAprov_ApPlan.Value
		End Get
		Set(value As System.Int32)
			_NumJusAprov_ApPlan = value
		End Set
	End Property

	Public Overridable Property Num_ApPlan() As Int32
		Get
			Return _Num_ApPlan
		End Get
		Set(value As Int32)
			_Num_ApPlan = value
		End Set
	End Property

	Private mColumnNames As _AprovacaoPlanejamento.AprovacaoPlanejamentoColumnNames
	Public Function ColumnNames() As _AprovacaoPlanejamento.AprovacaoPlanejamentoColumnNames
		' The object is built on the first call and cached, so repeated calls on this instance
		' return one object.
		If mColumnNames Is Nothing Then mColumnNames = New _AprovacaoPlanejamento.AprovacaoPlanejamentoColumnNames()

		Return mColumnNames
	End Function
End Class
