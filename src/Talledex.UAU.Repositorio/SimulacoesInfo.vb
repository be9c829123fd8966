''' <summary>
''' Holds one record's values as typed properties over DAL.Info, exposed to COM through an AutoDual
''' class interface. Protected backing fields let derived classes see whether a Nullable value was
''' ever set, which the properties hide by returning the unwrapped type. Values arrive through the
''' full constructor or through the setters after the parameterless one. ColumnNames builds one
''' helper object lazily per instance.
''' </summary>
<Global.System.Runtime.InteropServices.ClassInterfaceAttribute(Global.System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SimulacoesInfo
	Inherits DAL.Info

#Region " Attributes "

	''' <summary>
	''' Empresa_sml, Numero_Sml, NumCot_sml, Usr_Sml, Aprovada_Sml and Frete_Sml are not Nullable
	''' and read as their type defaults until assigned.
	''' </summary>
	Protected _Empresa_sml As Short
	Protected _Numero_Sml As Short
	Protected _NumCot_sml As Int32
	''' <summary>
	''' The remaining fields are Nullable. Their getters call .Value and throw
	''' InvalidOperationException while the field is empty, as after the parameterless constructor.
	''' </summary>
	Protected _NumCond_Sml As Nullable(Of Byte)
	Protected _ValorTot_Sml As Nullable(Of Double)
	Protected _Data_Sml As Nullable(Of Date)
	Protected _Usr_Sml As String
	Protected _IpiTotal_Sml As Nullable(Of Double)
	Protected _Desconto_Sml As Nullable(Of Double)
	Protected _Aprovada_Sml As Byte
	Protected _Frete_Sml As Byte
	Protected _Anexos_sml As Nullable(Of Byte)
	Protected _NumCotG_sml As Nullable(Of Int32)
	Protected _Origem_sml As Nullable(Of Byte)
	Protected _NumSmlG_sml As Nullable(Of Int32)

#End Region

#Region " Constructors "

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Each parameter is a plain value type or String, so this constructor leaves no Nullable field
	''' empty. A caller passing 0 for NumCotG_sml stores a Nullable holding 0, not an empty one. The
	''' arguments go through the Overridable setters in parameter order.
	''' </summary>
	Public Sub New(ByVal Empresa_sml As Short, ByVal Numero_Sml As Short, ByVal NumCot_sml As Int32, ByVal NumCond_Sml As Byte, ByVal ValorTot_Sml As Double, ByVal Data_Sml As Date, ByVal Usr_Sml As String, ByVal IpiTotal_Sml As Double, ByVal Desconto_Sml As Double, ByVal Aprovada_Sml As Byte, ByVal Frete_Sml As Byte, ByVal Anexos_sml As Byte, ByVal NumCotG_sml As Int32, ByVal Origem_sml As Byte, ByVal NumSmlG_sml As Int32)
		Me.Empresa_sml = Empresa_sml
		Me.Numero_Sml = Numero_Sml
		Me.NumCot_sml = NumCot_sml

		Me.NumCond_Sml = NumCond_Sml

		Me.ValorTot_Sml = ValorTot_Sml

		Me.Data_Sml = Data_Sml

		Me.Usr_Sml = Usr_Sml

		Me.IpiTotal_Sml = IpiTotal_Sml

		Me.Desconto_Sml = Desconto_Sml
		Me.Aprovada_Sml = Aprovada_Sml
		Me.Frete_Sml = Frete_Sml

		Me.Anexos_sml = Anexos_sml

		' NumCotG_sml and NumSmlG_sml take Int32 values that convert implicitly into Nullable(Of
		' Int32).
		Me.NumCotG_sml = NumCotG_sml

		Me.Origem_sml = Origem_sml

		Me.NumSmlG_sml = NumSmlG_sml
	End Sub

#End Region

#Region " ColumnNames "

	Private _ColumnNames As _Simulacoes.SimulacoesColumnNames

	Public Function ColumnNames() As _Simulacoes.SimulacoesColumnNames
	If _ColumnNames Is Nothing Then 
		' Built on the first request; the same object is returned on every later call on this
		' instance.
		_ColumnNames = New _Simulacoes.SimulacoesColumnNames()
	End If
	Return _ColumnNames
	End Function

#End Region

#Region " Properties "

	Public Overridable Property Empresa_sml() As Short
		Get
			Return Me._Empresa_sml
		End Get
		Set(ByVal Value As Short)
			Me._Empresa_sml = Value
		End Set
	End Property

	Public Overridable Property Numero_Sml() As Short
		Get
			Return Me._Numero_Sml
		End Get
		Set(ByVal Value As Short)
			Me._Numero_Sml = Value
		End Set
	End Property

	Public Overridable Property NumCot_sml() As Int32
		Get
			Return Me._NumCot_sml
		End Get
		Set(ByVal Value As Int32)
			Me._NumCot_sml = Value
		End Set
	End Property

	Public Overridable Property NumCond_Sml() As Byte
		Get
			' Throws while _NumCond_Sml is empty; a derived class can test _NumCond_Sml.HasValue
			' before reading.
			Return Me._NumCond_Sml.Value
		End Get
		Set(ByVal Value As Byte)
			Me._NumCond_Sml = Value
		End Set
	End Property

	Public Overridable Property ValorTot_Sml() As Double
		Get
			Return Me._ValorTot_Sml.Value
		End Get
		Set(ByVal Value As Double)
			Me._ValorTot_Sml = Value
		End Set
	End Property

	Public Overridable Property Data_Sml() As Date
		Get
			Return Me._Data_Sml.Value
		End Get
		Set(ByVal Value As Date)
			Me._Data_Sml = Value
		End Set
	End Property

	Public Overridable Property Usr_Sml() As String
		Get
			Return Me._Usr_Sml
		End Get
		Set(ByVal Value As String)
			Me._Usr_Sml = Value
		End Set
	End Property

	Public Overridable Property IpiTotal_Sml() As Double
		Get
			Return Me._IpiTotal_Sml.Value
		End Get
		Set(ByVal Value As Double)
			Me._IpiTotal_Sml = Value
		End Set
	End Property

	Public Overridable Property Desconto_Sml() As Double
		Get
			' Desconto_Sml has no fallback to 0: an unassigned discount throws here rather than
			' reading as zero.
			Return Me._Desconto_Sml.Value
		End Get
		Set(ByVal Value As Double)
			Me._Desconto_Sml = Value
		End Set
	End Property

	Public Overridable Property Aprovada_Sml() As Byte
		Get
			Return Me._Aprovada_Sml
		End Get
		Set(ByVal Value As Byte)
			Me._Aprovada_Sml = Value
		End Set
	End Property

	Public Overridable Property Frete_Sml() As Byte
		Get
			Return Me._Frete_Sml
		End Get
		Set(ByVal Value As Byte)
			Me._Frete_Sml = Value
		End Set
	End Property

	Public Overridable Property Anexos_sml() As Byte
		Get
			Return Me._Anexos_sml.Value
		End Get
		Set(ByVal Value As Byte)
			Me._Anexos_sml = Value
		End Set
	End Property

	Public Overridable Property NumCotG_sml() As Int32
		Get
			Return Me._NumCotG_sml.Value
		End Get
		Set(ByVal Value As Int32)
			Me._NumCotG_sml = Value
		End Set
	End Property

	Public Overridable Property Origem_sml() As Byte
		Get
			Return Me._Origem_sml.Value
		End Get
		Set(ByVal Value As Byte)
			Me._Origem_sml = Value
		End Set
	End Property

	Public Overridable Property NumSmlG_sml() As Int32
		Get
			' Last of the Nullable-backed getters, following the same set-before-read rule.
			Return Me._NumSmlG_sml.Value
		End Get
		Set(ByVal Value As Int32)
			Me._NumSmlG_sml = Value
		End Set
	End Property

#End Region


End Class
