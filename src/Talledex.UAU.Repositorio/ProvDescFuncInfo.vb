' Holds the values of one record as protected backing fields, each exposed through an overridable
' property whose getter returns the field and whose setter stores the value without validation or
' conversion. Objects come from either the empty constructor, which leaves every field at its type
' default, or the full constructor, which routes each argument through the matching property
' setter. Fields declared as Nullable are exposed as plain value types, so their getters read
' .Value and need a prior assignment. ColumnNames hands out one lazily created
' _ProvDescFunc.ProvDescFuncColumnNames per instance, kept apart from the record values.
Imports System

Imports Talledex.UAU.DAL


''' <summary>
''' AutoDual makes the runtime generate a dual class interface, so COM clients can call the public
''' properties and ColumnNames through either late or early binding; reordering or removing public
''' members changes that generated interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ProvDescFuncInfo
	Inherits Info

#Region "Propriedades"

	#Region "ProvDescFuncManager"

	''' <summary>
	''' Backing fields are Protected, so subclasses can read or write them directly and bypass the
	''' overridable property setters; the plain value-type fields here start at zero and the String
	''' fields start as Nothing when the empty constructor is used.
	''' </summary>
	Protected _CodProvDesc_PDFunc As Int16
	Protected _NumCapRH_PDFunc As Int32
	Protected _Descricao_PDFunc As String
	Protected _Tipo_PDFunc As String
	Protected _TipoCalculo_PDFunc As Byte
	Protected _QtdeValor_PDFunc As String
	Protected _Porcentual_PDFunc As Double
	Protected _BaseCalculo_PDFunc As Byte
	Protected _HoraExtraDSR_PDFunc As String
	Protected _PorcDSR_PDFunc As Double
	Protected _RAIS_PDFunc As Byte
	Protected _CategDirf_PDFunc As Byte
	Protected _Rescisao_PDFunc As Byte
	Protected _Irrf_PDFunc As String
	Protected _Inss_PDFunc As String
	Protected _Fgts_PDFunc As String
	Protected _DecTerceiro_PDFunc As Byte
	Protected _Ferias_PDFunc As Byte
	Protected _PensaoAl_PDFunc As Byte
	Protected _ContSindical_PDFunc As Byte
	Protected _BaseAdtoQuinz_PDFunc As Byte
	Protected _AtInat_PDFunc As Byte
	Protected _VerbaIrrf_PDFunc As Byte
	Protected _VerbaDec_PDFunc As Byte
	Protected _VerbaInss_PDFunc As Byte
	Protected _Fixo_PDFunc As Byte
	''' <summary>
	''' ValorLimite and ValorExterno are Double, so amounts stored here are binary floating point: a
	''' value such as 0.1 is held only approximately, and sums of several such values can differ
	''' from decimal arithmetic in the last digits.
	''' </summary>
	Protected _ValorLimite_PDFunc As Double
	Protected _ValorExterno_PDFunc As Double
	Protected _Instituto_PDFunc As Byte
	Protected _UsrCad_PDFunc As String
	''' <summary>
	''' DataCad is a non-nullable DateTime, so an object built with the empty constructor reports
	''' DateTime.MinValue here rather than an absent date.
	''' </summary>
	Protected _DataCad_PDFunc As DateTime
	''' <summary>
	''' From here on, several fields are Nullable(Of T) while their properties expose plain T; a
	''' field left empty by the empty constructor makes its getter throw InvalidOperationException,
	''' unlike the plain fields, which simply return zero, False or Nothing.
	''' </summary>
	Protected _CodEntidade_PDFunc As Nullable(Of Int32)
	Protected _Cap_PDFunc As String
	Protected _UsrAlt_PDFunc As String
	Protected _DataAlt_PDFunc As Nullable(Of DateTime)
	''' <summary>
	''' Retencao is a plain Boolean, so an unset value reads as False and cannot be told apart from
	''' an explicit False, whereas DiasTrab below is nullable and can be.
	''' </summary>
	Protected _Retencao_PDFunc As Boolean
	Protected _CodTv_PDFunc As String
	Protected _CodPesFav_PDFunc As Nullable(Of Int32)
	Protected _ChequeNominal_PDFunc As String
	''' <summary>
	''' DiasTrab is Nullable(Of Boolean) but its property is Boolean, so once the setter has run the
	''' field always holds True or False and can no longer return to the empty state through the
	''' property.
	''' </summary>
	Protected _DiasTrab_PDFunc As Nullable(Of Boolean)
	Protected _CodEventoRes_PDFunc As String
	Protected _Anexos_PDFunc As Nullable(Of Byte)
	Protected _Salario_PDFunc As Byte
	Protected _NumProcINSS_PDFunc As Nullable(Of Int32)
	Protected _NumProcIRRF_PDFunc As Nullable(Of Int32)
	Protected _NumProcFGTS_PDFunc As Nullable(Of Int32)
	Protected _VerbaIrrfPlr_PDFunc As Byte
	Protected _DiasHoras_PDFunc As String
	Protected _CodIncINSS_PDFunc As String
	Protected _CodIncIRRF_PDFunc As String
	Protected _CodIncFGTS_PDFunc As String
	''' <summary>
	''' ExtensaoDecisao, the validity dates and the DiasTrabDesc fields are all nullable; each of
	''' them must be assigned, either by the full constructor or by its setter, before its getter is
	''' read.
	''' </summary>
	Protected _ExtensaoDecisao_PDFunc As Nullable(Of Byte)
	Protected _InicioValidade_PDFunc As Nullable(Of DateTime)
	Protected _TerminoValidade_PDFunc As Nullable(Of DateTime)
	Protected _DiasTrabDescFolha_PDFunc As Nullable(Of Byte)
	Protected _DiasTrabDescAdiant_PDFunc As Nullable(Of Byte)
	Protected _DiasTrabDescRescisao_PDFunc As Nullable(Of Byte)
	Protected _CapEstorno_PDFunc As String
	Protected _Observacao_PDFunc As String
	''' <summary>
	''' CodEmp is a plain Int16, so its range is -32768 to 32767 and an unset value reads as 0, the
	''' same as CodProvDesc.
	''' </summary>
	Protected _CodEmp_PDFunc As Int16
	Protected _CodEventoPonto_PDFunc As String
	Protected _Natureza_PDFunc As String
	Protected _Alocacao_PDFunc As Nullable(Of Byte)
	Protected _AlocacaoDiasTrabDesc_PDFunc As Nullable(Of Byte)
	''' <summary>
	''' IncImp is the last nullable field; its getter reads .Value like the others, so the same
	''' assign-before-read rule holds.
	''' </summary>
	Protected _IncImp_PDFunc As Nullable(Of Int32)

#End Region

#End Region

#Region "Construtores"

	''' <summary>
	''' Leaves every field at its default: numbers 0, Boolean False, DateTime MinValue, strings
	''' Nothing and every Nullable field empty, so the nullable-backed getters throw until their
	''' setters are called.
	''' </summary>
	Public Sub New()

	End Sub

	''' <summary>
	''' Takes every value as a non-nullable argument, so after this constructor each Nullable field
	''' has a value and every getter returns without throwing; a caller cannot pass "no value" for
	''' those fields through this overload.
	''' </summary>
	Public Sub New(ByVal CodProvDesc_PDFunc As Int16, ByVal NumCapRH_PDFunc As Int32, ByVal Descricao_PDFunc As String, ByVal Tipo_PDFunc As String, ByVal TipoCalculo_PDFunc As Byte, ByVal QtdeValor_PDFunc As String, ByVal Porcentual_PDFunc As Double, ByVal BaseCalculo_PDFunc As Byte, ByVal HoraExtraDSR_PDFunc As String, ByVal PorcDSR_PDFunc As Double, ByVal RAIS_PDFunc As Byte, ByVal CategDirf_PDFunc As Byte, ByVal Rescisao_PDFunc As Byte, ByVal Irrf_PDFunc As String, ByVal Inss_PDFunc As String, ByVal Fgts_PDFunc As String, ByVal DecTerceiro_PDFunc As Byte, ByVal Ferias_PDFunc As Byte, ByVal PensaoAl_PDFunc As Byte, ByVal ContSindical_PDFunc As Byte, ByVal BaseAdtoQuinz_PDFunc As Byte, ByVal AtInat_PDFunc As Byte, ByVal VerbaIrrf_PDFunc As Byte, ByVal VerbaDec_PDFunc As Byte, ByVal VerbaInss_PDFunc As Byte, ByVal Fixo_PDFunc As Byte, ByVal ValorLimite_PDFunc As Double, ByVal ValorExterno_PDFunc As Double, ByVal Instituto_PDFunc As Byte, ByVal UsrCad_PDFunc As String, ByVal DataCad_PDFunc As DateTime, ByVal CodEntidade_PDFunc As Int32, ByVal Cap_PDFunc As String, ByVal UsrAlt_PDFunc As String, ByVal DataAlt_PDFunc As DateTime, ByVal Retencao_PDFunc As Boolean, ByVal CodTv_PDFunc As String, ByVal CodPesFav_PDFunc As Int32, ByVal ChequeNominal_PDFunc As String, ByVal DiasTrab_PDFunc As Boolean, ByVal CodEventoRes_PDFunc As String, ByVal Anexos_PDFunc As Byte, ByVal Salario_PDFunc As Byte, ByVal NumProcINSS_PDFunc As Int32, ByVal NumProcIRRF_PDFunc As Int32, ByVal NumProcFGTS_PDFunc As Int32, ByVal VerbaIrrfPlr_PDFunc As Byte, ByVal DiasHoras_PDFunc As String, ByVal CodIncINSS_PDFunc As String, ByVal CodIncIRRF_PDFunc As String, ByVal CodIncFGTS_PDFunc As String, ByVal ExtensaoDecisao_PDFunc As Byte, ByVal InicioValidade_PDFunc As DateTime, ByVal TerminoValidade_PDFunc As DateTime, ByVal DiasTrabDescFolha_PDFunc As Byte, ByVal DiasTrabDescAdiant_PDFunc As Byte, ByVal DiasTrabDescRescisao_PDFunc As Byte, ByVal CapEstorno_PDFunc As String, ByVal Observacao_PDFunc As String, ByVal CodEmp_PDFunc As Int16, ByVal CodEventoPonto_PDFunc As String, ByVal Natureza_PDFunc As String, ByVal Alocacao_PDFunc As Byte, ByVal AlocacaoDiasTrabDesc_PDFunc As Byte, ByVal IncImp_PDFunc As Int32)
		' Runs the Info base constructor first, so any base initialisation finishes before the
		' property setters below run.
		MyBase.New()

		' Assignments go through the Overridable properties rather than the fields, so a subclass
		' that overrides a setter has that override invoked here, before the subclass's own
		' constructor body has run and before its own fields are initialised.
		Me.CodProvDesc_PDFunc = CodProvDesc_PDFunc
		Me.NumCapRH_PDFunc = NumCapRH_PDFunc
		Me.Descricao_PDFunc = Descricao_PDFunc
		Me.Tipo_PDFunc = Tipo_PDFunc
		Me.TipoCalculo_PDFunc = TipoCalculo_PDFunc
		Me.QtdeValor_PDFunc = QtdeValor_PDFunc
		Me.Porcentual_PDFunc = Porcentual_PDFunc
		Me.BaseCalculo_PDFunc = BaseCalculo_PDFunc
		Me.HoraExtraDSR_PDFunc = HoraExtraDSR_PDFunc
		Me.PorcDSR_PDFunc = PorcDSR_PDFunc
		Me.RAIS_PDFunc = RAIS_PDFunc
		Me.CategDirf_PDFunc = CategDirf_PDFunc
		Me.Rescisao_PDFunc = Rescisao_PDFunc
		Me.Irrf_PDFunc = Irrf_PDFunc
		Me.Inss_PDFunc = Inss_PDFunc
		Me.Fgts_PDFunc = Fgts_PDFunc
		Me.DecTerceiro_PDFunc = DecTerceiro_PDFunc
		Me.Ferias_PDFunc = Ferias_PDFunc
		Me.PensaoAl_PDFunc = PensaoAl_PDFunc
		Me.ContSindical_PDFunc = ContSindical_PDFunc
		Me.BaseAdtoQuinz_PDFunc = BaseAdtoQuinz_PDFunc
		Me.AtInat_PDFunc = AtInat_PDFunc
		Me.VerbaIrrf_PDFunc = VerbaIrrf_PDFunc
		Me.VerbaDec_PDFunc = VerbaDec_PDFunc
		Me.VerbaInss_PDFunc = VerbaInss_PDFunc
		Me.Fixo_PDFunc = Fixo_PDFunc
		Me.ValorLimite_PDFunc = ValorLimite_PDFunc
		Me.ValorExterno_PDFunc = ValorExterno_PDFunc
		Me.Instituto_PDFunc = Instituto_PDFunc
		Me.UsrCad_PDFunc = UsrCad_PDFunc
		Me.DataCad_PDFunc = DataCad_PDFunc
		' Wraps the Int32 argument into the Nullable field, so CodEntidade always has a value
		' after this constructor, even when the argument is 0.
		Me.CodEntidade_PDFunc = CodEntidade_PDFunc
		Me.Cap_PDFunc = Cap_PDFunc
		Me.UsrAlt_PDFunc = UsrAlt_PDFunc
		' Like every DateTime argument here, a caller with no alteration date must still pass some
		' DateTime, which is then stored as a real value and not as an empty one.
		Me.DataAlt_PDFunc = DataAlt_PDFunc
		Me.Retencao_PDFunc = Retencao_PDFunc
		Me.CodTv_PDFunc = CodTv_PDFunc
		Me.CodPesFav_PDFunc = CodPesFav_PDFunc
		Me.ChequeNominal_PDFunc = ChequeNominal_PDFunc
		' Stores the Boolean argument into the nullable field through the property, so after
		' construction DiasTrab is either True or False and never empty.
		Me.DiasTrab_PDFunc = DiasTrab_PDFunc
		Me.CodEventoRes_PDFunc = CodEventoRes_PDFunc
		Me.Anexos_PDFunc = Anexos_PDFunc
		Me.Salario_PDFunc = Salario_PDFunc
		Me.NumProcINSS_PDFunc = NumProcINSS_PDFunc
		Me.NumProcIRRF_PDFunc = NumProcIRRF_PDFunc
		Me.NumProcFGTS_PDFunc = NumProcFGTS_PDFunc
		Me.VerbaIrrfPlr_PDFunc = VerbaIrrfPlr_PDFunc
		Me.DiasHoras_PDFunc = DiasHoras_PDFunc
		Me.CodIncINSS_PDFunc = CodIncINSS_PDFunc
		Me.CodIncIRRF_PDFunc = CodIncIRRF_PDFunc
		Me.CodIncFGTS_PDFunc = CodIncFGTS_PDFunc
		Me.ExtensaoDecisao_PDFunc = ExtensaoDecisao_PDFunc
		' The start and end validity dates are stored independently; nothing here checks that
		' InicioValidade comes before TerminoValidade.
		Me.InicioValidade_PDFunc = InicioValidade_PDFunc
		Me.TerminoValidade_PDFunc = TerminoValidade_PDFunc
		Me.DiasTrabDescFolha_PDFunc = DiasTrabDescFolha_PDFunc
		Me.DiasTrabDescAdiant_PDFunc = DiasTrabDescAdiant_PDFunc
		Me.DiasTrabDescRescisao_PDFunc = DiasTrabDescRescisao_PDFunc
		Me.CapEstorno_PDFunc = CapEstorno_PDFunc
		Me.Observacao_PDFunc = Observacao_PDFunc
		Me.CodEmp_PDFunc = CodEmp_PDFunc
		Me.CodEventoPonto_PDFunc = CodEventoPonto_PDFunc
		Me.Natureza_PDFunc = Natureza_PDFunc
		Me.Alocacao_PDFunc = Alocacao_PDFunc
		Me.AlocacaoDiasTrabDesc_PDFunc = AlocacaoDiasTrabDesc_PDFunc
		' IncImp is the final assignment; after it every one of the Nullable fields set by this
		' overload holds a value.
		Me.IncImp_PDFunc = IncImp_PDFunc
	End Sub

#End Region

#Region "Property Accessor"

#Region "ProvDescFuncManager"

	''' <summary>
	''' Cache for the column-name helper; it is not set by either constructor and stays Nothing
	''' until ColumnNames is first called.
	''' </summary>
	Private ckw As _ProvDescFunc.ProvDescFuncColumnNames

	''' <summary>
	''' Returns the per-instance column-name helper, building it on first use. A first call creates
	''' it and stores it in ckw, and later calls return that same object, so callers share one
	''' instance per record object.
	''' </summary>
	Public Function ColumnNames() As _ProvDescFunc.ProvDescFuncColumnNames

		' The Is Nothing test is what makes creation lazy: an object whose ColumnNames is never
		' called never allocates the helper.
		If ckw Is Nothing Then
			ckw = New _ProvDescFunc.ProvDescFuncColumnNames
		End If

		Return ckw
	End Function

	''' <summary>Código da provisão ou desconto. </summary>
	Public Overridable Property CodProvDesc_PDFunc() As Int16
		Get
			' Getters on non-nullable fields simply return the stored value, so an unset Int16
			' reads back as 0 with no error.
			Return _CodProvDesc_PDFunc
		End Get
		Set(ByVal Value As Int16)
			_CodProvDesc_PDFunc = Value
		End Set
	End Property

	''' <summary>Número do cap da provisão ou desconto. </summary>
	Public Overridable Property NumCapRH_PDFunc() As Int32
		Get
			Return _NumCapRH_PDFunc
		End Get
		Set(ByVal Value As Int32)
			_NumCapRH_PDFunc = Value
		End Set
	End Property

	''' <summary>Descrição da provisão ou desconto. </summary>
	Public Overridable Property Descricao_PDFunc() As String
		Get
			Return _Descricao_PDFunc
		End Get
		Set(ByVal Value As String)
			_Descricao_PDFunc = Value
		End Set
	End Property

	''' <summary>Tipo de desconto </summary>
	Public Overridable Property Tipo_PDFunc() As String
		Get
			Return _Tipo_PDFunc
		End Get
		Set(ByVal Value As String)
			_Tipo_PDFunc = Value
		End Set
	End Property

	''' <summary>Tipo de cálculo: 1 - Valor do cadastro,  2 - Porcentagem e 0 - manual</summary>
	Public Overridable Property TipoCalculo_PDFunc() As Byte
		Get
			' The stored byte is returned as is; no check limits it to the codes listed in the
			' summary, so any value 0 to 255 can be stored and read back.
			Return _TipoCalculo_PDFunc
		End Get
		Set(ByVal Value As Byte)
			_TipoCalculo_PDFunc = Value
		End Set
	End Property

	''' <summary>Se o tipo de cálculo 1, informar a quantidade ou valor. </summary>
	Public Overridable Property QtdeValor_PDFunc() As String
		Get
			Return _QtdeValor_PDFunc
		End Get
		Set(ByVal Value As String)
			_QtdeValor_PDFunc = Value
		End Set
	End Property

	''' <summary>Se o tipo de cálculo 2, informar a porcentagem. </summary>
	Public Overridable Property Porcentual_PDFunc() As Double
		Get
			' The percentage is stored as the caller supplied it; nothing here relates it to
			' TipoCalculo, so it is kept even when the calculation type is not the percentage one.
			Return _Porcentual_PDFunc
		End Get
		Set(ByVal Value As Double)
			_Porcentual_PDFunc = Value
		End Set
	End Property

	''' <summary>Base de cálculo da provisão. 0 - Padrão, 1 - banco de horas, 2 base, 3 base mais banco de horas </summary>
	Public Overridable Property BaseCalculo_PDFunc() As Byte
		Get
			Return _BaseCalculo_PDFunc
		End Get
		Set(ByVal Value As Byte)
			_BaseCalculo_PDFunc = Value
		End Set
	End Property

	''' <summary>Tipo da hora extra: 1 - Horas extras + Horas noturna, 2 -Horas extras, 3 - DSRs das horas extras + DSRS das horas noturnas </summary>
	Public Overridable Property HoraExtraDSR_PDFunc() As String
		Get
			Return _HoraExtraDSR_PDFunc
		End Get
		Set(ByVal Value As String)
			_HoraExtraDSR_PDFunc = Value
		End Set
	End Property

	''' <summary>Porcentagem dos DSRs </summary>
	Public Overridable Property PorcDSR_PDFunc() As Double
		Get
			Return _PorcDSR_PDFunc
		End Get
		Set(ByVal Value As Double)
			_PorcDSR_PDFunc = Value
		End Set
	End Property

	''' <summary>Somar na RAIS. </summary>
	Public Overridable Property RAIS_PDFunc() As Byte
		Get
			Return _RAIS_PDFunc
		End Get
		Set(ByVal Value As Byte)
			_RAIS_PDFunc = Value
		End Set
	End Property

	''' <summary>Categoria DIRF: 0 - não aparece, 1 - Aparece na categoria existente e 2 - Cria nova categoria. </summary>
	Public Overridable Property CategDirf_PDFunc() As Byte
		Get
			Return _CategDirf_PDFunc
		End Get
		Set(ByVal Value As Byte)
			_CategDirf_PDFunc = Value
		End Set
	End Property

	''' <summary>Aparece na rescisão: 0 - Não aparece e 1 - Aparece. </summary>
	Public Overridable Property Rescisao_PDFunc() As Byte
		Get
			Return _Rescisao_PDFunc
		End Get
		Set(ByVal Value As Byte)
			_Rescisao_PDFunc = Value
		End Set
	End Property

	''' <summary>Informar a categoria IRRF. </summary>
	Public Overridable Property Irrf_PDFunc() As String
		Get
			Return _Irrf_PDFunc
		End Get
		Set(ByVal Value As String)
			_Irrf_PDFunc = Value
		End Set
	End Property

	''' <summary>Se é INSS Tipo EL, informar a categoria. </summary>
	Public Overridable Property Inss_PDFunc() As String
		Get
			Return _Inss_PDFunc
		End Get
		Set(ByVal Value As String)
			_Inss_PDFunc = Value
		End Set
	End Property

	''' <summary>
	''' Same plain get/set pattern as Irrf and Inss: the string is stored and returned unchanged,
	''' including Nothing or an empty string.
	''' </summary>
	Public Overridable Property Fgts_PDFunc() As String
		Get
			Return _Fgts_PDFunc
		End Get
		Set(ByVal Value As String)
			_Fgts_PDFunc = Value
		End Set
	End Property

	''' <summary>Informar se somar no 13o salario. </summary>
	Public Overridable Property DecTerceiro_PDFunc() As Byte
		Get
			Return _DecTerceiro_PDFunc
		End Get
		Set(ByVal Value As Byte)
			_DecTerceiro_PDFunc = Value
		End Set
	End Property

	''' <summary>Informar se somar nas férias. </summary>
	Public Overridable Property Ferias_PDFunc() As Byte
		Get
			Return _Ferias_PDFunc
		End Get
		Set(ByVal Value As Byte)
			_Ferias_PDFunc = Value
		End Set
	End Property

	''' <summary>Informar se o evento PensaoAli ou Empréstimo. </summary>
	Public Overridable Property PensaoAl_PDFunc() As Byte
		Get
			Return _PensaoAl_PDFunc
		End Get
		Set(ByVal Value As Byte)
			_PensaoAl_PDFunc = Value
		End Set
	End Property

	''' <summary>Informar se é Cont. Sindical. 0 - Não é, 1 - Mensalidade, 2 - Taxa e 3 - Patronal </summary>
	Public Overridable Property ContSindical_PDFunc() As Byte
		Get
			Return _ContSindical_PDFunc
		End Get
		Set(ByVal Value As Byte)
			_ContSindical_PDFunc = Value
		End Set
	End Property

	''' <summary>Informar se somar a base de cálculo do adiantamento. </summary>
	Public Overridable Property BaseAdtoQuinz_PDFunc() As Byte
		Get
			Return _BaseAdtoQuinz_PDFunc
		End Get
		Set(ByVal Value As Byte)
			_BaseAdtoQuinz_PDFunc = Value
		End Set
	End Property

	''' <summary>Informar se aparece no atestado inatividade. </summary>
	Public Overridable Property AtInat_PDFunc() As Byte
		Get
			Return _AtInat_PDFunc
		End Get
		Set(ByVal Value As Byte)
			_AtInat_PDFunc = Value
		End Set
	End Property

	''' <summary>Verba IRRF.	0 - Empregado,  1 - Empresa, 2 - Não faz calculo  3 - Empregado - Decisão Judicial </summary>
	Public Overridable Property VerbaIrrf_PDFunc() As Byte
		Get
			Return _VerbaIrrf_PDFunc
		End Get
		Set(ByVal Value As Byte)
			_VerbaIrrf_PDFunc = Value
		End Set
	End Property

	''' <summary>Verba Decimo Terceiro.	0 - Empregado,  1 - Empresa e 2 - Não faz calculo </summary>
	Public Overridable Property VerbaDec_PDFunc() As Byte
		Get
			Return _VerbaDec_PDFunc
		End Get
		Set(ByVal Value As Byte)
			_VerbaDec_PDFunc = Value
		End Set
	End Property

	''' <summary>Verba INSS.		0 - Empregado,  1 - Empresa e 2 - Não faz calculo </summary>
	Public Overridable Property VerbaInss_PDFunc() As Byte
		Get
			Return _VerbaInss_PDFunc
		End Get
		Set(ByVal Value As Byte)
			_VerbaInss_PDFunc = Value
		End Set
	End Property

	''' <summary>Determinar se o o evento deve ser fixo ou não. </summary>
	Public Overridable Property Fixo_PDFunc() As Byte
		Get
			Return _Fixo_PDFunc
		End Get
		Set(ByVal Value As Byte)
			_Fixo_PDFunc = Value
		End Set
	End Property

	''' <summary>Número que servira para informar quantos meses aparecera este evento. </summary>
	Public Overridable Property ValorLimite_PDFunc() As Double
		Get
			Return _ValorLimite_PDFunc
		End Get
		Set(ByVal Value As Double)
			_ValorLimite_PDFunc = Value
		End Set
	End Property

	''' <summary>Casos não seja fixo, usar a este campo para informar o valor. </summary>
	Public Overridable Property ValorExterno_PDFunc() As Double
		Get
			Return _ValorExterno_PDFunc
		End Get
		Set(ByVal Value As Double)
			_ValorExterno_PDFunc = Value
		End Set
	End Property

	''' <summary>Informar se é mensalidade, Assist. Odon, Assist. Farm.,  se for 1 pode ser mensalidade, se 2 Ass. Odon., se 3 Ass. Farm., se 4 Ambas e 5 Provisões </summary>
	Public Overridable Property Instituto_PDFunc() As Byte
		Get
			Return _Instituto_PDFunc
		End Get
		Set(ByVal Value As Byte)
			_Instituto_PDFunc = Value
		End Set
	End Property

	''' <summary>Usuário que cadastrou. </summary>
	Public Overridable Property UsrCad_PDFunc() As String
		Get
			Return _UsrCad_PDFunc
		End Get
		Set(ByVal Value As String)
			_UsrCad_PDFunc = Value
		End Set
	End Property

	''' <summary>Data do cadastro da provisão ou desconto. </summary>
	Public Overridable Property DataCad_PDFunc() As DateTime
		Get
			Return _DataCad_PDFunc
		End Get
		Set(ByVal Value As DateTime)
			_DataCad_PDFunc = Value
		End Set
	End Property

	''' <summary>Código da entidade para o qual será direcionada a provisão. </summary>
	Public Overridable Property CodEntidade_PDFunc() As Int32
		Get
			' Reads .Value of the nullable field, so on an object built with the empty constructor
			' this throws InvalidOperationException until the setter or the full constructor has
			' assigned it.
			Return _CodEntidade_PDFunc.Value
		End Get
		Set(ByVal Value As Int32)
			' The Int32 value is wrapped into the nullable field, so after any call to this setter
			' HasValue is True; passing Nothing from VB arrives as 0 and is stored as 0, not as
			' empty.
			_CodEntidade_PDFunc = Value
		End Set
	End Property

	''' <summary>Número do Cap </summary>
	Public Overridable Property Cap_PDFunc() As String
		Get
			Return _Cap_PDFunc
		End Get
		Set(ByVal Value As String)
			_Cap_PDFunc = Value
		End Set
	End Property

	Public Overridable Property UsrAlt_PDFunc() As String
		Get
			Return _UsrAlt_PDFunc
		End Get
		Set(ByVal Value As String)
			_UsrAlt_PDFunc = Value
		End Set
	End Property

	Public Overridable Property DataAlt_PDFunc() As DateTime
		Get
			' Same rule as CodEntidade: the alteration date must have been assigned before this
			' getter is read, otherwise .Value throws.
			Return _DataAlt_PDFunc.Value
		End Get
		Set(ByVal Value As DateTime)
			_DataAlt_PDFunc = Value
		End Set
	End Property

	Public Overridable Property Retencao_PDFunc() As Boolean
		Get
			Return _Retencao_PDFunc
		End Get
		Set(ByVal Value As Boolean)
			_Retencao_PDFunc = Value
		End Set
	End Property

	Public Overridable Property CodTv_PDFunc() As String
		Get
			Return _CodTv_PDFunc
		End Get
		Set(ByVal Value As String)
			_CodTv_PDFunc = Value
		End Set
	End Property

	Public Overridable Property CodPesFav_PDFunc() As Int32
		Get
			' CodPesFav is nullable underneath, so it throws when unset instead of returning 0,
			' unlike NumCapRH, which is a plain Int32.
			Return _CodPesFav_PDFunc.Value
		End Get
		Set(ByVal Value As Int32)
			_CodPesFav_PDFunc = Value
		End Set
	End Property

	Public Overridable Property ChequeNominal_PDFunc() As String
		Get
			Return _ChequeNominal_PDFunc
		End Get
		Set(ByVal Value As String)
			_ChequeNominal_PDFunc = Value
		End Set
	End Property

	''' <summary>Dias trabalhador </summary>
	Public Overridable Property DiasTrab_PDFunc() As Boolean
		Get
			' Throws InvalidOperationException if DiasTrab was never assigned; after any
			' assignment it returns the stored True or False.
			Return _DiasTrab_PDFunc.Value
		End Get
		Set(ByVal Value As Boolean)
			_DiasTrab_PDFunc = Value
		End Set
	End Property

	Public Overridable Property CodEventoRes_PDFunc() As String
		Get
			Return _CodEventoRes_PDFunc
		End Get
		Set(ByVal Value As String)
			_CodEventoRes_PDFunc = Value
		End Set
	End Property

	''' <summary>Anexos a folha de pagamento </summary>
	Public Overridable Property Anexos_PDFunc() As Byte
		Get
			' Anexos is nullable while the neighbouring Salario is a plain Byte, so Anexos throws
			' when unset while Salario returns 0.
			Return _Anexos_PDFunc.Value
		End Get
		Set(ByVal Value As Byte)
			_Anexos_PDFunc = Value
		End Set
	End Property

	''' <summary>Somar no Salário </summary>
	Public Overridable Property Salario_PDFunc() As Byte
		Get
			Return _Salario_PDFunc
		End Get
		Set(ByVal Value As Byte)
			_Salario_PDFunc = Value
		End Set
	End Property

	''' <summary>Número do processo INSS </summary>
	Public Overridable Property NumProcINSS_PDFunc() As Int32
		Get
			' The three process numbers (INSS, IRRF, FGTS) are each nullable and each read through
			' .Value, so each must be assigned on its own before it is read.
			Return _NumProcINSS_PDFunc.Value
		End Get
		Set(ByVal Value As Int32)
			_NumProcINSS_PDFunc = Value
		End Set
	End Property

	''' <summary>Número do processo IRRF </summary>
	Public Overridable Property NumProcIRRF_PDFunc() As Int32
		Get
			Return _NumProcIRRF_PDFunc.Value
		End Get
		Set(ByVal Value As Int32)
			_NumProcIRRF_PDFunc = Value
		End Set
	End Property

	''' <summary>Número do processo FGTS </summary>
	Public Overridable Property NumProcFGTS_PDFunc() As Int32
		Get
			Return _NumProcFGTS_PDFunc.Value
		End Get
		Set(ByVal Value As Int32)
			_NumProcFGTS_PDFunc = Value
		End Set
	End Property

	Public Overridable Property VerbaIrrfPlr_PDFunc() As Byte
		Get
			' VerbaIrrfPlr is a plain Byte, so unlike the nullable fields it reads as 0 when never
			' set.
			Return _VerbaIrrfPlr_PDFunc
		End Get
		Set(ByVal Value As Byte)
			_VerbaIrrfPlr_PDFunc = Value
		End Set
	End Property

	''' <summary>Dias ou Horas </summary>
	Public Overridable Property DiasHoras_PDFunc() As String
		Get
			Return _DiasHoras_PDFunc
		End Get
		Set(ByVal Value As String)
			_DiasHoras_PDFunc = Value
		End Set
	End Property

	''' <summary>Incidência INSS </summary>
	Public Overridable Property CodIncINSS_PDFunc() As String
		Get
			Return _CodIncINSS_PDFunc
		End Get
		Set(ByVal Value As String)
			_CodIncINSS_PDFunc = Value
		End Set
	End Property

	''' <summary>Incidência IRRF </summary>
	Public Overridable Property CodIncIRRF_PDFunc() As String
		Get
			Return _CodIncIRRF_PDFunc
		End Get
		Set(ByVal Value As String)
			_CodIncIRRF_PDFunc = Value
		End Set
	End Property

	''' <summary>Incidência FGTS </summary>
	Public Overridable Property CodIncFGTS_PDFunc() As String
		Get
			Return _CodIncFGTS_PDFunc
		End Get
		Set(ByVal Value As String)
			_CodIncFGTS_PDFunc = Value
		End Set
	End Property

	''' <summary>Extensão Decisão </summary>
	Public Overridable Property ExtensaoDecisao_PDFunc() As Byte
		Get
			' Nullable-backed like the fields around it; assigning any Byte through the setter
			' makes it readable, with values limited to 0 to 255 by the type.
			Return _ExtensaoDecisao_PDFunc.Value
		End Get
		Set(ByVal Value As Byte)
			_ExtensaoDecisao_PDFunc = Value
		End Set
	End Property

	''' <summary>Data de início da validade </summary>
	Public Overridable Property InicioValidade_PDFunc() As DateTime
		Get
			' Returns the stored start date only if one was assigned; otherwise .Value throws
			' InvalidOperationException.
			Return _InicioValidade_PDFunc.Value
		End Get
		Set(ByVal Value As DateTime)
			_InicioValidade_PDFunc = Value
		End Set
	End Property

	''' <summary>Data de término da validade </summary>
	Public Overridable Property TerminoValidade_PDFunc() As DateTime
		Get
			' Reading the end date follows the same rule as the start date; a caller comparing the
			' two dates must make sure both were assigned first.
			Return _TerminoValidade_PDFunc.Value
		End Get
		Set(ByVal Value As DateTime)
			_TerminoValidade_PDFunc = Value
		End Set
	End Property

	''' <summary>Dias ou Horas na Folha </summary>
	Public Overridable Property DiasTrabDescFolha_PDFunc() As Byte
		Get
			' The three DiasTrabDesc properties (Folha, Adiant, Rescisao) are separate nullable
			' bytes; setting one does not fill the others, so each needs its own assignment before
			' it is read.
			Return _DiasTrabDescFolha_PDFunc.Value
		End Get
		Set(ByVal Value As Byte)
			_DiasTrabDescFolha_PDFunc = Value
		End Set
	End Property

	''' <summary>Dias ou Horas no Adiantamento </summary>
	Public Overridable Property DiasTrabDescAdiant_PDFunc() As Byte
		Get
			Return _DiasTrabDescAdiant_PDFunc.Value
		End Get
		Set(ByVal Value As Byte)
			_DiasTrabDescAdiant_PDFunc = Value
		End Set
	End Property

	''' <summary>Dias ou Horas na Rescisão </summary>
	Public Overridable Property DiasTrabDescRescisao_PDFunc() As Byte
		Get
			Return _DiasTrabDescRescisao_PDFunc.Value
		End Get
		Set(ByVal Value As Byte)
			_DiasTrabDescRescisao_PDFunc = Value
		End Set
	End Property

	''' <summary>Capítulo de estorno </summary>
	Public Overridable Property CapEstorno_PDFunc() As String
		Get
			' CapEstorno is a plain String, so it may be Nothing on an object built with the empty
			' constructor and callers must allow for that.
			Return _CapEstorno_PDFunc
		End Get
		Set(ByVal Value As String)
			_CapEstorno_PDFunc = Value
		End Set
	End Property

	''' <summary>Observação </summary>
	Public Overridable Property Observacao_PDFunc() As String
		Get
			Return _Observacao_PDFunc
		End Get
		Set(ByVal Value As String)
			_Observacao_PDFunc = Value
		End Set
	End Property

	Public Overridable Property CodEmp_PDFunc() As Int16
		Get
			' Returns the stored Int16 directly; an unset value reads as 0.
			Return _CodEmp_PDFunc
		End Get
		Set(ByVal Value As Int16)
			_CodEmp_PDFunc = Value
		End Set
	End Property

	''' <summary>Código do evento de ponto </summary>
	Public Overridable Property CodEventoPonto_PDFunc() As String
		Get
			Return _CodEventoPonto_PDFunc
		End Get
		Set(ByVal Value As String)
			_CodEventoPonto_PDFunc = Value
		End Set
	End Property

	Public Overridable Property Natureza_PDFunc() As String
		Get
			' Natureza is a plain String, stored and returned unchanged, and Nothing on an object
			' built with the empty constructor.
			Return _Natureza_PDFunc
		End Get
		Set(ByVal Value As String)
			_Natureza_PDFunc = Value
		End Set
	End Property

	Public Overridable Property Alocacao_PDFunc() As Byte
		Get
			' Alocacao and AlocacaoDiasTrabDesc are both nullable-backed, so each throws on read
			' until assigned, the same as the other Nullable fields.
			Return _Alocacao_PDFunc.Value
		End Get
		Set(ByVal Value As Byte)
			_Alocacao_PDFunc = Value
		End Set
	End Property

	Public Overridable Property AlocacaoDiasTrabDesc_PDFunc() As Byte
		Get
			Return _AlocacaoDiasTrabDesc_PDFunc.Value
		End Get
		Set(ByVal Value As Byte)
			_AlocacaoDiasTrabDesc_PDFunc = Value
		End Set
	End Property

	Public Overridable Property IncImp_PDFunc() As Int32
		Get
			' Last nullable-backed getter; like the others it needs a prior assignment from the
			' setter or from the full constructor.
			Return _IncImp_PDFunc.Value
		End Get
		Set(ByVal Value As Int32)
			_IncImp_PDFunc = Value
		End Set
	End Property

#End Region

#End Region

End Class
