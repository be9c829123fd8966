''' <summary>
''' Holds twelve values in private fields, each behind an Overridable property; three of the fields
''' are Nullable while their properties expose plain Integer or Int16, so those values are converted
''' on every get and set. An object is built empty or through the full constructor, which passes
''' each argument through its property setter. ColumnNames lazily creates one column-names object
''' per instance, and AutoDual exposes the public members to COM through an interface laid out in
''' member order.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ApuracaoDifAliqICMSInfo
	Inherits Talledex.UAU.DAL.Info

	Private _Num_apd As Integer
	Private _Empresa_apd As Int16
	Private _Data_apd As Date
	Private _Tipo_apd As Byte
	Private _ValContabil_apd As Double
	Private _ValDiferenca_apd As Double
	Private _UsrCad_apd As String
	Private _DataCad_apd As Date
	Private _NumCimp_apd As Nullable(OF Integer)
	Private _EmpresaProc_apd As Nullable(OF Int16)
	Private _ObraProc_apd As String
	Private _NumProc_apd As Nullable(OF Integer)

	''' <summary>
	''' Leaves NumCimp_apd, EmpresaProc_apd and NumProc_apd empty, so reading them throws until they
	''' are assigned, while UsrCad_apd and ObraProc_apd start as Nothing.
	''' </summary>
	Public Sub New()
	End Sub

	''' <summary>
	''' The three Nullable-backed values arrive as plain numbers, so an object built here has all
	''' three filled; passing 0 for NumProc_apd stores 0, not empty.
	''' </summary>
	Public Sub New(ByVal Num_apd As Integer, ByVal Empresa_apd As Int16, ByVal Data_apd As Date, ByVal Tipo_apd As Byte, ByVal ValContabil_apd As Double, ByVal ValDiferenca_apd As Double, ByVal UsrCad_apd As String, ByVal DataCad_apd As Date, ByVal NumCimp_apd As Integer, ByVal EmpresaProc_apd As Int16, ByVal ObraProc_apd As String, ByVal NumProc_apd As Integer)
		' Goes through the Overridable properties, so any derived setter override runs here.
		Me.Num_apd = Num_apd
		Me.Empresa_apd = Empresa_apd
		Me.Data_apd = Data_apd
		Me.Tipo_apd = Tipo_apd
		Me.ValContabil_apd = ValContabil_apd
		Me.ValDiferenca_apd = ValDiferenca_apd
		Me.UsrCad_apd = UsrCad_apd
		Me.DataCad_apd = DataCad_apd
		Me.NumCimp_apd = NumCimp_apd
		Me.EmpresaProc_apd = EmpresaProc_apd
		Me.ObraProc_apd = ObraProc_apd
		Me.NumProc_apd = NumProc_apd
	End Sub

	Public Overridable Property Num_apd() As Integer
		Get
			Return _Num_apd
		End Get
		Set(ByVal value As Integer)
			_Num_apd = value
		End Set
	End Property

	Public Overridable Property Empresa_apd() As Int16
		Get
			Return _Empresa_apd
		End Get
		Set(ByVal value As Int16)
			_Empresa_apd = value
		End Set
	End Property

	Public Overridable Property Data_apd() As Date
		Get
			Return _Data_apd
		End Get
		Set(ByVal value As Date)
			_Data_apd = value
		End Set
	End Property

	Public Overridable Property Tipo_apd() As Byte
		Get
			Return _Tipo_apd
		End Get
		Set(ByVal value As Byte)
			_Tipo_apd = value
		End Set
	End Property

	Public Overridable Property ValContabil_apd() As Double
		Get
			Return _ValContabil_apd
		End Get
		Set(ByVal value As Double)
			_ValContabil_apd = value
		End Set
	End Property

	Public Overridable Property ValDiferenca_apd() As Double
		Get
			Return _ValDiferenca_apd
		End Get
		Set(ByVal value As Double)
			_ValDiferenca_apd = value
		End Set
	End Property

	Public Overridable Property UsrCad_apd() As String
		Get
			Return _UsrCad_apd
		End Get
		Set(ByVal value As String)
			_UsrCad_apd = value
		End Set
	End Property

	Public Overridable Property DataCad_apd() As Date
		Get
			Return _DataCad_apd
		End Get
		Set(ByVal value As Date)
			_DataCad_apd = value
		End Set
	End Property

	''' <summary>
	''' The getter converts the Nullable field to Integer and throws InvalidOperationException while
	''' it is empty; the setter always stores a value, so this property can't make it empty again.
	''' </summary>
	Public Overridable Property NumCimp_apd() As Integer
           		Get
			 Return _NumCimp_apd
		End Get
		Set(ByVal value As Integer)
			_NumCimp_apd = value
		End Set
       End Property

	''' <summary>
	''' Same conversion as NumCimp_apd, but to Int16.
	''' </summary>
	Public Overridable Property EmpresaProc_apd() As Int16
           		Get
			 Return _EmpresaProc_apd
		End Get
		Set(ByVal value As Int16)
			_EmpresaProc_apd = value
		End Set
       End Property

	Public Overridable Property ObraProc_apd() As String
		Get
			Return _ObraProc_apd
		End Get
		Set(ByVal value As String)
			_ObraProc_apd = value
		End Set
	End Property

	''' <summary>
	''' Same rule: reads throw until an Integer has been assigned.
	''' </summary>
	Public Overridable Property NumProc_apd() As Integer
           		Get
			 Return _NumProc_apd
		End Get
		Set(ByVal value As Integer)
			_NumProc_apd = value
		End Set
       End Property

       Private _ColumnNames As _ApuracaoDifAliqICMS.ApuracaoDifAliqICMSColumnNames
       Public Function ColumnNames() As _ApuracaoDifAliqICMS.ApuracaoDifAliqICMSColumnNames
		' The first call creates the column-names object; later calls return it.
		If _ColumnNames Is Nothing Then _ColumnNames = New _ApuracaoDifAliqICMS.ApuracaoDifAliqICMSColumnNames()
		Return _ColumnNames
	End Function

End Class
