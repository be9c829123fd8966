''' <summary>
''' Holds the values of one ContratoVenda record as typed fields, each read and written through an
''' overridable property that simply returns or stores its protected backing field. An object is
''' built in one of two ways. It can start empty and be filled property by property, or be filled in
''' one step by the full constructor, which sends every argument through those same properties.
''' Several backing fields are nullable while their properties are not, so an empty value can exist
''' only inside the field. ColumnNames hands out one lazily created column-name object per instance,
''' and the AutoDual attribute makes .NET generate a dual COM class interface from the public
''' members, so their signatures and order are what COM clients bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ContratoVendaInfo
	Inherits Talledex.UAU.DAL.Info

	''' <summary>
	''' Fields are Protected, so a subclass can read or set them directly and bypass any override of
	''' the matching property setter.
	''' </summary>
	Protected _Empresa_conv As Short
	Protected _Obra_conv As String
	Protected _NumContrato_conv As Integer
	Protected _UsrCad_conv As String
	Protected _CodCli_conv As Integer
	Protected _DataCad_conv As DateTime
	Protected _DataInicio_conv As DateTime
	Protected _DataFim_conv As DateTime
	Protected _CodTipoCon_conv As String
	Protected _CodTipoEst_conv As String
	''' <summary>
	''' This nullable backing field sits behind a plain Byte property. It starts with no value and
	''' only receives one through the property setter or the full constructor.
	''' </summary>
	Protected _Anexos_conv As Byte?
	''' <summary>
	''' Status and Situacao are plain Byte, so unlike Anexos they read as zero before anything is
	''' assigned.
	''' </summary>
	Protected _Status_conv As Byte
	Protected _Objeto_conv As String
	Protected _Obs_conv As String
	Protected _EnderEntrega_conv As String
	Protected _SetorEntrega_conv As String
	Protected _CidadeEntrega_conv As String
	Protected _UfEntrega_conv As String
	Protected _CepEntrega_conv As String
	Protected _ReferEntrega_conv As String
	Protected _Situacao_conv As Byte
	''' <summary>
	''' This field and the other fields declared with ? follow the same pattern as Anexos: nullable
	''' storage behind a non-nullable property. Those are the fields from here through NumCm, then
	''' CodPesProp, StatusPrestConta, NumPcb, DataIniMed, NumMed and NumParc.
	''' </summary>
	Protected _DataAssinatura_conv As DateTime?
	Protected _DataVencimento_conv As DateTime?
	Protected _DataIniObra_conv As DateTime?
	Protected _DataPrestConta_conv As DateTime?
	Protected _PrazoProrrog_conv As Short?
	Protected _NumCm_conv As Integer?
	Protected _NumContrOrgao_conv As String
	Protected _CodPesProp_Conv As Integer?
	Protected _StatusPrestConta_conv As Byte?
	Protected _AdmCarteira_conv As Boolean
	Protected _OcultarCustasAdm_conv As Boolean
	Protected _NumPcb_conv As Integer?
	Protected _CategMovFin_conv As String
	Protected _DataIniMed_conv As DateTime?
	Protected _NumMed_conv As Short?
	Protected _NumParc_conv As Short?
	Protected _FreqMed_conv As String
	Protected _FreqParc_conv As String
	Protected _FreqPrimeiraParc_conv As String
	Protected _UtilizarCodServicoFiscal_conv As Byte
	Protected _MunicipioPorAcomp_conv As Byte

	''' <summary>
	''' Leaves every field at its type default. Strings are Nothing, numeric and Byte fields are
	''' zero, Booleans are False, non-nullable dates are DateTime.MinValue, and nullable fields have
	''' no value. It suits callers that assign values afterwards through the properties.
	''' </summary>
	Public Sub New()

	End Sub

	''' <summary>
	''' Takes one argument per field, in declaration order. The nullable-backed ones are passed as
	''' plain values, so after this constructor every nullable field holds a value and none can be
	''' left empty. For example, passing 0 for NumCm stores 0, not an empty value.
	''' </summary>
	Public Sub New(ByVal Empresa_conv As Short, ByVal Obra_conv As String, ByVal NumContrato_conv As Integer, ByVal UsrCad_conv As String, ByVal CodCli_conv As Integer, ByVal DataCad_conv As DateTime, ByVal DataInicio_conv As DateTime, ByVal DataFim_conv As DateTime, ByVal CodTipoCon_conv As String, ByVal CodTipoEst_conv As String, ByVal Anexos_conv As Byte, ByVal Status_conv As Byte, ByVal Objeto_conv As String, ByVal Obs_conv As String, ByVal EnderEntrega_conv As String, ByVal SetorEntrega_conv As String, ByVal CidadeEntrega_conv As String, ByVal UfEntrega_conv As String, ByVal CepEntrega_conv As String, ByVal ReferEntrega_conv As String, ByVal Situacao_conv As Byte, ByVal DataAssinatura_conv As DateTime, ByVal DataVencimento_conv As DateTime, ByVal DataIniObra_conv As DateTime, ByVal DataPrestConta_conv As DateTime, ByVal PrazoProrrog_conv As Short, ByVal NumCm_conv As Integer, ByVal NumContrOrgao_conv As String, ByVal CodPesProp_Conv As Integer, ByVal StatusPrestConta_conv As Byte, ByVal AdmCarteira_conv As Boolean, ByVal OcultarCustasAdm_conv As Boolean, ByVal NumPcb_conv As Integer, ByVal CategMovFin_conv As String, ByVal DataIniMed_conv As DateTime, ByVal NumMed_conv As Short, ByVal NumParc_conv As Short, ByVal FreqMed_conv As String, ByVal FreqParc_conv As String, ByVal FreqPrimeiraParc_conv As String, ByVal UtilizarCodServicoFiscal_conv As Byte, ByVal MunicipioPorAcomp_conv As Byte)
		' Each parameter shadows its property name, so Me. is needed to reach the property.
		' Because the assignment goes through the property rather than the field, a subclass
		' override of any setter runs during construction.
		Me.Empresa_conv = Empresa_conv
		Me.Obra_conv = Obra_conv
		Me.NumContrato_conv = NumContrato_conv
		Me.UsrCad_conv = UsrCad_conv
		Me.CodCli_conv = CodCli_conv
		Me.DataCad_conv = DataCad_conv
		Me.DataInicio_conv = DataInicio_conv
		Me.DataFim_conv = DataFim_conv
		Me.CodTipoCon_conv = CodTipoCon_conv
		Me.CodTipoEst_conv = CodTipoEst_conv
		' The Byte argument passes through the Byte property into the Byte? field, wrapping it in
		' a nullable that now has a value. The same happens below for every nullable field.
		Me.Anexos_conv = Anexos_conv
		Me.Status_conv = Status_conv
		Me.Objeto_conv = Objeto_conv
		Me.Obs_conv = Obs_conv
		Me.EnderEntrega_conv = EnderEntrega_conv
		Me.SetorEntrega_conv = SetorEntrega_conv
		Me.CidadeEntrega_conv = CidadeEntrega_conv
		Me.UfEntrega_conv = UfEntrega_conv
		Me.CepEntrega_conv = CepEntrega_conv
		Me.ReferEntrega_conv = ReferEntrega_conv
		Me.Situacao_conv = Situacao_conv
		Me.DataAssinatura_conv = DataAssinatura_conv
		Me.DataVencimento_conv = DataVencimento_conv
		Me.DataIniObra_conv = DataIniObra_conv
		Me.DataPrestConta_conv = DataPrestConta_conv
		Me.PrazoProrrog_conv = PrazoProrrog_conv
		Me.NumCm_conv = NumCm_conv
		Me.NumContrOrgao_conv = NumContrOrgao_conv
		Me.CodPesProp_Conv = CodPesProp_Conv
		Me.StatusPrestConta_conv = StatusPrestConta_conv
		Me.AdmCarteira_conv = AdmCarteira_conv
		Me.OcultarCustasAdm_conv = OcultarCustasAdm_conv
		Me.NumPcb_conv = NumPcb_conv
		Me.CategMovFin_conv = CategMovFin_conv
		Me.DataIniMed_conv = DataIniMed_conv
		Me.NumMed_conv = NumMed_conv
		Me.NumParc_conv = NumParc_conv
		Me.FreqMed_conv = FreqMed_conv
		Me.FreqParc_conv = FreqParc_conv
		Me.FreqPrimeiraParc_conv = FreqPrimeiraParc_conv
		Me.UtilizarCodServicoFiscal_conv = UtilizarCodServicoFiscal_conv
		Me.MunicipioPorAcomp_conv = MunicipioPorAcomp_conv
	End Sub

	''' <summary>
	''' Every property below is an overridable pass-through to its backing field, with no
	''' validation, conversion or change notification. A subclass can add behaviour only by
	''' overriding Get or Set.
	''' </summary>
	Public Overridable Property Empresa_conv() As Short
		Get
			Return _Empresa_conv
		End Get
		Set(ByVal Value As Short)
			_Empresa_conv = Value
		End Set
	End Property

	Public Overridable Property Obra_conv() As String
		Get
			Return _Obra_conv
		End Get
		Set(ByVal Value As String)
			_Obra_conv = Value
		End Set
	End Property

	Public Overridable Property NumContrato_conv() As Integer
		Get
			Return _NumContrato_conv
		End Get
		Set(ByVal Value As Integer)
			_NumContrato_conv = Value
		End Set
	End Property

	Public Overridable Property UsrCad_conv() As String
		Get
			Return _UsrCad_conv
		End Get
		Set(ByVal Value As String)
			_UsrCad_conv = Value
		End Set
	End Property

	Public Overridable Property CodCli_conv() As Integer
		Get
			Return _CodCli_conv
		End Get
		Set(ByVal Value As Integer)
			_CodCli_conv = Value
		End Set
	End Property

	Public Overridable Property DataCad_conv() As DateTime
		Get
			Return _DataCad_conv
		End Get
		Set(ByVal Value As DateTime)
			_DataCad_conv = Value
		End Set
	End Property

	Public Overridable Property DataInicio_conv() As DateTime
		Get
			Return _DataInicio_conv
		End Get
		Set(ByVal Value As DateTime)
			_DataInicio_conv = Value
		End Set
	End Property

	Public Overridable Property DataFim_conv() As DateTime
		Get
			Return _DataFim_conv
		End Get
		Set(ByVal Value As DateTime)
			_DataFim_conv = Value
		End Set
	End Property

	Public Overridable Property CodTipoCon_conv() As String
		Get
			Return _CodTipoCon_conv
		End Get
		Set(ByVal Value As String)
			_CodTipoCon_conv = Value
		End Set
	End Property

	Public Overridable Property CodTipoEst_conv() As String
		Get
			Return _CodTipoEst_conv
		End Get
		Set(ByVal Value As String)
			_CodTipoEst_conv = Value
		End Set
	End Property

	''' <summary>
	''' The getter converts the nullable field to Byte. If nothing has been stored yet, for example
	''' after the parameterless constructor, that conversion throws InvalidOperationException
	''' instead of returning zero. The same holds for every other property backed by a nullable
	''' field.
	''' </summary>
	Public Overridable Property Anexos_conv() As Byte
		Get
			Return _Anexos_conv
		End Get
		Set(ByVal Value As Byte)
			_Anexos_conv = Value
		End Set
	End Property

	Public Overridable Property Status_conv() As Byte
		Get
			Return _Status_conv
		End Get
		Set(ByVal Value As Byte)
			_Status_conv = Value
		End Set
	End Property

	Public Overridable Property Objeto_conv() As String
		Get
			Return _Objeto_conv
		End Get
		Set(ByVal Value As String)
			_Objeto_conv = Value
		End Set
	End Property

	Public Overridable Property Obs_conv() As String
		Get
			Return _Obs_conv
		End Get
		Set(ByVal Value As String)
			_Obs_conv = Value
		End Set
	End Property

	Public Overridable Property EnderEntrega_conv() As String
		Get
			Return _EnderEntrega_conv
		End Get
		Set(ByVal Value As String)
			_EnderEntrega_conv = Value
		End Set
	End Property

	Public Overridable Property SetorEntrega_conv() As String
		Get
			Return _SetorEntrega_conv
		End Get
		Set(ByVal Value As String)
			_SetorEntrega_conv = Value
		End Set
	End Property

	Public Overridable Property CidadeEntrega_conv() As String
		Get
			Return _CidadeEntrega_conv
		End Get
		Set(ByVal Value As String)
			_CidadeEntrega_conv = Value
		End Set
	End Property

	Public Overridable Property UfEntrega_conv() As String
		Get
			Return _UfEntrega_conv
		End Get
		Set(ByVal Value As String)
			_UfEntrega_conv = Value
		End Set
	End Property

	Public Overridable Property CepEntrega_conv() As String
		Get
			Return _CepEntrega_conv
		End Get
		Set(ByVal Value As String)
			_CepEntrega_conv = Value
		End Set
	End Property

	Public Overridable Property ReferEntrega_conv() As String
		Get
			Return _ReferEntrega_conv
		End Get
		Set(ByVal Value As String)
			_ReferEntrega_conv = Value
		End Set
	End Property

	Public Overridable Property Situacao_conv() As Byte
		Get
			Return _Situacao_conv
		End Get
		Set(ByVal Value As Byte)
			_Situacao_conv = Value
		End Set
	End Property

	''' <summary>
	''' A DateTime property over a DateTime? field: once set, the date is present, and a caller
	''' cannot clear it back to empty through this property.
	''' </summary>
	Public Overridable Property DataAssinatura_conv() As DateTime
		Get
			Return _DataAssinatura_conv
		End Get
		Set(ByVal Value As DateTime)
			_DataAssinatura_conv = Value
		End Set
	End Property

	Public Overridable Property DataVencimento_conv() As DateTime
		Get
			Return _DataVencimento_conv
		End Get
		Set(ByVal Value As DateTime)
			_DataVencimento_conv = Value
		End Set
	End Property

	Public Overridable Property DataIniObra_conv() As DateTime
		Get
			Return _DataIniObra_conv
		End Get
		Set(ByVal Value As DateTime)
			_DataIniObra_conv = Value
		End Set
	End Property

	Public Overridable Property DataPrestConta_conv() As DateTime
		Get
			Return _DataPrestConta_conv
		End Get
		Set(ByVal Value As DateTime)
			_DataPrestConta_conv = Value
		End Set
	End Property

	Public Overridable Property PrazoProrrog_conv() As Short
		Get
			Return _PrazoProrrog_conv
		End Get
		Set(ByVal Value As Short)
			_PrazoProrrog_conv = Value
		End Set
	End Property

	Public Overridable Property NumCm_conv() As Integer
		Get
			Return _NumCm_conv
		End Get
		Set(ByVal Value As Integer)
			_NumCm_conv = Value
		End Set
	End Property

	Public Overridable Property NumContrOrgao_conv() As String
		Get
			Return _NumContrOrgao_conv
		End Get
		Set(ByVal Value As String)
			_NumContrOrgao_conv = Value
		End Set
	End Property

	Public Overridable Property CodPesProp_Conv() As Integer
		Get
			Return _CodPesProp_Conv
		End Get
		Set(ByVal Value As Integer)
			_CodPesProp_Conv = Value
		End Set
	End Property

	Public Overridable Property StatusPrestConta_conv() As Byte
		Get
			Return _StatusPrestConta_conv
		End Get
		Set(ByVal Value As Byte)
			_StatusPrestConta_conv = Value
		End Set
	End Property

	Public Overridable Property AdmCarteira_conv() As Boolean
		Get
			Return _AdmCarteira_conv
		End Get
		Set(ByVal Value As Boolean)
			_AdmCarteira_conv = Value
		End Set
	End Property

	Public Overridable Property OcultarCustasAdm_conv() As Boolean
		Get
			Return _OcultarCustasAdm_conv
		End Get
		Set(ByVal Value As Boolean)
			_OcultarCustasAdm_conv = Value
		End Set
	End Property

	Public Overridable Property NumPcb_conv() As Integer
		Get
			Return _NumPcb_conv
		End Get
		Set(ByVal Value As Integer)
			_NumPcb_conv = Value
		End Set
	End Property

	Public Overridable Property CategMovFin_conv() As String
		Get
			Return _CategMovFin_conv
		End Get
		Set(ByVal Value As String)
			_CategMovFin_conv = Value
		End Set
	End Property

	Public Overridable Property DataIniMed_conv() As DateTime
		Get
			Return _DataIniMed_conv
		End Get
		Set(ByVal Value As DateTime)
			_DataIniMed_conv = Value
		End Set
	End Property

	Public Overridable Property NumMed_conv() As Short
		Get
			Return _NumMed_conv
		End Get
		Set(ByVal Value As Short)
			_NumMed_conv = Value
		End Set
	End Property

	Public Overridable Property NumParc_conv() As Short
		Get
			Return _NumParc_conv
		End Get
		Set(ByVal Value As Short)
			_NumParc_conv = Value
		End Set
	End Property

	Public Overridable Property FreqMed_conv() As String
		Get
			Return _FreqMed_conv
		End Get
		Set(ByVal Value As String)
			_FreqMed_conv = Value
		End Set
	End Property

	Public Overridable Property FreqParc_conv() As String
		Get
			Return _FreqParc_conv
		End Get
		Set(ByVal Value As String)
			_FreqParc_conv = Value
		End Set
	End Property

	Public Overridable Property FreqPrimeiraParc_conv() As String
		Get
			Return _FreqPrimeiraParc_conv
		End Get
		Set(ByVal Value As String)
			_FreqPrimeiraParc_conv = Value
		End Set
	End Property

	Public Overridable Property UtilizarCodServicoFiscal_conv() As Byte
		Get
			Return _UtilizarCodServicoFiscal_conv
		End Get
		Set(ByVal Value As Byte)
			_UtilizarCodServicoFiscal_conv = Value
		End Set
	End Property

	Public Overridable Property MunicipioPorAcomp_conv() As Byte
		Get
			Return _MunicipioPorAcomp_conv
		End Get
		Set(ByVal Value As Byte)
			_MunicipioPorAcomp_conv = Value
		End Set
	End Property

	''' <summary>
	''' Per-instance cache for ColumnNames. It starts as Nothing and neither constructor sets it.
	''' </summary>
	Private _columnNamesCache As _ContratoVenda.ContratoVendaColumnNames
	''' <summary>
	''' Returns the column-name object for this record type. It is created on the first call and the
	''' same instance is returned on every later call on this object, while separate records each
	''' create their own.
	''' </summary>
	Public Function ColumnNames() As _ContratoVenda.ContratoVendaColumnNames

		' Creation is lazy, so a record that never asks for column names never allocates the
		' object.
		If _columnNamesCache Is Nothing Then _columnNamesCache = New _ContratoVenda.ContratoVendaColumnNames

		Return _columnNamesCache
	End Function

End Class
