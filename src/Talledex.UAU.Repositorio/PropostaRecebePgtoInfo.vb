''' <summary>
''' Carries one record's values for a Talledex.UAU.DAL.Info type exposed to COM through an AutoDual
''' class interface. Its Private backing fields are reachable only through Overridable properties
''' and the two constructors. Eight fields are nullable, but every property type is non-nullable and
''' each nullable getter unwraps with .Value, so an object built with New() must have those eight
''' set before they are read. The full constructor sets all of them, and ColumnNames lazily builds
''' and caches a column-names object per instance.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class PropostaRecebePgtoInfo
	Inherits Talledex.UAU.DAL.Info
	Private _Num_prpg As Long
	Private _NumCont_prpg As Short
	Private _Tipo_prpg As String
	Private _NumReceb_prpg As Integer
	''' <summary>
	''' First of eight nullable fields; the others are the four DateTime? fields, _Valor_prpg,
	''' _Status_prpg and _Cliente_prpg. Each starts as Nothing, and its property throws
	''' InvalidOperationException if read before a set.
	''' </summary>
	Private _BancoChq_prpg As Short?
	Private _AgenciaChq_prpg As String
	Private _ContaChq_prpg As String
	''' <summary>
	''' The field is DateTime? but the property and constructor use Date; in Visual Basic these name
	''' the same type, so nothing is converted beyond the nullable wrapping.
	''' </summary>
	Private _ProrrogaChq_prpg As DateTime?
	Private _Cheque_prpg As String
	Private _DataCad_prpg As DateTime?
	Private _Valor_prpg As Double?
	Private _DescTit_prpg As String
	Private _UserResp_prpg As String
	Private _User_prpg As String
	Private _Status_prpg As Byte?
	Private _DataDev_prpg As DateTime?
	Private _Cliente_prpg As Integer?
	Private _DataConciliacao_prpg As DateTime?
	''' <summary>
	''' Not nullable, so after New() Empresa_prpg reads as 0 rather than throwing; the same holds
	''' for _Num_prpg, _NumCont_prpg and _NumReceb_prpg.
	''' </summary>
	Private _Empresa_prpg As Short

	Public Sub New()

	End Sub

	''' <summary>
	''' Assigns through the Overridable properties. Every parameter is non-nullable, so with the
	''' base setters all eight nullable fields end up holding values. A caller with nothing to give
	''' for, say, DataDev_prpg must still pass a Date, which is then stored as a real value.
	''' </summary>
	Public Sub New(Num_prpg As Long, NumCont_prpg As Short, Tipo_prpg As String, NumReceb_prpg As Integer, BancoChq_prpg As Short, AgenciaChq_prpg As String, ContaChq_prpg As String, ProrrogaChq_prpg As Date, Cheque_prpg As String, DataCad_prpg As Date, Valor_prpg As Double, DescTit_prpg As String, UserResp_prpg As String, User_prpg As String, Status_prpg As Byte, DataDev_prpg As Date, Cliente_prpg As Integer, DataConciliacao_prpg As Date, Empresa_prpg As Short)
		Me.Num_prpg = Num_prpg
		Me.NumCont_prpg = NumCont_prpg
		Me.Tipo_prpg = Tipo_prpg
		Me.NumReceb_prpg = NumReceb_prpg
		Me.BancoChq_prpg = BancoChq_prpg
		Me.AgenciaChq_prpg = AgenciaChq_prpg
		Me.ContaChq_prpg = ContaChq_prpg
		Me.ProrrogaChq_prpg = ProrrogaChq_prpg
		Me.Cheque_prpg = Cheque_prpg
		Me.DataCad_prpg = DataCad_prpg
		Me.Valor_prpg = Valor_prpg
		Me.DescTit_prpg = DescTit_prpg
		Me.UserResp_prpg = UserResp_prpg
		Me.User_prpg = User_prpg
		Me.Status_prpg = Status_prpg
		Me.DataDev_prpg = DataDev_prpg
		Me.Cliente_prpg = Cliente_prpg
		Me.DataConciliacao_prpg = DataConciliacao_prpg
		Me.Empresa_prpg = Empresa_prpg
	End Sub

	Public Overridable Property Num_prpg As Long
		Get
			Return _Num_prpg
		End Get
		Set(value As Long)
			_Num_prpg = value
		End Set
	End Property

	Public Overridable Property NumCont_prpg As Short
		Get
			Return _NumCont_prpg
		End Get
		Set(value As Short)
			_NumCont_prpg = value
		End Set
	End Property

	Public Overridable Property Tipo_prpg As String
		Get
			Return _Tipo_prpg
		End Get
		Set(value As String)
			_Tipo_prpg = value
		End Set
	End Property

	Public Overridable Property NumReceb_prpg As Integer
		Get
			Return _NumReceb_prpg
		End Get
		Set(value As Integer)
			_NumReceb_prpg = value
		End Set
	End Property

	Public Overridable Property BancoChq_prpg As Short
		Get
			Return _BancoChq_prpg.Value
		End Get
		Set(value As Short)
			_BancoChq_prpg = value
		End Set
	End Property

	Public Overridable Property AgenciaChq_prpg As String
		Get
			Return _AgenciaChq_prpg
		End Get
		Set(value As String)
			_AgenciaChq_prpg = value
		End Set
	End Property

	Public Overridable Property ContaChq_prpg As String
		Get
			Return _ContaChq_prpg
		End Get
		Set(value As String)
			_ContaChq_prpg = value
		End Set
	End Property

	Public Overridable Property ProrrogaChq_prpg As Date
		Get
			Return _ProrrogaChq_prpg.Value
		End Get
		Set(value As Date)
			_ProrrogaChq_prpg = value
		End Set
	End Property

	Public Overridable Property Cheque_prpg As String
		Get
			Return _Cheque_prpg
		End Get
		Set(value As String)
			_Cheque_prpg = value
		End Set
	End Property

	Public Overridable Property DataCad_prpg As Date
		Get
			Return _DataCad_prpg.Value
		End Get
		Set(value As Date)
			_DataCad_prpg = value
		End Set
	End Property

	''' <summary>
	''' Reading this after New() throws instead of returning 0, unlike Empresa_prpg; assigning
	''' Nothing stores 0.0 as a value.
	''' </summary>
	Public Overridable Property Valor_prpg As Double
		Get
			Return _Valor_prpg.Value
		End Get
		Set(value As Double)
			_Valor_prpg = value
		End Set
	End Property

	Public Overridable Property DescTit_prpg As String
		Get
			Return _DescTit_prpg
		End Get
		Set(value As String)
			_DescTit_prpg = value
		End Set
	End Property

	Public Overridable Property UserResp_prpg As String
		Get
			Return _UserResp_prpg
		End Get
		Set(value As String)
			_UserResp_prpg = value
		End Set
	End Property

	Public Overridable Property User_prpg As String
		Get
			Return _User_prpg
		End Get
		Set(value As String)
			_User_prpg = value
		End Set
	End Property

	''' <summary>
	''' Byte property over a Byte? field: it stores 0 to 255, and reading it before any set throws.
	''' </summary>
	Public Overridable Property Status_prpg As Byte
		Get
			Return _Status_prpg.Value
		End Get
		Set(value As Byte)
			_Status_prpg = value
		End Set
	End Property

	Public Overridable Property DataDev_prpg As Date
		Get
			Return _DataDev_prpg.Value
		End Get
		Set(value As Date)
			_DataDev_prpg = value
		End Set
	End Property

	Public Overridable Property Cliente_prpg As Integer
		Get
			Return _Cliente_prpg.Value
		End Get
		Set(value As Integer)
			_Cliente_prpg = value
		End Set
	End Property

	Public Overridable Property DataConciliacao_prpg As Date
		Get
			Return _DataConciliacao_prpg.Value
		End Get
		Set(value As Date)
			_DataConciliacao_prpg = value
		End Set
	End Property

	Public Overridable Property Empresa_prpg As Short
		Get
			Return _Empresa_prpg
		End Get
		Set(value As Short)
			_Empresa_prpg = value
		End Set
	End Property

	Private _columnNames As _PropostaRecebePgto.PropostaRecebePgtoColumnNames

	''' <summary>
	''' Builds the column-names object on the first call, then returns the cached one for this
	''' instance.
	''' </summary>
	Public Function ColumnNames() As _PropostaRecebePgto.PropostaRecebePgtoColumnNames
		If (_columnNames Is Nothing) Then
			_columnNames = New _PropostaRecebePgto.PropostaRecebePgtoColumnNames
		End If
		Return _columnNames
	End Function
End Class
