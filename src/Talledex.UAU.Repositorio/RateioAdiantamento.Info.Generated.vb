' Holds one record's fifteen values as overridable properties over protected fields, exposed to
' COM through a generated dual interface. It has the same first thirteen members, with the same
' types and order, as RateioCalcMensalInfo, and also ends with a nullable CodPesFav field. Objects
' are filled either property by property after the empty constructor, or all at once through the
' full constructor, which calls each setter. Five fields are nullable while their properties are
' not, so only those properties can fail when read unset. ColumnNames lazily caches one
' column-name object per instance.
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual derives the COM interface from the public members in order, so changing members alters
''' that interface for early-bound clients.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RateioAdiantamentoInfo
Inherits Talledex.UAU.DAL.Info

	'''<summary>
	'''Construtor padrão
	'''</summary>
	Public Sub New()
	End Sub

	''' <summary>
	''' Assigns through the properties, so any overriding setter in a subclass also runs here.
	''' Afterwards all five nullable fields hold values, since each setter receives a non-nullable
	''' argument.
	''' </summary>
	Public Sub New(ByVal Num_RatAdiant As Int32, ByVal Empresa_RatAdiant As Int16, ByVal Obra_RatAdiant As String, ByVal NumCapRH_RatAdiant As Int32, ByVal DataFolha_RatAdiant As DateTime, ByVal TipoProcesso_RatAdiant As Boolean, ByVal NumProc_RatAdiant As Int32, ByVal ValorProcesso_RatAdiant As Double, ByVal Porcentual_RatAdiant As Double, ByVal DataPrevistaPgto_RatAdiant As DateTime, ByVal DataPgto_RatAdiant As DateTime, ByVal ChequeNominal_RatAdiant As String, ByVal CodTv_RatAdiant As String, ByVal ValorTribIrrf_RatAdiant As Double, ByVal CodPesFav_RatAdiant As Int32)
	Me.Num_RatAdiant = Num_RatAdiant
	Me.Empresa_RatAdiant = Empresa_RatAdiant
	Me.Obra_RatAdiant = Obra_RatAdiant
	Me.NumCapRH_RatAdiant = NumCapRH_RatAdiant
	Me.DataFolha_RatAdiant = DataFolha_RatAdiant
	Me.TipoProcesso_RatAdiant = TipoProcesso_RatAdiant
	Me.NumProc_RatAdiant = NumProc_RatAdiant
	Me.ValorProcesso_RatAdiant = ValorProcesso_RatAdiant
	Me.Porcentual_RatAdiant = Porcentual_RatAdiant
	Me.DataPrevistaPgto_RatAdiant = DataPrevistaPgto_RatAdiant
	Me.DataPgto_RatAdiant = DataPgto_RatAdiant
	Me.ChequeNominal_RatAdiant = ChequeNominal_RatAdiant
	Me.CodTv_RatAdiant = CodTv_RatAdiant
	Me.ValorTribIrrf_RatAdiant = ValorTribIrrf_RatAdiant
	Me.CodPesFav_RatAdiant = CodPesFav_RatAdiant
	End Sub

	''' <summary>
	''' Protected, so a subclass can read these fields directly and, for the nullable ones, check
	''' HasValue before going through a getter that would throw.
	''' </summary>
	Protected _Num_RatAdiant As Int32
	''' <summary>
	''' Nullable behind an Int16 property: reading Empresa_RatAdiant while this holds no value
	''' throws InvalidOperationException at the getter's conversion.
	''' </summary>
	Protected _Empresa_RatAdiant As Int16?
	Protected _Obra_RatAdiant As String
	''' <summary>
	''' Not nullable: unset, it reads as 0, indistinguishable from a stored zero.
	''' </summary>
	Protected _NumCapRH_RatAdiant As Int32
	Protected _DataFolha_RatAdiant As DateTime
	''' <summary>
	''' Boolean default is False, so an unset TipoProcesso_RatAdiant reads as False.
	''' </summary>
	Protected _TipoProcesso_RatAdiant As Boolean
	Protected _NumProc_RatAdiant As Int32?
	''' <summary>
	''' Plain Double: unset, ValorProcesso_RatAdiant and Porcentual_RatAdiant read as 0.
	''' </summary>
	Protected _ValorProcesso_RatAdiant As Double
	Protected _Porcentual_RatAdiant As Double
	Protected _DataPrevistaPgto_RatAdiant As DateTime
	''' <summary>
	''' Unlike DataPrevistaPgto_RatAdiant above, this date is nullable, so reading
	''' DataPgto_RatAdiant before assigning it throws instead of returning DateTime's default.
	''' </summary>
	Protected _DataPgto_RatAdiant As DateTime?
	Protected _ChequeNominal_RatAdiant As String
	Protected _CodTv_RatAdiant As String
	''' <summary>
	''' Nullable: storing 0 makes a later read return 0, while never setting it makes the read
	''' throw.
	''' </summary>
	Protected _ValorTribIrrf_RatAdiant As Double?
	''' <summary>
	''' The last nullable field; its Int32 property fails the same way when read unset.
	''' </summary>
	Protected _CodPesFav_RatAdiant As Int32?

	Public Overridable Property Num_RatAdiant() As Int32
		Get
			Num_RatAdiant = _Num_RatAdiant
		End Get
		Set(ByVal value As Int32)
			_Num_RatAdiant = value
		End Set
	End Property

	Public Overridable Property Empresa_RatAdiant() As Int16
		Get
			' The assignment converts Int16? to Int16; an empty field raises
			' InvalidOperationException here.
			Empresa_RatAdiant = _Empresa_RatAdiant
		End Get
		Set(ByVal value As Int16)
			_Empresa_RatAdiant = value
		End Set
	End Property

	Public Overridable Property Obra_RatAdiant() As String
		Get
			Obra_RatAdiant = _Obra_RatAdiant
		End Get
		Set(ByVal value As String)
			_Obra_RatAdiant = value
		End Set
	End Property

	Public Overridable Property NumCapRH_RatAdiant() As Int32
		Get
			NumCapRH_RatAdiant = _NumCapRH_RatAdiant
		End Get
		Set(ByVal value As Int32)
			_NumCapRH_RatAdiant = value
		End Set
	End Property

	Public Overridable Property DataFolha_RatAdiant() As DateTime
		Get
			DataFolha_RatAdiant = _DataFolha_RatAdiant
		End Get
		Set(ByVal value As DateTime)
			_DataFolha_RatAdiant = value
		End Set
	End Property

	Public Overridable Property TipoProcesso_RatAdiant() As Boolean
		Get
			TipoProcesso_RatAdiant = _TipoProcesso_RatAdiant
		End Get
		Set(ByVal value As Boolean)
			_TipoProcesso_RatAdiant = value
		End Set
	End Property

	Public Overridable Property NumProc_RatAdiant() As Int32
		Get
			NumProc_RatAdiant = _NumProc_RatAdiant
		End Get
		Set(ByVal value As Int32)
			_NumProc_RatAdiant = value
		End Set
	End Property

	Public Overridable Property ValorProcesso_RatAdiant() As Double
		Get
			ValorProcesso_RatAdiant = _ValorProcesso_RatAdiant
		End Get
		Set(ByVal value As Double)
			_ValorProcesso_RatAdiant = value
		End Set
	End Property

	Public Overridable Property Porcentual_RatAdiant() As Double
		Get
			Porcentual_RatAdiant = _Porcentual_RatAdiant
		End Get
		Set(ByVal value As Double)
			_Porcentual_RatAdiant = value
		End Set
	End Property

	Public Overridable Property DataPrevistaPgto_RatAdiant() As DateTime
		Get
			DataPrevistaPgto_RatAdiant = _DataPrevistaPgto_RatAdiant
		End Get
		Set(ByVal value As DateTime)
			_DataPrevistaPgto_RatAdiant = value
		End Set
	End Property

	Public Overridable Property DataPgto_RatAdiant() As DateTime
		Get
			' DateTime? to DateTime conversion; it fails when the field is empty.
			DataPgto_RatAdiant = _DataPgto_RatAdiant
		End Get
		Set(ByVal value As DateTime)
			_DataPgto_RatAdiant = value
		End Set
	End Property

	Public Overridable Property ChequeNominal_RatAdiant() As String
		Get
			ChequeNominal_RatAdiant = _ChequeNominal_RatAdiant
		End Get
		Set(ByVal value As String)
			_ChequeNominal_RatAdiant = value
		End Set
	End Property

	Public Overridable Property CodTv_RatAdiant() As String
		Get
			CodTv_RatAdiant = _CodTv_RatAdiant
		End Get
		Set(ByVal value As String)
			_CodTv_RatAdiant = value
		End Set
	End Property

	Public Overridable Property ValorTribIrrf_RatAdiant() As Double
		Get
			' Same conversion for Double?: a read after the parameterless constructor alone
			' throws.
			ValorTribIrrf_RatAdiant = _ValorTribIrrf_RatAdiant
		End Get
		Set(ByVal value As Double)
			_ValorTribIrrf_RatAdiant = value
		End Set
	End Property

	Public Overridable Property CodPesFav_RatAdiant() As Int32
		Get
			CodPesFav_RatAdiant = _CodPesFav_RatAdiant
		End Get
		Set(ByVal value As Int32)
			_CodPesFav_RatAdiant = value
		End Set
	End Property


	Private clj As _RateioAdiantamento.RateioAdiantamentoColumnNames
	''' <summary>
	''' Lazily creates the column-name object on the first call and returns that cached instance on
	''' every later call.
	''' </summary>
	Public Function ColumnNames() As _RateioAdiantamento.RateioAdiantamentoColumnNames
		If clj Is Nothing Then clj = New _RateioAdiantamento.RateioAdiantamentoColumnNames
		Return clj
	End Function
End Class
