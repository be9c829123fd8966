' Holds fourteen values of one row on top of Talledex.UAU.DAL.Info, exposed to COM: a Short
' Empresa_acca, the Obra_acca and ObraFiscal_acca codes, the Integer NumProc_acca and
' NumParcProc_acca, CodInsProc_acca, a Long NumAccl_acca, the Double ValorItem_acca, CapItem_acca,
' three Dates, the Double VlDocFiscProc_acca and DocFiscalProc_acca. Every value is set through
' the full constructor or the properties, with no validation and no derived values. ColumnNames
' supplies a cached names object from _AuditoriaContabilContasAPagar.
Imports Talledex.UAU.DAL

''' <summary>
''' The public members shape the COM interface that AutoDual generates, so changing their order or
''' signatures changes what COM clients see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AuditoriaContabilContasAPagarInfo

	Inherits Talledex.UAU.DAL.Info

	''' <summary>
	''' These backing fields are Protected, so a subclass can bypass the Overridable properties and
	''' touch the values directly.
	''' </summary>
	Protected _Empresa_acca As Short
	Protected _Obra_acca As String
	Protected _ObraFiscal_acca As String
	Protected _NumProc_acca As Integer
	Protected _NumParcProc_acca As Integer
	Protected _CodInsProc_acca As String
	Protected _NumAccl_acca As Long
	Protected _ValorItem_acca As Double
	Protected _CapItem_acca As String
	Protected _DtVencParcProc_acca As Date
	''' <summary>
	''' Date fields cannot hold Nothing. On an instance from the parameterless constructor that was
	''' never set, DtVencParcProc_acca, DtPagParcProc_acca and DtDocFiscProc_acca read as
	''' Date.MinValue, so an unset date and that value look the same.
	''' </summary>
	Protected _DtPagParcProc_acca As Date
	Protected _VlDocFiscProc_acca As Double
	Protected _DtDocFiscProc_acca As Date
	Protected _DocFiscalProc_acca As String

	Public Sub New()
	End Sub
	''' <summary>
	''' Takes all fourteen values in field order and stores each through its Overridable property,
	''' so a subclass override of any setter runs during construction.
	''' </summary>
	Public Sub New(ByVal Empresa_acca As Short, ByVal Obra_acca As String, ByVal ObraFiscal_acca As String, ByVal NumProc_acca As Integer, ByVal NumParcProc_acca As Integer, ByVal CodInsProc_acca As String, ByVal NumAccl_acca As Long, ByVal ValorItem_acca As Double, ByVal CapItem_acca As String, ByVal DtVencParcProc_acca As Date, ByVal DtPagParcProc_acca As Date, ByVal VlDocFiscProc_acca As Double, ByVal DtDocFiscProc_acca As Date, ByVal DocFiscalProc_acca As String)
		Me.Empresa_acca = Empresa_acca
		Me.Obra_acca = Obra_acca
		Me.ObraFiscal_acca = ObraFiscal_acca
		Me.NumProc_acca = NumProc_acca
		Me.NumParcProc_acca = NumParcProc_acca
		Me.CodInsProc_acca = CodInsProc_acca
		Me.NumAccl_acca = NumAccl_acca
		Me.ValorItem_acca = ValorItem_acca
		Me.CapItem_acca = CapItem_acca
		Me.DtVencParcProc_acca = DtVencParcProc_acca
		Me.DtPagParcProc_acca = DtPagParcProc_acca
		Me.VlDocFiscProc_acca = VlDocFiscProc_acca
		Me.DtDocFiscProc_acca = DtDocFiscProc_acca
		Me.DocFiscalProc_acca = DocFiscalProc_acca
	End Sub
	Public Overridable Property Empresa_acca() As Short
		Get
			Return _Empresa_acca
		End Get
		Set(ByVal value As Short)
			Me._Empresa_acca = value
		End Set
	End Property
	Public Overridable Property Obra_acca() As String
		Get
			Return _Obra_acca
		End Get
		Set(ByVal value As String)
			Me._Obra_acca = value
		End Set
	End Property
	''' <summary>
	''' The setter omits ByVal. Visual Basic passes by value by default, so it behaves like the
	''' other setters.
	''' </summary>
	Public Overridable Property ObraFiscal_acca() As String
		Get
			Return _ObraFiscal_acca
		End Get
		Set(value As String)
			Me._ObraFiscal_acca = value
		End Set
	End Property
	Public Overridable Property NumProc_acca() As Integer
		Get
			Return _NumProc_acca
		End Get
		Set(ByVal value As Integer)
			Me._NumProc_acca = value
		End Set
	End Property
	Public Overridable Property NumParcProc_acca() As Integer
		Get
			Return _NumParcProc_acca
		End Get
		Set(ByVal value As Integer)
			Me._NumParcProc_acca = value
		End Set
	End Property
	Public Overridable Property CodInsProc_acca() As String
		Get
			Return _CodInsProc_acca
		End Get
		Set(ByVal value As String)
			Me._CodInsProc_acca = value
		End Set
	End Property
	''' <summary>
	''' This value is Long-typed, unlike the Integer process numbers, so values above
	''' Integer.MaxValue, such as 3000000000, fit here.
	''' </summary>
	Public Overridable Property NumAccl_acca() As Long
		Get
			Return _NumAccl_acca
		End Get
		Set(ByVal value As Long)
			Me._NumAccl_acca = value
		End Set
	End Property
	Public Overridable Property ValorItem_acca() As Double
		Get
			Return _ValorItem_acca
		End Get
		Set(ByVal value As Double)
			Me._ValorItem_acca = value
		End Set
	End Property
	Public Overridable Property CapItem_acca() As String
		Get
			Return _CapItem_acca
		End Get
		Set(ByVal value As String)
			Me._CapItem_acca = value
		End Set
	End Property
	Public Overridable Property DtVencParcProc_acca() As Date
		Get
			Return _DtVencParcProc_acca
		End Get
		Set(ByVal value As Date)
			Me._DtVencParcProc_acca = value
		End Set
	End Property
	Public Overridable Property DtPagParcProc_acca() As Date
		Get
			Return _DtPagParcProc_acca
		End Get
		Set(ByVal value As Date)
			Me._DtPagParcProc_acca = value
		End Set
	End Property
	Public Overridable Property VlDocFiscProc_acca() As Double
		Get
			Return _VlDocFiscProc_acca
		End Get
		Set(ByVal value As Double)
			Me._VlDocFiscProc_acca = value
		End Set
	End Property
	Public Overridable Property DtDocFiscProc_acca() As Date
		Get
			Return _DtDocFiscProc_acca
		End Get
		Set(ByVal value As Date)
			Me._DtDocFiscProc_acca = value
		End Set
	End Property
	Public Overridable Property DocFiscalProc_acca() As String
		Get
			Return _DocFiscalProc_acca
		End Get
		Set(ByVal value As String)
			Me._DocFiscalProc_acca = value
		End Set
	End Property

	Dim _ColumnNames As _AuditoriaContabilContasAPagar.AuditoriaContabilContasAPagarColumnNames
	''' <summary>
	''' Lazy: the first call constructs the names object, and every later call on this instance
	''' returns the cached one.
	''' </summary>
	Public Function ColumnNames() As _AuditoriaContabilContasAPagar.AuditoriaContabilContasAPagarColumnNames
		If _ColumnNames Is Nothing Then _ColumnNames = New _AuditoriaContabilContasAPagar.AuditoriaContabilContasAPagarColumnNames
		Return _ColumnNames
	End Function

End Class
