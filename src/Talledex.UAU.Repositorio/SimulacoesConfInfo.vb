''' <summary>
''' Holds one record's values as typed properties over DAL.Info, exposed to COM through an AutoDual
''' class interface. Its backing fields are Protected, so derived classes can read and write them
''' directly and bypass the Overridable properties. The constructor with arguments fills every field
''' through the properties. With the parameterless constructor, the Nullable-backed values stay
''' empty until set. ColumnNames builds one helper object lazily and reuses it.
''' </summary>
<Global.System.Runtime.InteropServices.ClassInterfaceAttribute(Global.System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SimulacoesConfInfo
	Inherits DAL.Info

#Region " Attributes "

	''' <summary>
	''' Protected rather than Private, so a derived class can check HasValue on the Nullable fields,
	''' which the properties do not expose.
	''' </summary>
	Protected _Empresa_Smlc As Short
	Protected _ObraCot_Smlc As String
	Protected _Numero_Smlc As Short
	Protected _Numcot_Smlc As Int32
	''' <summary>
	''' ValorTot_Smlc, Data_Smlc, IpiTotal_Smlc, DataConf_Smlc and Anexos_smlc are Nullable, and
	''' their getters throw InvalidOperationException while the field is empty.
	''' </summary>
	Protected _ValorTot_Smlc As Nullable(Of Double)
	Protected _Data_Smlc As Nullable(Of Date)
	Protected _Usr_Smlc As String
	Protected _IpiTotal_Smlc As Nullable(Of Double)
	''' <summary>
	''' Aprovada_Smlc, Frete_Smlc and FechamentoAprovado_Smlc are plain Bytes and read 0 before
	''' being assigned.
	''' </summary>
	Protected _Aprovada_Smlc As Byte
	Protected _Frete_Smlc As Byte
	Protected _DataConf_Smlc As Nullable(Of Date)
	Protected _UsrConf_Smlc As String
	Protected _Anexos_smlc As Nullable(Of Byte)
	Protected _FechamentoAprovado_Smlc As Byte

#End Region

#Region " Constructors "

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Every argument is non-nullable, so after this constructor each Nullable field holds a value.
	''' For example, ValorTot_Smlc = 1500.0 makes the getter return 1500.0 instead of throwing.
	''' Assignment runs through the Overridable properties in parameter order.
	''' </summary>
	Public Sub New(ByVal Empresa_Smlc As Short, ByVal ObraCot_Smlc As String, ByVal Numero_Smlc As Short, ByVal Numcot_Smlc As Int32, ByVal ValorTot_Smlc As Double, ByVal Data_Smlc As Date, ByVal Usr_Smlc As String, ByVal IpiTotal_Smlc As Double, ByVal Aprovada_Smlc As Byte, ByVal Frete_Smlc As Byte, ByVal DataConf_Smlc As Date, ByVal UsrConf_Smlc As String, ByVal Anexos_smlc As Byte, ByVal FechamentoAprovado_Smlc As Byte)
		Me.Empresa_Smlc = Empresa_Smlc
		Me.ObraCot_Smlc = ObraCot_Smlc
		Me.Numero_Smlc = Numero_Smlc
		Me.Numcot_Smlc = Numcot_Smlc

		Me.ValorTot_Smlc = ValorTot_Smlc

		Me.Data_Smlc = Data_Smlc

		Me.Usr_Smlc = Usr_Smlc

		Me.IpiTotal_Smlc = IpiTotal_Smlc
		Me.Aprovada_Smlc = Aprovada_Smlc
		Me.Frete_Smlc = Frete_Smlc

		Me.DataConf_Smlc = DataConf_Smlc

		Me.UsrConf_Smlc = UsrConf_Smlc

		Me.Anexos_smlc = Anexos_smlc

		Me.FechamentoAprovado_Smlc = FechamentoAprovado_Smlc
	End Sub

#End Region

#Region " ColumnNames "

	Private _ColumnNames As _SimulacoesConf.SimulacoesConfColumnNames

	Public Function ColumnNames() As _SimulacoesConf.SimulacoesConfColumnNames
	If _ColumnNames Is Nothing Then 
		' Created on the first call and cached in _ColumnNames for later calls on this instance.
		_ColumnNames = New _SimulacoesConf.SimulacoesConfColumnNames()
	End If
	Return _ColumnNames
	End Function

#End Region

#Region " Properties "

	Public Overridable Property Empresa_Smlc() As Short
		Get
			Return Me._Empresa_Smlc
		End Get
		Set(ByVal Value As Short)
			Me._Empresa_Smlc = Value
		End Set
	End Property

	Public Overridable Property ObraCot_Smlc() As String
		Get
			Return Me._ObraCot_Smlc
		End Get
		Set(ByVal Value As String)
			Me._ObraCot_Smlc = Value
		End Set
	End Property

	Public Overridable Property Numero_Smlc() As Short
		Get
			Return Me._Numero_Smlc
		End Get
		Set(ByVal Value As Short)
			Me._Numero_Smlc = Value
		End Set
	End Property

	Public Overridable Property Numcot_Smlc() As Int32
		Get
			Return Me._Numcot_Smlc
		End Get
		Set(ByVal Value As Int32)
			Me._Numcot_Smlc = Value
		End Set
	End Property

	Public Overridable Property ValorTot_Smlc() As Double
		Get
			' Unwraps the Nullable, so it throws on an instance built with the parameterless
			' constructor until ValorTot_Smlc is set.
			Return Me._ValorTot_Smlc.Value
		End Get
		Set(ByVal Value As Double)
			Me._ValorTot_Smlc = Value
		End Set
	End Property

	Public Overridable Property Data_Smlc() As Date
		Get
			Return Me._Data_Smlc.Value
		End Get
		Set(ByVal Value As Date)
			Me._Data_Smlc = Value
		End Set
	End Property

	Public Overridable Property Usr_Smlc() As String
		Get
			Return Me._Usr_Smlc
		End Get
		Set(ByVal Value As String)
			Me._Usr_Smlc = Value
		End Set
	End Property

	Public Overridable Property IpiTotal_Smlc() As Double
		Get
			Return Me._IpiTotal_Smlc.Value
		End Get
		Set(ByVal Value As Double)
			Me._IpiTotal_Smlc = Value
		End Set
	End Property

	Public Overridable Property Aprovada_Smlc() As Byte
		Get
			Return Me._Aprovada_Smlc
		End Get
		Set(ByVal Value As Byte)
			Me._Aprovada_Smlc = Value
		End Set
	End Property

	Public Overridable Property Frete_Smlc() As Byte
		Get
			Return Me._Frete_Smlc
		End Get
		Set(ByVal Value As Byte)
			Me._Frete_Smlc = Value
		End Set
	End Property

	Public Overridable Property DataConf_Smlc() As Date
		Get
			' Unwraps the Nullable. A derived class that needs to know whether a date was ever set
			' must test _DataConf_Smlc.HasValue instead.
			Return Me._DataConf_Smlc.Value
		End Get
		Set(ByVal Value As Date)
			Me._DataConf_Smlc = Value
		End Set
	End Property

	Public Overridable Property UsrConf_Smlc() As String
		Get
			Return Me._UsrConf_Smlc
		End Get
		Set(ByVal Value As String)
			Me._UsrConf_Smlc = Value
		End Set
	End Property

	Public Overridable Property Anexos_smlc() As Byte
		Get
			' Returns the stored byte, or throws while _Anexos_smlc is empty.
			Return Me._Anexos_smlc.Value
		End Get
		Set(ByVal Value As Byte)
			Me._Anexos_smlc = Value
		End Set
	End Property

	Public Overridable Property FechamentoAprovado_Smlc() As Byte
		Get
			Return Me._FechamentoAprovado_Smlc
		End Get
		Set(ByVal Value As Byte)
			Me._FechamentoAprovado_Smlc = Value
		End Set
	End Property

#End Region


End Class
