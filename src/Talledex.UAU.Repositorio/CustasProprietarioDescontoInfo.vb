''' <summary>
''' Holds one record of twelve values, five named with "Cpd" and seven with "Dct". It inherits
''' Talledex.UAU.DAL.Info and is exposed to COM through an automatically generated dual interface.
''' Values come in through the twelve-argument constructor or one at a time through the overridable
''' properties. Each property reads and writes its own private field with no checks. ColumnNames
''' returns a column-name object that each instance creates on first use and then keeps.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CustasProprietarioDescontoInfo
	Inherits Talledex.UAU.DAL.Info

	''' <summary>
	''' Leaves every field at its type default, so the Short and Int32 values read as 0 and the two
	''' strings as Nothing. A caller that needs a complete record must set each property afterwards.
	''' </summary>
	Public Sub New()
	End Sub

	''' <summary>
	''' Assigns through the overridable properties rather than the fields, so a subclass that
	''' overrides a setter sees these values during construction, before its own constructor body
	''' runs. Several neighbouring parameters share the Int32 type, so passing them in the wrong
	''' order still compiles.
	''' </summary>
	Public Sub New(ByVal EmpresaCpd_cpds As Short, ByVal ProdCpd_cpds As Int32, ByVal NumPerCpd_cpds As Int32, ByVal CodPesCpd_cpds As Int32, ByVal NumCpd_cpds As Int32, ByVal EmpresaDct_cpds As Short, ByVal ObraDct_cpds As String, ByVal NumVendDct_cpds As Int32, ByVal TipoDct_cpds As String, ByVal NumParcDct_cpds As Int32, ByVal NumParcGerDct_cpds As Int32, ByVal NumDct_cpds As Short)
		Me.EmpresaCpd_cpds = EmpresaCpd_cpds
		Me.ProdCpd_cpds = ProdCpd_cpds
		Me.NumPerCpd_cpds = NumPerCpd_cpds
		Me.CodPesCpd_cpds = CodPesCpd_cpds
		Me.NumCpd_cpds = NumCpd_cpds
		Me.EmpresaDct_cpds = EmpresaDct_cpds
		Me.ObraDct_cpds = ObraDct_cpds
		Me.NumVendDct_cpds = NumVendDct_cpds
		Me.TipoDct_cpds = TipoDct_cpds
		Me.NumParcDct_cpds = NumParcDct_cpds
		Me.NumParcGerDct_cpds = NumParcGerDct_cpds
		Me.NumDct_cpds = NumDct_cpds
	End Sub

	''' <summary>
	''' Short limits this value, like EmpresaDct_cpds and NumDct_cpds, to -32768 through 32767, so a
	''' wider number must be converted before it is assigned.
	''' </summary>
	Private _EmpresaCpd_cpds As Short
	Public Overridable Property EmpresaCpd_cpds() As Short
		Get
			Return _EmpresaCpd_cpds
		End Get
		Set(ByVal value As Short)
		_EmpresaCpd_cpds = value
		End Set
	End Property

	Private _ProdCpd_cpds As Int32
	Public Overridable Property ProdCpd_cpds() As Int32
		Get
			Return _ProdCpd_cpds
		End Get
		Set(ByVal value As Int32)
		_ProdCpd_cpds = value
		End Set
	End Property

	Private _NumPerCpd_cpds As Int32
	Public Overridable Property NumPerCpd_cpds() As Int32
		Get
			Return _NumPerCpd_cpds
		End Get
		Set(ByVal value As Int32)
		_NumPerCpd_cpds = value
		End Set
	End Property

	Private _CodPesCpd_cpds As Int32
	Public Overridable Property CodPesCpd_cpds() As Int32
		Get
			Return _CodPesCpd_cpds
		End Get
		Set(ByVal value As Int32)
		_CodPesCpd_cpds = value
		End Set
	End Property

	Private _NumCpd_cpds As Int32
	Public Overridable Property NumCpd_cpds() As Int32
		Get
			Return _NumCpd_cpds
		End Get
		Set(ByVal value As Int32)
		_NumCpd_cpds = value
		End Set
	End Property

	Private _EmpresaDct_cpds As Short
	Public Overridable Property EmpresaDct_cpds() As Short
		Get
			Return _EmpresaDct_cpds
		End Get
		Set(ByVal value As Short)
		_EmpresaDct_cpds = value
		End Set
	End Property

	''' <summary>
	''' No trimming, length check or null check is applied, so the string is stored exactly as
	''' given.
	''' </summary>
	Private _ObraDct_cpds As String
	Public Overridable Property ObraDct_cpds() As String
		Get
			Return _ObraDct_cpds
		End Get
		Set(ByVal value As String)
		_ObraDct_cpds = value
		End Set
	End Property

	Private _NumVendDct_cpds As Int32
	Public Overridable Property NumVendDct_cpds() As Int32
		Get
			Return _NumVendDct_cpds
		End Get
		Set(ByVal value As Int32)
		_NumVendDct_cpds = value
		End Set
	End Property

	Private _TipoDct_cpds As String
	Public Overridable Property TipoDct_cpds() As String
		Get
			Return _TipoDct_cpds
		End Get
		Set(ByVal value As String)
		_TipoDct_cpds = value
		End Set
	End Property

	Private _NumParcDct_cpds As Int32
	Public Overridable Property NumParcDct_cpds() As Int32
		Get
			Return _NumParcDct_cpds
		End Get
		Set(ByVal value As Int32)
		_NumParcDct_cpds = value
		End Set
	End Property

	Private _NumParcGerDct_cpds As Int32
	Public Overridable Property NumParcGerDct_cpds() As Int32
		Get
			Return _NumParcGerDct_cpds
		End Get
		Set(ByVal value As Int32)
		_NumParcGerDct_cpds = value
		End Set
	End Property

	''' <summary>
	''' The last constructor argument is Short, while the neighbouring NumParcDct_cpds and
	''' NumParcGerDct_cpds are Int32, so callers must narrow this one separately.
	''' </summary>
	Private _NumDct_cpds As Short
	Public Overridable Property NumDct_cpds() As Short
		Get
			Return _NumDct_cpds
		End Get
		Set(ByVal value As Short)
		_NumDct_cpds = value
		End Set
	End Property

	''' <summary>
	''' Stays Nothing until ColumnNames is first called on this instance.
	''' </summary>
	Dim _columnNames As _CustasProprietarioDesconto.CustasProprietarioDescontoColumnNames
	Public Function ColumnNames() As _CustasProprietarioDesconto.CustasProprietarioDescontoColumnNames
		' Builds the column-name object on the first call only, so later calls on the same
		' instance return that same object, and separate instances each build their own.
		If _columnNames Is Nothing Then _columnNames = New _CustasProprietarioDesconto.CustasProprietarioDescontoColumnNames
		Return _columnNames
	End Function

End Class
