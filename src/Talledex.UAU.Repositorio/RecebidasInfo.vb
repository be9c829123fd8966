' Holds one row of values in a COM-visible object: a long list of protected backing fields, each
' exposed through an overridable property of the same name, plus a column-name helper that is
' created on first use. Callers can fill every value at once through the full constructor. Or they
' can start from the empty constructor and assign properties one by one. Many fields are nullable
' while their properties are not, so each getter converts on every read, and that conversion
' decides which properties can be read safely right after the empty constructor. Each property
' reads or writes only its own field; ColumnNames is the only method with logic of its own.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual has COM interop build a dual class interface from the public members, so COM clients
''' can call the properties either late-bound or early-bound. Adding, removing or reordering public
''' members changes the layout of that interface, and early-bound COM clients built against the old
''' layout depend on it.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RecebidasInfo : Inherits Info
	''' <summary>
	''' Non-nullable value fields such as this Short start at 0 after the empty constructor, and
	''' their getters return 0 until something is assigned.
	''' </summary>
	Protected _Empresa_rec As Short
	Protected _NumVend_Rec As Integer
	''' <summary>
	''' String fields start as Nothing after the empty constructor. The properties return them as
	''' stored, so callers see Nothing, not an empty string, until a value is set.
	''' </summary>
	Protected _Obra_Rec As String
	Protected _NumParc_Rec As Integer
	Protected _ParcType_Rec As String
	Protected _Tipo_Rec As String
	Protected _NumParcGer_Rec As Integer
	''' <summary>
	''' The first of a run of nullable fields. It starts as Nothing, and the NumReceb_Rec property
	''' is typed Double, not Double?. Reading the property before any assignment converts Nothing to
	''' Double, which throws InvalidOperationException instead of returning 0.
	''' </summary>
	Protected _NumReceb_Rec As Double?
	''' <summary>
	''' Like the Double? fields, this date starts as Nothing. Reading Data_Rec before it is set
	''' throws instead of giving DateTime.MinValue.
	''' </summary>
	Protected _Data_Rec As DateTime?
	Protected _PorcentVl_Rec As Double?
	Protected _Valor_Rec As Double?
	Protected _ValorConf_Rec As Double?
	Protected _VlCorrecao_Rec As Double?
	Protected _VlCorrecaoConf_Rec As Double?
	Protected _VlMulta_Rec As Double?
	Protected _VlMultaConf_Rec As Double?
	Protected _VlJurosParc_Rec As Double?
	Protected _VlJurosParcConf_Rec As Double?
	Protected _VlJuros_Rec As Double?
	Protected _VlJurosConf_Rec As Double?
	Protected _VlDesconto_Rec As Double?
	Protected _VlDescontoConf_Rec As Double?
	Protected _VlAcresConf_Rec As Double?
	Protected _VlAcres_Rec As Double?
	''' <summary>
	''' Status_Rec is stored as Byte? but exposed as Byte, so the property cannot hand Nothing back
	''' to a caller, and a caller cannot clear the field to Nothing through it.
	''' </summary>
	Protected _Status_Rec As Byte?
	Protected _User_Rec As String
	Protected _UserDesc_Rec As String
	Protected _OrigParc_Rec As Integer?
	Protected _DataVenci_Rec As DateTime?
	Protected _Cliente_Rec As Integer?
	''' <summary>
	''' EParte_Rec breaks the nullable run: as a plain Byte it reads as 0 at once. Fields 13 to 35,
	''' except the two strings, throw on an early read.
	''' </summary>
	Protected _EParte_Rec As Byte
	''' <summary>
	''' From here to _DtCalReaj_Rec, every field is nullable except _GrupoIdx_Rec and the three
	''' strings, so those properties also need a value before they are read.
	''' </summary>
	Protected _JurosParc_Rec As Double?
	Protected _ComoParc_Rec As String
	Protected _IdxReaj_Rec As String
	Protected _AmortParc_Rec As Byte?
	Protected _BegEndParc_Rec As Byte?
	Protected _DtIdxParc_Rec As DateTime?
	Protected _DtJurParc_Rec As DateTime?
	Protected _Cap_Rec As String
	Protected _TotParc_Rec As Short?
	Protected _DtParc_Rec As DateTime?
	Protected _ValorResiduo_Rec As Double?
	''' <summary>
	''' GrupoIdx_Rec is a plain Short, while the next field, GrupoParc_Rec, is Short?. Only
	''' GrupoParc_Rec throws on an early read, so check each declaration, not the neighbouring
	''' pattern.
	''' </summary>
	Protected _GrupoIdx_Rec As Short
	Protected _GrupoParc_Rec As Short?
	Protected _DtCalReaj_Rec As DateTime?
	''' <summary>
	''' From here on, most numeric fields are non-nullable and read as 0 or False until set. The
	''' nullable ones are Anexos_Rec, NumCtp_Rec, OrigemCusta_Rec, CobrarMulta_rec,
	''' DataIniPeriodoAluguel_rec, NumeroBanco_rec, NumPcb_rec, DataSegJuros_rec, PorcSegJuros_rec,
	''' TipoSeguro_rec and NumMdrPreferencial_rec.
	''' </summary>
	Protected _VlrDescAdiant_Rec As Double
	Protected _VlCorrecaoAtrConf_Rec As Double
	Protected _VlCorrecaoAtr_Rec As Double
	Protected _CapCorrecaoAtr_Rec As String
	Protected _CapJuros_Rec As String
	Protected _CapCorrecao_Rec As String
	Protected _CapMulta_Rec As String
	Protected _CapJurosAtr_Rec As String
	Protected _CapAcrescimo_Rec As String
	Protected _CapDesconto_Rec As String
	Protected _Anexos_Rec As Byte?
	Protected _CapDescontoAntec_Rec As String
	Protected _VlJurosParcEmb_Rec As Double
	Protected _VlJurosParcEmbConf_Rec As Double
	Protected _VlCorrecaoEmb_Rec As Double
	Protected _VlCorrecaoEmbConf_Rec As Double
	Protected _CapTaxaBol_Rec As String
	Protected _VlTaxaBol_Rec As Double
	Protected _VlTaxaBolConf_Rec As Double
	Protected _NumCtp_Rec As Integer?
	Protected _OrigemCusta_Rec As Byte?
	''' <summary>
	''' CobrarMulta_rec is Byte?, while the Byte fields declared right after it are plain Byte. So
	''' an unset CobrarMulta_rec throws on read, while an unset CobrarJurosAtr_rec reads as 0.
	''' </summary>
	Protected _CobrarMulta_rec As Byte?
	Protected _CobrarJurosAtr_rec As Byte
	Protected _CobrarTxAdm_rec As Byte
	Protected _CobrarImposto_rec As Byte
	Protected _CobrarCorrecao_rec As Byte
	Protected _CobrarCPMF_rec As Byte
	Protected _RepassarLocador_rec As Byte
	Protected _ValDescontoCusta_rec As Double
	Protected _ValDescontoCustaConf_rec As Double
	Protected _CapDescontoCusta_rec As String
	Protected _ValDescontoImposto_rec As Double
	Protected _ValDescontoImpostoConf_rec As Double
	Protected _TotParcGrupo_rec As Short
	''' <summary>
	''' DataCad_Rec is a plain DateTime, so after the empty constructor it reads as
	''' DateTime.MinValue (year 1), not throwing as the nullable date fields do.
	''' </summary>
	Protected _DataCad_Rec As DateTime
	Protected _DtJurosComJuros_Rec As Byte
	Protected _Obs_rec As String
	''' <summary>
	''' DataIniPeriodoAluguel_rec and the other nullable fields in this tail keep the
	''' throw-on-early-read rule, even though the plain fields around them read as defaults.
	''' </summary>
	Protected _DataIniPeriodoAluguel_rec As DateTime?
	Protected _CapRepasse_Rec As String
	Protected _NumeroBanco_rec As Short?
	Protected _ContaBanco_rec As String
	Protected _NumPcb_rec As Integer?
	Protected _DataSegJuros_rec As DateTime?
	Protected _PorcSegJuros_rec As Double?
	Protected _CarenciaAtraso_rec As Short
	Protected _CarenciaAtrasoCorrecao_rec As Short
	Protected _CobrarJurosProRata_rec As Short
	Protected _TipoSeguro_rec As Byte?
	Protected _ValorPrincipalPrice_rec As Double
	Protected _ValorJurosPrice_rec As Double
	''' <summary>
	''' A plain Boolean that defaults to False, so its property can always be read.
	''' </summary>
	Protected _CobrarJurosProRataPrimeiroMes_rec As Boolean
	Protected _CapDescontoCondicional_rec As String
	Protected _ValDescontoCondicional_rec As Double
	Protected _ValDescontoCondicionalConf_rec As Double
	''' <summary>
	''' The last field and nullable, so NumMdrPreferencial_rec is among the properties that must be
	''' set before being read when an object is built with the empty constructor.
	''' </summary>
	Protected _NumMdrPreferencial_rec As Integer?

	''' <summary>
	''' Inicia uma nova instância da classe <see cref="RecebidasInfo"/>.
	''' </summary>
	Public Sub New()
	End Sub

	''' <summary>
	''' Inicia uma nova instância da classe <see cref="RecebidasInfo"/> com valores.
	''' </summary>
	Public Sub New(
		Empresa_rec As Short,
		NumVend_Rec As Integer,
		Obra_Rec As String,
		NumParc_Rec As Integer,
		ParcType_Rec As String,
		Tipo_Rec As String,
		NumParcGer_Rec As Integer,
		NumReceb_Rec As Double,
		Data_Rec As DateTime,
		PorcentVl_Rec As Double,
		Valor_Rec As Double,
		ValorConf_Rec As Double,
		VlCorrecao_Rec As Double,
		VlCorrecaoConf_Rec As Double,
		VlMulta_Rec As Double,
		VlMultaConf_Rec As Double,
		VlJurosParc_Rec As Double,
		VlJurosParcConf_Rec As Double,
		VlJuros_Rec As Double,
		VlJurosConf_Rec As Double,
		VlDesconto_Rec As Double,
		VlDescontoConf_Rec As Double,
		VlAcresConf_Rec As Double,
		VlAcres_Rec As Double,
		Status_Rec As Byte,
		User_Rec As String,
		UserDesc_Rec As String,
		OrigParc_Rec As Integer,
		DataVenci_Rec As DateTime,
		Cliente_Rec As Integer,
		EParte_Rec As Byte,
		JurosParc_Rec As Double,
		ComoParc_Rec As String,
		IdxReaj_Rec As String,
		AmortParc_Rec As Byte,
		BegEndParc_Rec As Byte,
		DtIdxParc_Rec As DateTime,
		DtJurParc_Rec As DateTime,
		Cap_Rec As String,
		TotParc_Rec As Short,
		DtParc_Rec As DateTime,
		ValorResiduo_Rec As Double,
		GrupoIdx_Rec As Short,
		GrupoParc_Rec As Short,
		DtCalReaj_Rec As DateTime,
		VlrDescAdiant_Rec As Double,
		VlCorrecaoAtrConf_Rec As Double,
		VlCorrecaoAtr_Rec As Double,
		CapCorrecaoAtr_Rec As String,
		CapJuros_Rec As String,
		CapCorrecao_Rec As String,
		CapMulta_Rec As String,
		CapJurosAtr_Rec As String,
		CapAcrescimo_Rec As String,
		CapDesconto_Rec As String,
		Anexos_Rec As Byte,
		CapDescontoAntec_Rec As String,
		VlJurosParcEmb_Rec As Double,
		VlJurosParcEmbConf_Rec As Double,
		VlCorrecaoEmb_Rec As Double,
		VlCorrecaoEmbConf_Rec As Double,
		CapTaxaBol_Rec As String,
		VlTaxaBol_Rec As Double,
		VlTaxaBolConf_Rec As Double,
		NumCtp_Rec As Integer,
		OrigemCusta_Rec As Byte,
		CobrarMulta_rec As Byte,
		CobrarJurosAtr_rec As Byte,
		CobrarTxAdm_rec As Byte,
		CobrarImposto_rec As Byte,
		CobrarCorrecao_rec As Byte,
		CobrarCPMF_rec As Byte,
		RepassarLocador_rec As Byte,
		ValDescontoCusta_rec As Double,
		ValDescontoCustaConf_rec As Double,
		CapDescontoCusta_rec As String,
		ValDescontoImposto_rec As Double,
		ValDescontoImpostoConf_rec As Double,
		TotParcGrupo_rec As Short,
		DataCad_Rec As DateTime,
		DtJurosComJuros_Rec As Byte,
		Obs_rec As String,
		DataIniPeriodoAluguel_rec As DateTime,
		CapRepasse_Rec As String,
		NumeroBanco_rec As Short,
		ContaBanco_rec As String,
		NumPcb_rec As Integer,
		DataSegJuros_rec As DateTime,
		PorcSegJuros_rec As Double,
		CarenciaAtraso_rec As Short,
		CarenciaAtrasoCorrecao_rec As Short,
		CobrarJurosProRata_rec As Short,
		TipoSeguro_rec As Byte,
		ValorPrincipalPrice_rec As Double,
		ValorJurosPrice_rec As Double,
		CobrarJurosProRataPrimeiroMes_rec As Boolean,
		CapDescontoCondicional_rec As String,
		ValDescontoCondicional_rec As Double,
		ValDescontoCondicionalConf_rec As Double,
		NumMdrPreferencial_rec As Integer
	)
		' Each argument is copied through its property in declaration order. Me. is required
		' because every parameter has the same name as its property; without it the line would
		' assign the parameter to itself and leave the field unset. All parameters are
		' non-nullable value types or strings, so after this constructor every nullable field
		' holds a value and every getter can be read; strings can still be Nothing if passed that
		' way.
		Me.Empresa_rec = Empresa_rec
		Me.NumVend_Rec = NumVend_Rec
		Me.Obra_Rec = Obra_Rec
		Me.NumParc_Rec = NumParc_Rec
		Me.ParcType_Rec = ParcType_Rec
		Me.Tipo_Rec = Tipo_Rec
		Me.NumParcGer_Rec = NumParcGer_Rec
		' The Double argument widens into the Double? field, so even a 0 argument is stored as a
		' real value, not as Nothing, and HasValue becomes true.
		Me.NumReceb_Rec = NumReceb_Rec
		Me.Data_Rec = Data_Rec
		Me.PorcentVl_Rec = PorcentVl_Rec
		Me.Valor_Rec = Valor_Rec
		Me.ValorConf_Rec = ValorConf_Rec
		Me.VlCorrecao_Rec = VlCorrecao_Rec
		Me.VlCorrecaoConf_Rec = VlCorrecaoConf_Rec
		Me.VlMulta_Rec = VlMulta_Rec
		Me.VlMultaConf_Rec = VlMultaConf_Rec
		Me.VlJurosParc_Rec = VlJurosParc_Rec
		Me.VlJurosParcConf_Rec = VlJurosParcConf_Rec
		Me.VlJuros_Rec = VlJuros_Rec
		Me.VlJurosConf_Rec = VlJurosConf_Rec
		Me.VlDesconto_Rec = VlDesconto_Rec
		Me.VlDescontoConf_Rec = VlDescontoConf_Rec
		Me.VlAcresConf_Rec = VlAcresConf_Rec
		Me.VlAcres_Rec = VlAcres_Rec
		' These assignments call the Overridable setters. In a subclass, an overriding setter
		' therefore runs during this base constructor, before the subclass's field initializers
		' and constructor body, so such an override must not rely on subclass state.
		Me.Status_Rec = Status_Rec
		Me.User_Rec = User_Rec
		Me.UserDesc_Rec = UserDesc_Rec
		Me.OrigParc_Rec = OrigParc_Rec
		Me.DataVenci_Rec = DataVenci_Rec
		Me.Cliente_Rec = Cliente_Rec
		Me.EParte_Rec = EParte_Rec
		Me.JurosParc_Rec = JurosParc_Rec
		Me.ComoParc_Rec = ComoParc_Rec
		Me.IdxReaj_Rec = IdxReaj_Rec
		Me.AmortParc_Rec = AmortParc_Rec
		Me.BegEndParc_Rec = BegEndParc_Rec
		Me.DtIdxParc_Rec = DtIdxParc_Rec
		Me.DtJurParc_Rec = DtJurParc_Rec
		Me.Cap_Rec = Cap_Rec
		Me.TotParc_Rec = TotParc_Rec
		Me.DtParc_Rec = DtParc_Rec
		Me.ValorResiduo_Rec = ValorResiduo_Rec
		Me.GrupoIdx_Rec = GrupoIdx_Rec
		Me.GrupoParc_Rec = GrupoParc_Rec
		Me.DtCalReaj_Rec = DtCalReaj_Rec
		Me.VlrDescAdiant_Rec = VlrDescAdiant_Rec
		Me.VlCorrecaoAtrConf_Rec = VlCorrecaoAtrConf_Rec
		Me.VlCorrecaoAtr_Rec = VlCorrecaoAtr_Rec
		Me.CapCorrecaoAtr_Rec = CapCorrecaoAtr_Rec
		Me.CapJuros_Rec = CapJuros_Rec
		Me.CapCorrecao_Rec = CapCorrecao_Rec
		Me.CapMulta_Rec = CapMulta_Rec
		Me.CapJurosAtr_Rec = CapJurosAtr_Rec
		Me.CapAcrescimo_Rec = CapAcrescimo_Rec
		Me.CapDesconto_Rec = CapDesconto_Rec
		Me.Anexos_Rec = Anexos_Rec
		Me.CapDescontoAntec_Rec = CapDescontoAntec_Rec
		Me.VlJurosParcEmb_Rec = VlJurosParcEmb_Rec
		Me.VlJurosParcEmbConf_Rec = VlJurosParcEmbConf_Rec
		Me.VlCorrecaoEmb_Rec = VlCorrecaoEmb_Rec
		Me.VlCorrecaoEmbConf_Rec = VlCorrecaoEmbConf_Rec
		Me.CapTaxaBol_Rec = CapTaxaBol_Rec
		Me.VlTaxaBol_Rec = VlTaxaBol_Rec
		Me.VlTaxaBolConf_Rec = VlTaxaBolConf_Rec
		Me.NumCtp_Rec = NumCtp_Rec
		Me.OrigemCusta_Rec = OrigemCusta_Rec
		Me.CobrarMulta_rec = CobrarMulta_rec
		Me.CobrarJurosAtr_rec = CobrarJurosAtr_rec
		Me.CobrarTxAdm_rec = CobrarTxAdm_rec
		Me.CobrarImposto_rec = CobrarImposto_rec
		Me.CobrarCorrecao_rec = CobrarCorrecao_rec
		Me.CobrarCPMF_rec = CobrarCPMF_rec
		Me.RepassarLocador_rec = RepassarLocador_rec
		Me.ValDescontoCusta_rec = ValDescontoCusta_rec
		Me.ValDescontoCustaConf_rec = ValDescontoCustaConf_rec
		Me.CapDescontoCusta_rec = CapDescontoCusta_rec
		Me.ValDescontoImposto_rec = ValDescontoImposto_rec
		Me.ValDescontoImpostoConf_rec = ValDescontoImpostoConf_rec
		Me.TotParcGrupo_rec = TotParcGrupo_rec
		Me.DataCad_Rec = DataCad_Rec
		Me.DtJurosComJuros_Rec = DtJurosComJuros_Rec
		Me.Obs_rec = Obs_rec
		Me.DataIniPeriodoAluguel_rec = DataIniPeriodoAluguel_rec
		Me.CapRepasse_Rec = CapRepasse_Rec
		Me.NumeroBanco_rec = NumeroBanco_rec
		Me.ContaBanco_rec = ContaBanco_rec
		Me.NumPcb_rec = NumPcb_rec
		Me.DataSegJuros_rec = DataSegJuros_rec
		Me.PorcSegJuros_rec = PorcSegJuros_rec
		Me.CarenciaAtraso_rec = CarenciaAtraso_rec
		Me.CarenciaAtrasoCorrecao_rec = CarenciaAtrasoCorrecao_rec
		Me.CobrarJurosProRata_rec = CobrarJurosProRata_rec
		Me.TipoSeguro_rec = TipoSeguro_rec
		Me.ValorPrincipalPrice_rec = ValorPrincipalPrice_rec
		Me.ValorJurosPrice_rec = ValorJurosPrice_rec
		Me.CobrarJurosProRataPrimeiroMes_rec = CobrarJurosProRataPrimeiroMes_rec
		Me.CapDescontoCondicional_rec = CapDescontoCondicional_rec
		Me.ValDescontoCondicional_rec = ValDescontoCondicional_rec
		Me.ValDescontoCondicionalConf_rec = ValDescontoCondicionalConf_rec
		' With this many parameters, several of them sharing a type, two same-typed arguments
		' passed in swapped order still compile. Passing arguments by name, as
		' NumMdrPreferencial_rec:=..., ties each value to its parameter.
		Me.NumMdrPreferencial_rec = NumMdrPreferencial_rec
	End Sub

	''' <summary>
	''' Like every property below, this reads or writes only its own backing field with no range or
	''' consistency check. A negative or inconsistent value is stored and returned exactly as given.
	''' </summary>
	Public Overridable Property Empresa_rec As Short
		Get
			Return _Empresa_rec
		End Get
		Set(value As Short)
			_Empresa_rec = value
		End Set
	End Property

	Public Overridable Property NumVend_Rec As Integer
		Get
			Return _NumVend_Rec
		End Get
		Set(value As Integer)
			_NumVend_Rec = value
		End Set
	End Property

	Public Overridable Property Obra_Rec As String
		Get
			Return _Obra_Rec
		End Get
		Set(value As String)
			_Obra_Rec = value
		End Set
	End Property

	Public Overridable Property NumParc_Rec As Integer
		Get
			Return _NumParc_Rec
		End Get
		Set(value As Integer)
			_NumParc_Rec = value
		End Set
	End Property

	Public Overridable Property ParcType_Rec As String
		Get
			Return _ParcType_Rec
		End Get
		Set(value As String)
			_ParcType_Rec = value
		End Set
	End Property

	Public Overridable Property Tipo_Rec As String
		Get
			Return _Tipo_Rec
		End Get
		Set(value As String)
			_Tipo_Rec = value
		End Set
	End Property

	Public Overridable Property NumParcGer_Rec As Integer
		Get
			Return _NumParcGer_Rec
		End Get
		Set(value As Integer)
			_NumParcGer_Rec = value
		End Set
	End Property

	Public Overridable Property NumReceb_Rec As Double
		Get
			' Returning the Double? field as Double unwraps it: a stored value comes back
			' unchanged, and Nothing throws InvalidOperationException. Only the constructor or the
			' setter can give the field a value.
			Return _NumReceb_Rec
		End Get
		Set(value As Double)
			' The Double argument widens to Double?, so after any assignment, including 0, the
			' getter stops throwing.
			_NumReceb_Rec = value
		End Set
	End Property

	Public Overridable Property Data_Rec As DateTime
		Get
			' A caller that tests for a missing date must catch the exception here. The property
			' never returns a default date while the field is Nothing.
			Return _Data_Rec
		End Get
		Set(value As DateTime)
			_Data_Rec = value
		End Set
	End Property

	Public Overridable Property PorcentVl_Rec As Double
		Get
			Return _PorcentVl_Rec
		End Get
		Set(value As Double)
			_PorcentVl_Rec = value
		End Set
	End Property

	Public Overridable Property Valor_Rec As Double
		Get
			Return _Valor_Rec
		End Get
		Set(value As Double)
			_Valor_Rec = value
		End Set
	End Property

	Public Overridable Property ValorConf_Rec As Double
		Get
			Return _ValorConf_Rec
		End Get
		Set(value As Double)
			_ValorConf_Rec = value
		End Set
	End Property

	Public Overridable Property VlCorrecao_Rec As Double
		Get
			Return _VlCorrecao_Rec
		End Get
		Set(value As Double)
			_VlCorrecao_Rec = value
		End Set
	End Property

	Public Overridable Property VlCorrecaoConf_Rec As Double
		Get
			Return _VlCorrecaoConf_Rec
		End Get
		Set(value As Double)
			_VlCorrecaoConf_Rec = value
		End Set
	End Property

	Public Overridable Property VlMulta_Rec As Double
		Get
			Return _VlMulta_Rec
		End Get
		Set(value As Double)
			_VlMulta_Rec = value
		End Set
	End Property

	Public Overridable Property VlMultaConf_Rec As Double
		Get
			Return _VlMultaConf_Rec
		End Get
		Set(value As Double)
			_VlMultaConf_Rec = value
		End Set
	End Property

	Public Overridable Property VlJurosParc_Rec As Double
		Get
			Return _VlJurosParc_Rec
		End Get
		Set(value As Double)
			_VlJurosParc_Rec = value
		End Set
	End Property

	Public Overridable Property VlJurosParcConf_Rec As Double
		Get
			Return _VlJurosParcConf_Rec
		End Get
		Set(value As Double)
			_VlJurosParcConf_Rec = value
		End Set
	End Property

	Public Overridable Property VlJuros_Rec As Double
		Get
			Return _VlJuros_Rec
		End Get
		Set(value As Double)
			_VlJuros_Rec = value
		End Set
	End Property

	Public Overridable Property VlJurosConf_Rec As Double
		Get
			Return _VlJurosConf_Rec
		End Get
		Set(value As Double)
			_VlJurosConf_Rec = value
		End Set
	End Property

	Public Overridable Property VlDesconto_Rec As Double
		Get
			Return _VlDesconto_Rec
		End Get
		Set(value As Double)
			_VlDesconto_Rec = value
		End Set
	End Property

	Public Overridable Property VlDescontoConf_Rec As Double
		Get
			Return _VlDescontoConf_Rec
		End Get
		Set(value As Double)
			_VlDescontoConf_Rec = value
		End Set
	End Property

	Public Overridable Property VlAcresConf_Rec As Double
		Get
			Return _VlAcresConf_Rec
		End Get
		Set(value As Double)
			_VlAcresConf_Rec = value
		End Set
	End Property

	Public Overridable Property VlAcres_Rec As Double
		Get
			Return _VlAcres_Rec
		End Get
		Set(value As Double)
			_VlAcres_Rec = value
		End Set
	End Property

	Public Overridable Property Status_Rec As Byte
		Get
			Return _Status_Rec
		End Get
		Set(value As Byte)
			' The setter takes a plain Byte, so assigning Nothing from Visual Basic arrives as 0
			' and stores 0, not Nothing. After that the getter returns 0 and no longer throws.
			_Status_Rec = value
		End Set
	End Property

	Public Overridable Property User_Rec As String
		Get
			Return _User_Rec
		End Get
		Set(value As String)
			_User_Rec = value
		End Set
	End Property

	Public Overridable Property UserDesc_Rec As String
		Get
			Return _UserDesc_Rec
		End Get
		Set(value As String)
			_UserDesc_Rec = value
		End Set
	End Property

	Public Overridable Property OrigParc_Rec As Integer
		Get
			Return _OrigParc_Rec
		End Get
		Set(value As Integer)
			_OrigParc_Rec = value
		End Set
	End Property

	Public Overridable Property DataVenci_Rec As DateTime
		Get
			Return _DataVenci_Rec
		End Get
		Set(value As DateTime)
			_DataVenci_Rec = value
		End Set
	End Property

	Public Overridable Property Cliente_Rec As Integer
		Get
			Return _Cliente_Rec
		End Get
		Set(value As Integer)
			_Cliente_Rec = value
		End Set
	End Property

	Public Overridable Property EParte_Rec As Byte
		Get
			Return _EParte_Rec
		End Get
		Set(value As Byte)
			' The value is a Byte, so a caller assigning an Integer outside 0 to 255, such as 300,
			' gets an OverflowException when the argument is converted, before this line runs.
			_EParte_Rec = value
		End Set
	End Property

	Public Overridable Property JurosParc_Rec As Double
		Get
			Return _JurosParc_Rec
		End Get
		Set(value As Double)
			_JurosParc_Rec = value
		End Set
	End Property

	Public Overridable Property ComoParc_Rec As String
		Get
			Return _ComoParc_Rec
		End Get
		Set(value As String)
			_ComoParc_Rec = value
		End Set
	End Property

	Public Overridable Property IdxReaj_Rec As String
		Get
			Return _IdxReaj_Rec
		End Get
		Set(value As String)
			_IdxReaj_Rec = value
		End Set
	End Property

	Public Overridable Property AmortParc_Rec As Byte
		Get
			Return _AmortParc_Rec
		End Get
		Set(value As Byte)
			_AmortParc_Rec = value
		End Set
	End Property

	Public Overridable Property BegEndParc_Rec As Byte
		Get
			Return _BegEndParc_Rec
		End Get
		Set(value As Byte)
			_BegEndParc_Rec = value
		End Set
	End Property

	Public Overridable Property DtIdxParc_Rec As DateTime
		Get
			Return _DtIdxParc_Rec
		End Get
		Set(value As DateTime)
			_DtIdxParc_Rec = value
		End Set
	End Property

	Public Overridable Property DtJurParc_Rec As DateTime
		Get
			Return _DtJurParc_Rec
		End Get
		Set(value As DateTime)
			_DtJurParc_Rec = value
		End Set
	End Property

	Public Overridable Property Cap_Rec As String
		Get
			Return _Cap_Rec
		End Get
		Set(value As String)
			_Cap_Rec = value
		End Set
	End Property

	''' <summary>
	''' The property is Short over a Short? field. Assigning an Integer such as 40000, beyond the
	''' Short limit of 32767, overflows during argument conversion and leaves the field unchanged.
	''' </summary>
	Public Overridable Property TotParc_Rec As Short
		Get
			Return _TotParc_Rec
		End Get
		Set(value As Short)
			_TotParc_Rec = value
		End Set
	End Property

	Public Overridable Property DtParc_Rec As DateTime
		Get
			Return _DtParc_Rec
		End Get
		Set(value As DateTime)
			_DtParc_Rec = value
		End Set
	End Property

	Public Overridable Property ValorResiduo_Rec As Double
		Get
			Return _ValorResiduo_Rec
		End Get
		Set(value As Double)
			_ValorResiduo_Rec = value
		End Set
	End Property

	Public Overridable Property GrupoIdx_Rec As Short
		Get
			Return _GrupoIdx_Rec
		End Get
		Set(value As Short)
			_GrupoIdx_Rec = value
		End Set
	End Property

	Public Overridable Property GrupoParc_Rec As Short
		Get
			Return _GrupoParc_Rec
		End Get
		Set(value As Short)
			_GrupoParc_Rec = value
		End Set
	End Property

	Public Overridable Property DtCalReaj_Rec As DateTime
		Get
			Return _DtCalReaj_Rec
		End Get
		Set(value As DateTime)
			_DtCalReaj_Rec = value
		End Set
	End Property

	Public Overridable Property VlrDescAdiant_Rec As Double
		Get
			Return _VlrDescAdiant_Rec
		End Get
		Set(value As Double)
			_VlrDescAdiant_Rec = value
		End Set
	End Property

	Public Overridable Property VlCorrecaoAtrConf_Rec As Double
		Get
			Return _VlCorrecaoAtrConf_Rec
		End Get
		Set(value As Double)
			_VlCorrecaoAtrConf_Rec = value
		End Set
	End Property

	Public Overridable Property VlCorrecaoAtr_Rec As Double
		Get
			Return _VlCorrecaoAtr_Rec
		End Get
		Set(value As Double)
			_VlCorrecaoAtr_Rec = value
		End Set
	End Property

	Public Overridable Property CapCorrecaoAtr_Rec As String
		Get
			Return _CapCorrecaoAtr_Rec
		End Get
		Set(value As String)
			_CapCorrecaoAtr_Rec = value
		End Set
	End Property

	Public Overridable Property CapJuros_Rec As String
		Get
			Return _CapJuros_Rec
		End Get
		Set(value As String)
			_CapJuros_Rec = value
		End Set
	End Property

	Public Overridable Property CapCorrecao_Rec As String
		Get
			Return _CapCorrecao_Rec
		End Get
		Set(value As String)
			_CapCorrecao_Rec = value
		End Set
	End Property

	Public Overridable Property CapMulta_Rec As String
		Get
			Return _CapMulta_Rec
		End Get
		Set(value As String)
			_CapMulta_Rec = value
		End Set
	End Property

	Public Overridable Property CapJurosAtr_Rec As String
		Get
			Return _CapJurosAtr_Rec
		End Get
		Set(value As String)
			_CapJurosAtr_Rec = value
		End Set
	End Property

	Public Overridable Property CapAcrescimo_Rec As String
		Get
			Return _CapAcrescimo_Rec
		End Get
		Set(value As String)
			_CapAcrescimo_Rec = value
		End Set
	End Property

	Public Overridable Property CapDesconto_Rec As String
		Get
			Return _CapDesconto_Rec
		End Get
		Set(value As String)
			_CapDesconto_Rec = value
		End Set
	End Property

	Public Overridable Property Anexos_Rec As Byte
		Get
			Return _Anexos_Rec
		End Get
		Set(value As Byte)
			_Anexos_Rec = value
		End Set
	End Property

	Public Overridable Property CapDescontoAntec_Rec As String
		Get
			Return _CapDescontoAntec_Rec
		End Get
		Set(value As String)
			_CapDescontoAntec_Rec = value
		End Set
	End Property

	Public Overridable Property VlJurosParcEmb_Rec As Double
		Get
			Return _VlJurosParcEmb_Rec
		End Get
		Set(value As Double)
			_VlJurosParcEmb_Rec = value
		End Set
	End Property

	Public Overridable Property VlJurosParcEmbConf_Rec As Double
		Get
			Return _VlJurosParcEmbConf_Rec
		End Get
		Set(value As Double)
			_VlJurosParcEmbConf_Rec = value
		End Set
	End Property

	Public Overridable Property VlCorrecaoEmb_Rec As Double
		Get
			Return _VlCorrecaoEmb_Rec
		End Get
		Set(value As Double)
			_VlCorrecaoEmb_Rec = value
		End Set
	End Property

	Public Overridable Property VlCorrecaoEmbConf_Rec As Double
		Get
			Return _VlCorrecaoEmbConf_Rec
		End Get
		Set(value As Double)
			_VlCorrecaoEmbConf_Rec = value
		End Set
	End Property

	Public Overridable Property CapTaxaBol_Rec As String
		Get
			Return _CapTaxaBol_Rec
		End Get
		Set(value As String)
			_CapTaxaBol_Rec = value
		End Set
	End Property

	Public Overridable Property VlTaxaBol_Rec As Double
		Get
			Return _VlTaxaBol_Rec
		End Get
		Set(value As Double)
			_VlTaxaBol_Rec = value
		End Set
	End Property

	Public Overridable Property VlTaxaBolConf_Rec As Double
		Get
			Return _VlTaxaBolConf_Rec
		End Get
		Set(value As Double)
			_VlTaxaBolConf_Rec = value
		End Set
	End Property

	Public Overridable Property NumCtp_Rec As Integer
		Get
			Return _NumCtp_Rec
		End Get
		Set(value As Integer)
			_NumCtp_Rec = value
		End Set
	End Property

	Public Overridable Property OrigemCusta_Rec As Byte
		Get
			Return _OrigemCusta_Rec
		End Get
		Set(value As Byte)
			_OrigemCusta_Rec = value
		End Set
	End Property

	Public Overridable Property CobrarMulta_rec As Byte
		Get
			Return _CobrarMulta_rec
		End Get
		Set(value As Byte)
			_CobrarMulta_rec = value
		End Set
	End Property

	Public Overridable Property CobrarJurosAtr_rec As Byte
		Get
			Return _CobrarJurosAtr_rec
		End Get
		Set(value As Byte)
			_CobrarJurosAtr_rec = value
		End Set
	End Property

	Public Overridable Property CobrarTxAdm_rec As Byte
		Get
			Return _CobrarTxAdm_rec
		End Get
		Set(value As Byte)
			_CobrarTxAdm_rec = value
		End Set
	End Property

	Public Overridable Property CobrarImposto_rec As Byte
		Get
			Return _CobrarImposto_rec
		End Get
		Set(value As Byte)
			_CobrarImposto_rec = value
		End Set
	End Property

	Public Overridable Property CobrarCorrecao_rec As Byte
		Get
			Return _CobrarCorrecao_rec
		End Get
		Set(value As Byte)
			_CobrarCorrecao_rec = value
		End Set
	End Property

	Public Overridable Property CobrarCPMF_rec As Byte
		Get
			Return _CobrarCPMF_rec
		End Get
		Set(value As Byte)
			_CobrarCPMF_rec = value
		End Set
	End Property

	Public Overridable Property RepassarLocador_rec As Byte
		Get
			Return _RepassarLocador_rec
		End Get
		Set(value As Byte)
			_RepassarLocador_rec = value
		End Set
	End Property

	Public Overridable Property ValDescontoCusta_rec As Double
		Get
			Return _ValDescontoCusta_rec
		End Get
		Set(value As Double)
			_ValDescontoCusta_rec = value
		End Set
	End Property

	Public Overridable Property ValDescontoCustaConf_rec As Double
		Get
			Return _ValDescontoCustaConf_rec
		End Get
		Set(value As Double)
			_ValDescontoCustaConf_rec = value
		End Set
	End Property

	Public Overridable Property CapDescontoCusta_rec As String
		Get
			Return _CapDescontoCusta_rec
		End Get
		Set(value As String)
			_CapDescontoCusta_rec = value
		End Set
	End Property

	Public Overridable Property ValDescontoImposto_rec As Double
		Get
			Return _ValDescontoImposto_rec
		End Get
		Set(value As Double)
			_ValDescontoImposto_rec = value
		End Set
	End Property

	Public Overridable Property ValDescontoImpostoConf_rec As Double
		Get
			Return _ValDescontoImpostoConf_rec
		End Get
		Set(value As Double)
			_ValDescontoImpostoConf_rec = value
		End Set
	End Property

	Public Overridable Property TotParcGrupo_rec As Short
		Get
			Return _TotParcGrupo_rec
		End Get
		Set(value As Short)
			' TotParcGrupo_rec is a plain Short, so it reads as 0 after the empty constructor,
			' unlike TotParc_Rec, which throws until it is set.
			_TotParcGrupo_rec = value
		End Set
	End Property

	Public Overridable Property DataCad_Rec As DateTime
		Get
			Return _DataCad_Rec
		End Get
		Set(value As DateTime)
			_DataCad_Rec = value
		End Set
	End Property

	Public Overridable Property DtJurosComJuros_Rec As Byte
		Get
			Return _DtJurosComJuros_Rec
		End Get
		Set(value As Byte)
			_DtJurosComJuros_Rec = value
		End Set
	End Property

	Public Overridable Property Obs_rec As String
		Get
			Return _Obs_rec
		End Get
		Set(value As String)
			_Obs_rec = value
		End Set
	End Property

	Public Overridable Property DataIniPeriodoAluguel_rec As DateTime
		Get
			' Same unwrap rule as the other nullable dates: Nothing throws here, while the
			' neighbouring DataCad_Rec returns DateTime.MinValue when unset.
			Return _DataIniPeriodoAluguel_rec
		End Get
		Set(value As DateTime)
			_DataIniPeriodoAluguel_rec = value
		End Set
	End Property

	Public Overridable Property CapRepasse_Rec As String
		Get
			Return _CapRepasse_Rec
		End Get
		Set(value As String)
			_CapRepasse_Rec = value
		End Set
	End Property

	Public Overridable Property NumeroBanco_rec As Short
		Get
			Return _NumeroBanco_rec
		End Get
		Set(value As Short)
			_NumeroBanco_rec = value
		End Set
	End Property

	Public Overridable Property ContaBanco_rec As String
		Get
			Return _ContaBanco_rec
		End Get
		Set(value As String)
			_ContaBanco_rec = value
		End Set
	End Property

	Public Overridable Property NumPcb_rec As Integer
		Get
			Return _NumPcb_rec
		End Get
		Set(value As Integer)
			_NumPcb_rec = value
		End Set
	End Property

	Public Overridable Property DataSegJuros_rec As DateTime
		Get
			Return _DataSegJuros_rec
		End Get
		Set(value As DateTime)
			_DataSegJuros_rec = value
		End Set
	End Property

	Public Overridable Property PorcSegJuros_rec As Double
		Get
			Return _PorcSegJuros_rec
		End Get
		Set(value As Double)
			_PorcSegJuros_rec = value
		End Set
	End Property

	Public Overridable Property CarenciaAtraso_rec As Short
		Get
			Return _CarenciaAtraso_rec
		End Get
		Set(value As Short)
			_CarenciaAtraso_rec = value
		End Set
	End Property

	Public Overridable Property CarenciaAtrasoCorrecao_rec As Short
		Get
			Return _CarenciaAtrasoCorrecao_rec
		End Get
		Set(value As Short)
			_CarenciaAtrasoCorrecao_rec = value
		End Set
	End Property

	Public Overridable Property CobrarJurosProRata_rec As Short
		Get
			Return _CobrarJurosProRata_rec
		End Get
		Set(value As Short)
			_CobrarJurosProRata_rec = value
		End Set
	End Property

	Public Overridable Property TipoSeguro_rec As Byte
		Get
			Return _TipoSeguro_rec
		End Get
		Set(value As Byte)
			_TipoSeguro_rec = value
		End Set
	End Property

	Public Overridable Property ValorPrincipalPrice_rec As Double
		Get
			Return _ValorPrincipalPrice_rec
		End Get
		Set(value As Double)
			_ValorPrincipalPrice_rec = value
		End Set
	End Property

	Public Overridable Property ValorJurosPrice_rec As Double
		Get
			Return _ValorJurosPrice_rec
		End Get
		Set(value As Double)
			_ValorJurosPrice_rec = value
		End Set
	End Property

	''' <summary>
	''' This Boolean is part of the AutoDual interface, so COM clients see it through standard
	''' interop Boolean marshaling, not as a 0 or 1 byte like the Cobrar... Byte properties.
	''' </summary>
	Public Overridable Property CobrarJurosProRataPrimeiroMes_rec As Boolean
		Get
			Return _CobrarJurosProRataPrimeiroMes_rec
		End Get
		Set(value As Boolean)
			_CobrarJurosProRataPrimeiroMes_rec = value
		End Set
	End Property

	Public Overridable Property CapDescontoCondicional_rec As String
		Get
			Return _CapDescontoCondicional_rec
		End Get
		Set(value As String)
			_CapDescontoCondicional_rec = value
		End Set
	End Property

	Public Overridable Property ValDescontoCondicional_rec As Double
		Get
			Return _ValDescontoCondicional_rec
		End Get
		Set(value As Double)
			_ValDescontoCondicional_rec = value
		End Set
	End Property

	Public Overridable Property ValDescontoCondicionalConf_rec As Double
		Get
			Return _ValDescontoCondicionalConf_rec
		End Get
		Set(value As Double)
			_ValDescontoCondicionalConf_rec = value
		End Set
	End Property

	Public Overridable Property NumMdrPreferencial_rec As Integer
		Get
			' The last getter with the unwrap rule: if this object was built with the empty
			' constructor and NumMdrPreferencial_rec was never assigned, this read throws.
			Return _NumMdrPreferencial_rec
		End Get
		Set(value As Integer)
			_NumMdrPreferencial_rec = value
		End Set
	End Property

	''' <summary>
	''' Returns the column-name helper for this object, creating it on the first call. Each
	''' RecebidasInfo has its own cached helper, and every later call on the same object returns
	''' that same reference.
	''' </summary>
	Public Function ColumnNames() As _Recebidas.RecebidasColumnNames
		' The cma field has no initializer, so it is Nothing until the first call. The check
		' delays construction until a caller actually asks for column names.
		If cma Is Nothing Then
			cma = New _Recebidas.RecebidasColumnNames()
		End If
		' The result is the cached reference, not a new object, so any state held in the helper is
		' shared by every caller using this RecebidasInfo.
		Return cma
	End Function
	''' <summary>
	''' SpecialName sets the metadata flag that marks this member's name as special to tools that
	''' read metadata. The field stays Private, so it is not part of the COM class interface built
	''' from public members.
	''' </summary>
	<System.Runtime.CompilerServices.SpecialName>
	Private cma As _Recebidas.RecebidasColumnNames

End Class
