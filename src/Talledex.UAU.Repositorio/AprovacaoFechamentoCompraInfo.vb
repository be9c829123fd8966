' Holds ten typed values in one data object that is also exposed to COM through the AutoDual class
' interface. Values arrive either through the setters after the empty constructor or through the
' full constructor, which calls those same setters in order. The backing fields are Protected
' rather than Private, so derived classes share direct access to the stored state. The optional
' justification number is kept in a nullable field, and its getter can only be read once a value
' has been stored. ColumnNames lazily builds and caches a companion object.
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class AprovacaoFechamentoCompraInfo
Inherits Info

	''' <summary>
	''' Because these fields are Protected, a derived class can read or write them directly and skip
	''' any override of the matching Overridable property.
	''' </summary>
	Protected _Empresa_apFC As Int16
	Protected _Obra_apFC As System.String
	Protected _NumeroSim_apFC As Int16
	Protected _NumCot_apFC As Int32
	Protected _UsrAprov_apFC As System.String
	Protected _DataAprov_apFC As System.DateTime
	Protected _CodCargo_apFC As System.String
	Protected _CodDep_apFC As System.String
	''' <summary>
	''' This field has no value after the empty constructor; only the setter, or direct access from
	''' a derived class, gives it one.
	''' </summary>
	Protected _NumJusAprov_apFC As Nullable(Of System.Int32)
	Protected _Num_apFC As Int32

	Public Sub New()
	End Sub

	''' <summary>
	''' All ten assignments go through the Overridable properties, so derived overrides take part in
	''' construction.
	''' </summary>
	Public Sub New(
		ByVal Empresa_apFC As Int16,
		ByVal Obra_apFC As System.String,
		ByVal NumeroSim_apFC As Int16,
		ByVal NumCot_apFC As Int32,
		ByVal UsrAprov_apFC As System.String,
		ByVal DataAprov_apFC As System.DateTime,
		ByVal CodCargo_apFC As System.String,
		ByVal CodDep_apFC As System.String,
		ByVal NumJusAprov_apFC As System.Int32,
		ByVal Num_apFC As Int32)

		Me.Empresa_apFC = Empresa_apFC
		Me.Obra_apFC = Obra_apFC
		Me.NumeroSim_apFC = NumeroSim_apFC
		Me.NumCot_apFC = NumCot_apFC
		Me.UsrAprov_apFC = UsrAprov_apFC
		Me.DataAprov_apFC = DataAprov_apFC
		Me.CodCargo_apFC = CodCargo_apFC
		Me.CodDep_apFC = CodDep_apFC
		Me.NumJusAprov_apFC = NumJusAprov_apFC
		Me.Num_apFC = Num_apFC
	End Sub

	Public Overridable Property Empresa_apFC() As Int16
		Get
			Return _Empresa_apFC
		End Get
		Set(value As Int16)
			_Empresa_apFC = value
		End Set
	End Property

	Public Overridable Property Obra_apFC() As System.String
		Get
			Return _Obra_apFC
		End Get
		Set(value As System.String)
			_Obra_apFC = value
		End Set
	End Property

	Public Overridable Property NumeroSim_apFC() As Int16
		Get
			Return _NumeroSim_apFC
		End Get
		Set(value As Int16)
			_NumeroSim_apFC = value
		End Set
	End Property

	Public Overridable Property NumCot_apFC() As Int32
		Get
			Return _NumCot_apFC
		End Get
		Set(value As Int32)
			_NumCot_apFC = value
		End Set
	End Property

	Public Overridable Property UsrAprov_apFC() As System.String
		Get
			Return _UsrAprov_apFC
		End Get
		Set(value As System.String)
			_UsrAprov_apFC = value
		End Set
	End Property

	Public Overridable Property DataAprov_apFC() As System.DateTime
		Get
			Return _DataAprov_apFC
		End Get
		Set(value As System.DateTime)
			_DataAprov_apFC = value
		End Set
	End Property

	Public Overridable Property CodCargo_apFC() As System.String
		Get
			Return _CodCargo_apFC
		End Get
		Set(value As System.String)
			_CodCargo_apFC = value
		End Set
	End Property

	Public Overridable Property CodDep_apFC() As System.String
		Get
			Return _CodDep_apFC
		End Get
		Set(value As System.String)
			_CodDep_apFC = value
		End Set
	End Property

	''' <summary>
	''' The getter throws InvalidOperationException while the nullable field has no value. Each set
	''' stores a value that cannot be cleared through this property.
	''' </summary>
	Public Overridable Property NumJusAprov_apFC() As System.Int32
		Get
			Return _NumJusAprov_apFC.Value
		End Get
		Set(value As System.Int32)
			_NumJusAprov_apFC = value
		End Set
	End Property

	Public Overridable Property Num_apFC() As Int32
		Get
			Return _Num_apFC
		End Get
		Set(value As Int32)
			_Num_apFC = value
		End Set
	End Property

	Private mColumnNames As _AprovacaoFechamentoCompra.AprovacaoFechamentoCompraColumnNames
	Public Function ColumnNames() As _AprovacaoFechamentoCompra.AprovacaoFechamentoCompraColumnNames
		' The first call creates the companion object; later calls on this instance reuse it.
		If mColumnNames Is Nothing Then mColumnNames = New _AprovacaoFechamentoCompra.AprovacaoFechamentoCompraColumnNames()

		Return mColumnNames
	End Function
End Class
