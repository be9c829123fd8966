''' <summary>
''' Holds nine values of one record, five named with "Cpd" and four with "Crp". It inherits
''' Talledex.UAU.DAL.Info and is exposed to COM through an automatically generated dual interface.
''' Every field is a plain Short, Int32 or String, so no property throws on read; unset numbers read
''' as 0 and the string as Nothing. ColumnNames returns a column-name object that each instance
''' creates on first call.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CustasProprietarioRetencaoInfo
	Inherits Talledex.UAU.DAL.Info

	''' <summary>
	''' Produces a record with every field at its default, which callers then fill through the
	''' setters.
	''' </summary>
	Public Sub New()
	End Sub

	''' <summary>
	''' Writes through the overridable properties in parameter order. ProdCpd_cpr, NumPerCpd_cpr,
	''' CodPesCpd_cpr and NumCpd_cpr are four Int32 arguments in a row, so swapping any two of them
	''' compiles without warning.
	''' </summary>
	Public Sub New(ByVal EmpresaCpd_cpr As Short, ByVal ProdCpd_cpr As Int32, ByVal NumPerCpd_cpr As Int32, ByVal CodPesCpd_cpr As Int32, ByVal NumCpd_cpr As Int32, ByVal EmpresaCrp_cpr As Short, ByVal ObraCrp_cpr As String, ByVal NumVendCrp_cpr As Int32, ByVal NumParcCrp_cpr As Int32)
		Me.EmpresaCpd_cpr = EmpresaCpd_cpr
		Me.ProdCpd_cpr = ProdCpd_cpr
		Me.NumPerCpd_cpr = NumPerCpd_cpr
		Me.CodPesCpd_cpr = CodPesCpd_cpr
		Me.NumCpd_cpr = NumCpd_cpr
		Me.EmpresaCrp_cpr = EmpresaCrp_cpr
		Me.ObraCrp_cpr = ObraCrp_cpr
		Me.NumVendCrp_cpr = NumVendCrp_cpr
		Me.NumParcCrp_cpr = NumParcCrp_cpr
	End Sub

	Private _EmpresaCpd_cpr As Short
	Public Overridable Property EmpresaCpd_cpr() As Short
		Get
			Return _EmpresaCpd_cpr
		End Get
		Set(ByVal value As Short)
		_EmpresaCpd_cpr = value
		End Set
	End Property

	Private _ProdCpd_cpr As Int32
	Public Overridable Property ProdCpd_cpr() As Int32
		Get
			Return _ProdCpd_cpr
		End Get
		Set(ByVal value As Int32)
		_ProdCpd_cpr = value
		End Set
	End Property

	Private _NumPerCpd_cpr As Int32
	Public Overridable Property NumPerCpd_cpr() As Int32
		Get
			Return _NumPerCpd_cpr
		End Get
		Set(ByVal value As Int32)
		_NumPerCpd_cpr = value
		End Set
	End Property

	Private _CodPesCpd_cpr As Int32
	Public Overridable Property CodPesCpd_cpr() As Int32
		Get
			Return _CodPesCpd_cpr
		End Get
		Set(ByVal value As Int32)
		_CodPesCpd_cpr = value
		End Set
	End Property

	Private _NumCpd_cpr As Int32
	Public Overridable Property NumCpd_cpr() As Int32
		Get
			Return _NumCpd_cpr
		End Get
		Set(ByVal value As Int32)
		_NumCpd_cpr = value
		End Set
	End Property

	''' <summary>
	''' Short, like EmpresaCpd_cpr, so only -32768 through 32767 fit.
	''' </summary>
	Private _EmpresaCrp_cpr As Short
	Public Overridable Property EmpresaCrp_cpr() As Short
		Get
			Return _EmpresaCrp_cpr
		End Get
		Set(ByVal value As Short)
		_EmpresaCrp_cpr = value
		End Set
	End Property

	''' <summary>
	''' The only string in the record, stored as given with no null or length check.
	''' </summary>
	Private _ObraCrp_cpr As String
	Public Overridable Property ObraCrp_cpr() As String
		Get
			Return _ObraCrp_cpr
		End Get
		Set(ByVal value As String)
		_ObraCrp_cpr = value
		End Set
	End Property

	Private _NumVendCrp_cpr As Int32
	Public Overridable Property NumVendCrp_cpr() As Int32
		Get
			Return _NumVendCrp_cpr
		End Get
		Set(ByVal value As Int32)
		_NumVendCrp_cpr = value
		End Set
	End Property

	Private _NumParcCrp_cpr As Int32
	Public Overridable Property NumParcCrp_cpr() As Int32
		Get
			Return _NumParcCrp_cpr
		End Get
		Set(ByVal value As Int32)
		_NumParcCrp_cpr = value
		End Set
	End Property

	Dim _columnNames As _CustasProprietarioRetencao.CustasProprietarioRetencaoColumnNames
	Public Function ColumnNames() As _CustasProprietarioRetencao.CustasProprietarioRetencaoColumnNames
		' Creates the column-name object on first use and returns that same object on later calls.
		If _columnNames Is Nothing Then _columnNames = New _CustasProprietarioRetencao.CustasProprietarioRetencaoColumnNames
		Return _columnNames
	End Function

End Class
