' Holds nine typed values in one data object exposed to COM through the AutoDual class interface.
' After the empty constructor, the numbers read zero, the strings read Nothing and the date reads
' DateTime.MinValue. The nullable justification number is left empty and cannot be read until it
' is set. The full constructor fills all nine values through the Overridable setters. ColumnNames
' hands back a companion object that is created on first use and kept for the life of the
' instance.
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class AprovacaoMedicaoInfo
Inherits Info

	Private _Empresa_apmed As Int16
	Private _CodCont_apmed As Int32
	Private _CodMed_apmed As Int32
	Private _UsrAprov_apmed As System.String
	Private _DataAprov_apmed As System.DateTime
	Private _CodCargo_apmed As System.String
	Private _CodDep_apmed As System.String
	''' <summary>
	''' This stays empty until the NumJusAprov_apmed setter runs.
	''' </summary>
	Private _NumJusAprov_apmed As Nullable(Of System.Int32)
	Private _Num_apmed As Int32

	Public Sub New()
	End Sub

	''' <summary>
	''' Each argument is routed through its property setter, so an override in a derived class runs
	''' before that class's field initializers.
	''' </summary>
	Public Sub New(
		ByVal Empresa_apmed As Int16,
		ByVal CodCont_apmed As Int32,
		ByVal CodMed_apmed As Int32,
		ByVal UsrAprov_apmed As System.String,
		ByVal DataAprov_apmed As System.DateTime,
		ByVal CodCargo_apmed As System.String,
		ByVal CodDep_apmed As System.String,
		ByVal NumJusAprov_apmed As System.Int32,
		ByVal Num_apmed As Int32)

		Me.Empresa_apmed = Empresa_apmed
		Me.CodCont_apmed = CodCont_apmed
		Me.CodMed_apmed = CodMed_apmed
		Me.UsrAprov_apmed = UsrAprov_apmed
		Me.DataAprov_apmed = DataAprov_apmed
		Me.CodCargo_apmed = CodCargo_apmed
		Me.CodDep_apmed = CodDep_apmed
		Me.NumJusAprov_apmed = NumJusAprov_apmed
		Me.Num_apmed = Num_apmed
	End Sub

	Public Overridable Property Empresa_apmed() As Int16
		Get
			Return _Empresa_apmed
		End Get
		Set(value As Int16)
			_Empresa_apmed = value
		End Set
	End Property

	Public Overridable Property CodCont_apmed() As Int32
		Get
			Return _CodCont_apmed
		End Get
		Set(value As Int32)
			_CodCont_apmed = value
		End Set
	End Property

	Public Overridable Property CodMed_apmed() As Int32
		Get
			Return _CodMed_apmed
		End Get
		Set(value As Int32)
			_CodMed_apmed = value
		End Set
	End Property

	Public Overridable Property UsrAprov_apmed() As System.String
		Get
			Return _UsrAprov_apmed
		End Get
		Set(value As System.String)
			_UsrAprov_apmed = value
		End Set
	End Property

	Public Overridable Property DataAprov_apmed() As System.DateTime
		Get
			Return _DataAprov_apmed
		End Get
		Set(value As System.DateTime)
			_DataAprov_apmed = value
		End Set
	End Property

	Public Overridable Property CodCargo_apmed() As System.String
		Get
			Return _CodCargo_apmed
		End Get
		Set(value As System.String)
			_CodCargo_apmed = value
		End Set
	End Property

	Public Overridable Property CodDep_apmed() As System.String
		Get
			Return _CodDep_apmed
		End Get
		Set(value As System.String)
			_CodDep_apmed = value
		End Set
	End Property

	Public Overridable Property NumJusAprov_apmed() As System.Int32
		Get
			' This throws InvalidOperationException if nothing has been stored yet, for example
			' right after the empty constructor. Once set, the value can be replaced but not
			' cleared through this property.
			Return _NumJusAprov_apmed.Value
		End Get
		Set(value As System.Int32)
			_NumJusAprov_apmed = value
		End Set
	End Property

	Public Overridable Property Num_apmed() As Int32
		Get
			Return _Num_apmed
		End Get
		Set(value As Int32)
			_Num_apmed = value
		End Set
	End Property

	Private mColumnNames As _AprovacaoMedicao.AprovacaoMedicaoColumnNames
	Public Function ColumnNames() As _AprovacaoMedicao.AprovacaoMedicaoColumnNames
		' The lazy creation means one companion object per instance, made on the first call.
		If mColumnNames Is Nothing Then mColumnNames = New _AprovacaoMedicao.AprovacaoMedicaoColumnNames()

		Return mColumnNames
	End Function
End Class
