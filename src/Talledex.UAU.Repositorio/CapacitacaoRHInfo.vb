' Holds a set of values in memory with no logic beyond storing and returning them. Each value sits
' in a Protected backing field and is reached through an Overridable property whose getter and
' setter only read or write that field, with no validation or conversion. An instance is filled in
' one of two ways: field by field after the empty constructor, or all at once through the long
' constructor, which sends every argument through the property setters in declaration order. Most
' numeric and date fields are Nullable, so after the empty constructor their getters throw until
' each one is set. A column-name object is created on first request and cached per instance.
Imports Talledex.UAU.DAL
''' <summary>
''' AutoDual makes COM generate a dual class interface covering the public members of this class and
''' of its Info base, so COM clients can bind by name or through the vtable. That interface follows
''' member order, so adding, removing or reordering public members changes its layout for clients
''' built against it.
''' </summary>
<System.Runtime.InteropServices.ClassInterface( _
     System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
 Public Class CapacitacaoRHInfo
               Inherits Talledex.UAU.DAL.Info

 ''' <summary>
 ''' A plain Int32, not Nullable, so it starts at 0 and its getter never throws. The same holds for
 ''' every other field below that is declared without a question mark.
 ''' </summary>
 Protected _Num_CapRH As Int32
 ''' <summary>
 ''' Fields typed with a trailing ? are Nullable and start with no value. The matching property
 ''' getter reads .Value, which throws InvalidOperationException while the field is still empty.
 ''' </summary>
 Protected _CodPes_CapRH As Int32?
 Protected _DtAdimissao_CapRH As DateTime?
 Protected _DtDemissao_CapRH As DateTime?
 ''' <summary>
 ''' String fields start as Nothing, and their getters hand back Nothing instead of throwing, so
 ''' reading code receives Nothing on an instance whose string was never assigned.
 ''' </summary>
 Protected _MotivoDemi_CapRH As String
 Protected _Curr_CapRH As String
 Protected _Anexos_CapRH As Byte?
 Protected _PorcAdiant_CapRH As Double?
 Protected _Adiant_CapRH As Byte?
 Protected _Empresa_CapRH As Int16?
 Protected _Obra_CapRH As String
 Protected _CodSitR_CapRH As String
 Protected _CodCTrab_CapRH As String
 Protected _CodSitF_CapRH As String
 Protected _CodPesSind_CapRh As Int32?
 Protected _CodRes_CapRh As String
 Protected _CodVinc_CapRh As String
 Protected _CodMov_CapRh As Byte?
 Protected _CodCargo_CapRh As String
 Protected _NumFunc_CapRh As Int32?
 Protected _MatFunc_CapRh As String
 Protected _PisPasep_CapRh As String
 Protected _SerieCT_CapRh As String
 Protected _NacaoCT_CapRh As String
 Protected _UfCt_CapRh As String
 Protected _ContSindical_CapRh As Byte?
 Protected _ContSindicalMes_CapRh As Byte?
 Protected _ContInss_CapRh As Byte?
 Protected _OptFGTS_CapRh As Byte?
 Protected _DataOpcFgts_CapRh As DateTime?
 Protected _DataRetFgts_CapRh As DateTime?
 Protected _TipoSal_CapRh As Byte?
 Protected _HoraTrab_CapRh As Int16?
 Protected _DataRescisao_CapRh As DateTime?
 Protected _AdicAdiant_CapRh As Double?
 Protected _FeriasVenc_CapRh As Byte?
 Protected _DepIrrf_CapRh As Int16?
 Protected _DepSalFam_CapRh As Int16?
 Protected _HoraTrabSem_CapRh As Int16?
 Protected _BaseInss_Caprh As Double?
 Protected _RecInss_CapRh As Double?
 Protected _BaseIrrf_CapRh As Double?
 Protected _RecIrrf_CapRh As Double?
 Protected _VerbaFixa_CapRh As Byte?
 Protected _Dependente_CapRh As Byte?
 Protected _ArredAnt_CapRh As Double?
 Protected _NumCartao_CapRh As String
 Protected _PorcAlim_CapRh As Double?
 Protected _CartaoPonto_CapRh As Byte?
 Protected _ValFgtsAc_CapRh As Double?
 Protected _TxConvencao_CapRh As Byte?
 Protected _ValDecTercAc_CapRh As Double?
 Protected _ValSaldoDev_CapRh As Double?
 Protected _QtdeFerias_CapRh As Byte?
 Protected _NumCracha_CapRh As String
 Protected _DataFerias_CapRh As DateTime?
 Protected _ValeRef_CapRh As Byte?
 Protected _DataRetLic_CapRh As DateTime?
 Protected _SegVida_CapRh As Byte?
 Protected _ValeTransp_CapRh As Byte?
 Protected _LivroReg_CapRh As String
 Protected _FolhaReg_CapRh As String
 Protected _CartTrab_CapRh As String
 Protected _DataAfastCorr_CapRh As DateTime?
 Protected _DvSerieCt_CapRh As String
 Protected _NomeAbrev_CapRh As String
 Protected _MatInss_CapRh As String
 Protected _Substituicao_CapRh As Byte?
 Protected _NumHor_CapRH As Int32?
 Protected _Foto_CapRH As Byte?
 Protected _AtInat_CapRH As Byte?
 ''' <summary>
 ''' Unlike its Byte? neighbours, this is a plain Byte, so it reads 0 on a fresh instance and never
 ''' raises an exception.
 ''' </summary>
 Protected _Funcionario_CapRH As Byte
 Protected _DiasContratoExp_CapRH As Int16?
 Protected _DiasContratoExpProrr_CapRH As Int16?
 ''' <summary>
 ''' This field, and _FeriasColetivas_CapRh and _ContabilizaPagadora_CapRh further down, are plain
 ''' Booleans that default to False. A False read back cannot be told apart from a value that was
 ''' never set.
 ''' </summary>
 Protected _Estagiario_CapRH As Boolean
 Protected _ContConfederativa_CapRh As Byte?
 Protected _ContAssociativa_CapRh As Byte?
 Protected _PorcAlimFGTSRes_CapRh As Double?
 Protected _TipoContrato_CapRh As Byte?
 Protected _CodDep_CapRh As String
 Protected _CodMovRes_CapRH As Byte?
 Protected _DataAlt_CapRh As DateTime?
   Protected _UsrAlt_CapRh As String
   Protected _EmpresaProc_CapRh As Int16?
   Protected _ObraProc_CapRh As String
 	 Protected _TipoEmissao_CapRH As String
 	 Protected _DataEmissaoCT_CapRH As DateTime?
 	 Protected _OcorrenciaSefip_CapRH As String
 Protected _MotivoEstabilidade_CapRh As String
 Protected _DataTermEstab_CapRh As DateTime?
 Protected _NumEndBeneficio_CapRh As Int16?
 Protected _MatriculaBeneficio_CapRh As String
 Protected _RegimeJornada_CapRh As Byte?
 Protected _NumHorTr_CapRh As Int32?
 Protected _FeriasColetivas_CapRh As Boolean
 Protected _EmpAdmissao_CapRH As Int16?
 Protected _ObraAdmissao_CapRH As String
 Protected _BancoHora_CapRh As Byte?
 Protected _ContabilizaPagadora_CapRh As Boolean
 ''' <summary>
 ''' The last field is a plain Byte with a default of 0, so it belongs with the non-throwing group
 ''' rather than the Nullable one.
 ''' </summary>
 Protected _IndicaCalculoIRRF_CapRh As Byte

 ''' <summary>
 ''' Leaves every field at its type default: Nullable fields empty, Strings Nothing, plain numerics
 ''' 0 and Booleans False. For example, New CapacitacaoRHInfo().Anexos_CapRH throws because its
 ''' field has no value, while New CapacitacaoRHInfo().Funcionario_CapRH returns 0. Any
 ''' Nullable-backed property must be assigned before it is read on an instance built this way.
 ''' </summary>
 Public Sub New()
 End Sub

''' <summary>
''' Takes one non-Nullable argument per field, in the same order as the field declarations, so once
''' it finishes every Nullable field has a value and no getter throws. The parameter types cannot
''' express an absent number or date. A caller without a value still has to pass something, such as
''' 0 or DateTime.MinValue, and that value is then stored as present.
''' </summary>
Public Sub New( _
 ByVal Num_CapRH As Int32, _
 ByVal CodPes_CapRH As Int32, _
 ByVal DtAdimissao_CapRH As DateTime, _
 ByVal DtDemissao_CapRH As DateTime, _
 ByVal MotivoDemi_CapRH As String, _
 ByVal Curr_CapRH As String, _
 ByVal Anexos_CapRH As Byte, _
 ByVal PorcAdiant_CapRH As Double, _
 ByVal Adiant_CapRH As Byte, _
 ByVal Empresa_CapRH As Int16, _
 ByVal Obra_CapRH As String, _
 ByVal CodSitR_CapRH As String, _
 ByVal CodCTrab_CapRH As String, _
 ByVal CodSitF_CapRH As String, _
 ByVal CodPesSind_CapRh As Int32, _
 ByVal CodRes_CapRh As String, _
 ByVal CodVinc_CapRh As String, _
 ByVal CodMov_CapRh As Byte, _
 ByVal CodCargo_CapRh As String, _
 ByVal NumFunc_CapRh As Int32, _
 ByVal MatFunc_CapRh As String, _
 ByVal PisPasep_CapRh As String, _
 ByVal SerieCT_CapRh As String, _
 ByVal NacaoCT_CapRh As String, _
 ByVal UfCt_CapRh As String, _
 ByVal ContSindical_CapRh As Byte, _
 ByVal ContSindicalMes_CapRh As Byte, _
 ByVal ContInss_CapRh As Byte, _
 ByVal OptFGTS_CapRh As Byte, _
 ByVal DataOpcFgts_CapRh As DateTime, _
 ByVal DataRetFgts_CapRh As DateTime, _
 ByVal TipoSal_CapRh As Byte, _
 ByVal HoraTrab_CapRh As Int16, _
 ByVal DataRescisao_CapRh As DateTime, _
 ByVal AdicAdiant_CapRh As Double, _
 ByVal FeriasVenc_CapRh As Byte, _
 ByVal DepIrrf_CapRh As Int16, _
 ByVal DepSalFam_CapRh As Int16, _
 ByVal HoraTrabSem_CapRh As Int16, _
 ByVal BaseInss_Caprh As Double, _
 ByVal RecInss_CapRh As Double, _
 ByVal BaseIrrf_CapRh As Double, _
 ByVal RecIrrf_CapRh As Double, _
 ByVal VerbaFixa_CapRh As Byte, _
 ByVal Dependente_CapRh As Byte, _
 ByVal ArredAnt_CapRh As Double, _
 ByVal NumCartao_CapRh As String, _
 ByVal PorcAlim_CapRh As Double, _
 ByVal CartaoPonto_CapRh As Byte, _
 ByVal ValFgtsAc_CapRh As Double, _
 ByVal TxConvencao_CapRh As Byte, _
 ByVal ValDecTercAc_CapRh As Double, _
 ByVal ValSaldoDev_CapRh As Double, _
 ByVal QtdeFerias_CapRh As Byte, _
 ByVal NumCracha_CapRh As String, _
 ByVal DataFerias_CapRh As DateTime, _
 ByVal ValeRef_CapRh As Byte, _
 ByVal DataRetLic_CapRh As DateTime, _
 ByVal SegVida_CapRh As Byte, _
 ByVal ValeTransp_CapRh As Byte, _
 ByVal LivroReg_CapRh As String, _
 ByVal FolhaReg_CapRh As String, _
 ByVal CartTrab_CapRh As String, _
 ByVal DataAfastCorr_CapRh As DateTime, _
 ByVal DvSerieCt_CapRh As String, _
 ByVal NomeAbrev_CapRh As String, _
 ByVal MatInss_CapRh As String, _
 ByVal Substituicao_CapRh As Byte, _
 ByVal NumHor_CapRH As Int32, _
 ByVal Foto_CapRH As Byte, _
 ByVal AtInat_CapRH As Byte, _
 ByVal Funcionario_CapRH As Byte, _
 ByVal DiasContratoExp_CapRH As Int16, _
 ByVal DiasContratoExpProrr_CapRH As Int16, _
 ByVal Estagiario_CapRH As Boolean, _
 ByVal ContConfederativa_CapRh As Byte, _
 ByVal ContAssociativa_CapRh As Byte, _
 ByVal PorcAlimFGTSRes_CapRh As Double, _
 ByVal TipoContrato_CapRh As Byte, _
 ByVal CodDep_CapRh As String, _
 ByVal CodMovRes_CapRH As Byte, _
 ByVal DataAlt_CapRh As DateTime, _
 ByVal UsrAlt_CapRh As String, _
   ByVal EmpresaProc_CapRh As Int16, _
   ByVal ObraProc_CapRh As String, _
 	 ByVal TipoEmissao_CapRH As String, _
 	 ByVal DataEmissaoCT_CapRH As DateTime, _
 	 ByVal OcorrenciaSefip_CapRH As String, _
 ByVal MotivoEstabilidade_CapRh As String, _
 ByVal DataTermEstab_CapRh As DateTime, _
 ByVal NumEndBeneficio_CapRh As Int16, _
 ByVal MatriculaBeneficio_CapRh As String, _
 ByVal RegimeJornada_CapRh As Byte, _
 ByVal NumHorTr_CapRh As Int32, _
 ByVal FeriasColetivas_CapRh As Boolean, _
 ByVal EmpAdmissao_CapRH As Int16, _
 ByVal ObraAdmissao_CapRH As String, _
 ByVal BancoHora_CapRh As Byte, _
 ByVal ContabilizaPagadora_CapRh As Boolean, _
 ByVal IndicaCalculoIRRF_CapRh As Byte)

	' Each assignment goes through the Overridable property rather than the field directly. A
	' subclass that overrides a setter therefore has its override run here, after the base Info
	' constructor but before the subclass's own constructor body.
	Me.Num_CapRH = Num_CapRH
	' The Int32 argument widens implicitly to Int32?, so the setter stores a present value. The
	' same widening applies to every Nullable field assigned below.
	Me.CodPes_CapRH = CodPes_CapRH
	' A DateTime argument equal to DateTime.MinValue is stored as a real value with HasValue True,
	' just like any other date.
	Me.DtAdimissao_CapRH = DtAdimissao_CapRH
	Me.DtDemissao_CapRH = DtDemissao_CapRH
	Me.MotivoDemi_CapRH = MotivoDemi_CapRH
	Me.Curr_CapRH = Curr_CapRH
	Me.Anexos_CapRH = Anexos_CapRH
	Me.PorcAdiant_CapRH = PorcAdiant_CapRH
	Me.Adiant_CapRH = Adiant_CapRH
	Me.Empresa_CapRH = Empresa_CapRH
	Me.Obra_CapRH = Obra_CapRH
	Me.CodSitR_CapRH = CodSitR_CapRH
	Me.CodCTrab_CapRH = CodCTrab_CapRH
	Me.CodSitF_CapRH = CodSitF_CapRH
	Me.CodPesSind_CapRh = CodPesSind_CapRh
	Me.CodRes_CapRh = CodRes_CapRh
	Me.CodVinc_CapRh = CodVinc_CapRh
	Me.CodMov_CapRh = CodMov_CapRh
	Me.CodCargo_CapRh = CodCargo_CapRh
	Me.NumFunc_CapRh = NumFunc_CapRh
	Me.MatFunc_CapRh = MatFunc_CapRh
	Me.PisPasep_CapRh = PisPasep_CapRh
	Me.SerieCT_CapRh = SerieCT_CapRh
	Me.NacaoCT_CapRh = NacaoCT_CapRh
	Me.UfCt_CapRh = UfCt_CapRh
	Me.ContSindical_CapRh = ContSindical_CapRh
	Me.ContSindicalMes_CapRh = ContSindicalMes_CapRh
	Me.ContInss_CapRh = ContInss_CapRh
	Me.OptFGTS_CapRh = OptFGTS_CapRh
	Me.DataOpcFgts_CapRh = DataOpcFgts_CapRh
	Me.DataRetFgts_CapRh = DataRetFgts_CapRh
	Me.TipoSal_CapRh = TipoSal_CapRh
	Me.HoraTrab_CapRh = HoraTrab_CapRh
	Me.DataRescisao_CapRh = DataRescisao_CapRh
	Me.AdicAdiant_CapRh = AdicAdiant_CapRh
	Me.FeriasVenc_CapRh = FeriasVenc_CapRh
	Me.DepIrrf_CapRh = DepIrrf_CapRh
	Me.DepSalFam_CapRh = DepSalFam_CapRh
	Me.HoraTrabSem_CapRh = HoraTrabSem_CapRh
	Me.BaseInss_Caprh = BaseInss_Caprh
	Me.RecInss_CapRh = RecInss_CapRh
	Me.BaseIrrf_CapRh = BaseIrrf_CapRh
	Me.RecIrrf_CapRh = RecIrrf_CapRh
	Me.VerbaFixa_CapRh = VerbaFixa_CapRh
	Me.Dependente_CapRh = Dependente_CapRh
	Me.ArredAnt_CapRh = ArredAnt_CapRh
	Me.NumCartao_CapRh = NumCartao_CapRh
	Me.PorcAlim_CapRh = PorcAlim_CapRh
	Me.CartaoPonto_CapRh = CartaoPonto_CapRh
	Me.ValFgtsAc_CapRh = ValFgtsAc_CapRh
	Me.TxConvencao_CapRh = TxConvencao_CapRh
	Me.ValDecTercAc_CapRh = ValDecTercAc_CapRh
	Me.ValSaldoDev_CapRh = ValSaldoDev_CapRh
	Me.QtdeFerias_CapRh = QtdeFerias_CapRh
	Me.NumCracha_CapRh = NumCracha_CapRh
	Me.DataFerias_CapRh = DataFerias_CapRh
	Me.ValeRef_CapRh = ValeRef_CapRh
	Me.DataRetLic_CapRh = DataRetLic_CapRh
	Me.SegVida_CapRh = SegVida_CapRh
	Me.ValeTransp_CapRh = ValeTransp_CapRh
	Me.LivroReg_CapRh = LivroReg_CapRh
	Me.FolhaReg_CapRh = FolhaReg_CapRh
	Me.CartTrab_CapRh = CartTrab_CapRh
	Me.DataAfastCorr_CapRh = DataAfastCorr_CapRh
	Me.DvSerieCt_CapRh = DvSerieCt_CapRh
	Me.NomeAbrev_CapRh = NomeAbrev_CapRh
	Me.MatInss_CapRh = MatInss_CapRh
	Me.Substituicao_CapRh = Substituicao_CapRh
	Me.NumHor_CapRH = NumHor_CapRH
	Me.Foto_CapRH = Foto_CapRH
	Me.AtInat_CapRH = AtInat_CapRH
	Me.Funcionario_CapRH = Funcionario_CapRH
	Me.DiasContratoExp_CapRH = DiasContratoExp_CapRH
	Me.DiasContratoExpProrr_CapRH = DiasContratoExpProrr_CapRH
	Me.Estagiario_CapRH = Estagiario_CapRH
	Me.ContConfederativa_CapRh = ContConfederativa_CapRh
	Me.ContAssociativa_CapRh = ContAssociativa_CapRh
	Me.PorcAlimFGTSRes_CapRh = PorcAlimFGTSRes_CapRh
	Me.TipoContrato_CapRh = TipoContrato_CapRh
	Me.CodDep_CapRh = CodDep_CapRh
	Me.CodMovRes_CapRH = CodMovRes_CapRH
	Me.DataAlt_CapRh = DataAlt_CapRh
   Me.UsrAlt_CapRh = UsrAlt_CapRh
   Me.EmpresaProc_CapRh = EmpresaProc_CapRh
   Me.ObraProc_CapRh = ObraProc_CapRh
 	 Me.TipoEmissao_CapRH = TipoEmissao_CapRH
 	 Me.DataEmissaoCT_CapRH = DataEmissaoCT_CapRH
 	 Me.OcorrenciaSefip_CapRH = OcorrenciaSefip_CapRH
	Me.MotivoEstabilidade_CapRh = MotivoEstabilidade_CapRh
	Me.DataTermEstab_CapRh = DataTermEstab_CapRh
	Me.NumEndBeneficio_CapRh = NumEndBeneficio_CapRh
	Me.MatriculaBeneficio_CapRh = MatriculaBeneficio_CapRh
	Me.RegimeJornada_CapRh = RegimeJornada_CapRh
	Me.NumHorTr_CapRh = NumHorTr_CapRh
	Me.FeriasColetivas_CapRh = FeriasColetivas_CapRh
	Me.EmpAdmissao_CapRH = EmpAdmissao_CapRH
	Me.ObraAdmissao_CapRH = ObraAdmissao_CapRH
	Me.BancoHora_CapRh = BancoHora_CapRh
	Me.ContabilizaPagadora_CapRh = ContabilizaPagadora_CapRh
	' The order of these assignments has no effect while only the base setters run, since each one
	' touches just its own field. It would matter only if an overriding setter read another
	' property.
	Me.IndicaCalculoIRRF_CapRh = IndicaCalculoIRRF_CapRh
 End Sub

''' <summary>
''' A plain read and write of the non-Nullable field with no range check, so 0 and negative numbers
''' are kept exactly as given.
''' </summary>
Public Overridable Property Num_CapRH() As Int32
Get
	Return _Num_CapRH
End Get

Set(ByVal value As Int32)
	_Num_CapRH = value
End Set

End Property

''' <summary>
''' The getter unwraps with .Value and throws if the field was never set. The setter cannot make the
''' field empty again, because its parameter is a plain Int32; only code with access to the
''' Protected field, such as a subclass, can reset it to Nothing. Example: after New(), setting
''' CodPes_CapRH = 42 stores 42 with HasValue True, and the getter returns 42.
''' </summary>
Public Overridable Property CodPes_CapRH() As Int32

Get
	Return _CodPes_CapRH.Value
End Get

Set(ByVal value As Int32)
	_CodPes_CapRH = value
End Set

End Property

''' <summary>
''' Dates follow the same pattern: the getter throws while the field is empty, and any stored value,
''' DateTime.MinValue included, comes back unchanged rather than being treated as missing.
''' </summary>
Public Overridable Property DtAdimissao_CapRH() As DateTime

Get
	Return _DtAdimissao_CapRH.Value
End Get

Set(ByVal value As DateTime)
	_DtAdimissao_CapRH = value
End Set

End Property

Public Overridable Property DtDemissao_CapRH() As DateTime

Get
	Return _DtDemissao_CapRH.Value
End Get

Set(ByVal value As DateTime)
	_DtDemissao_CapRH = value
End Set

End Property

''' <summary>
''' A string property stores the reference as given. Nothing and the empty string are both accepted,
''' and there is no trimming or length check.
''' </summary>
Public Overridable Property MotivoDemi_CapRH() As String

Get
	Return _MotivoDemi_CapRH
End Get

Set(ByVal value As String)
	_MotivoDemi_CapRH = value
End Set

End Property

Public Overridable Property Curr_CapRH() As String

Get
	Return _Curr_CapRH
End Get

Set(ByVal value As String)
	_Curr_CapRH = value
End Set

End Property

''' <summary>
''' The setter accepts only Byte, so the stored value always lies in 0..255. Any narrowing from a
''' wider type happens in the caller's code before this setter runs.
''' </summary>
Public Overridable Property Anexos_CapRH() As Byte

Get
	Return _Anexos_CapRH.Value
End Get

Set(ByVal value As Byte)
	_Anexos_CapRH = value
End Set

End Property

''' <summary>
''' A Double is stored as given with no rounding, so fractional values and NaN come back exactly as
''' written.
''' </summary>
Public Overridable Property PorcAdiant_CapRH() As Double

Get
	Return _PorcAdiant_CapRH.Value
End Get

Set(ByVal value As Double)
	_PorcAdiant_CapRH = value
End Set

End Property

Public Overridable Property Adiant_CapRH() As Byte

Get
	Return _Adiant_CapRH.Value
End Get

Set(ByVal value As Byte)
	_Adiant_CapRH = value
End Set

End Property

''' <summary>
''' Any Int16 value from -32768 to 32767 is stored unchanged. The getter throws on an instance built
''' with the empty constructor until this property is set.
''' </summary>
Public Overridable Property Empresa_CapRH() As Int16

Get
	Return _Empresa_CapRH.Value
End Get

Set(ByVal value As Int16)
	_Empresa_CapRH = value
End Set

End Property

''' <summary>
''' Returns Nothing until assigned. No link is kept between this value and Empresa_CapRH, so each
''' can be set independently.
''' </summary>
Public Overridable Property Obra_CapRH() As String

Get
	Return _Obra_CapRH
End Get

Set(ByVal value As String)
	_Obra_CapRH = value
End Set

End Property

Public Overridable Property CodSitR_CapRH() As String

Get
	Return _CodSitR_CapRH
End Get

Set(ByVal value As String)
	_CodSitR_CapRH = value
End Set

End Property

Public Overridable Property CodCTrab_CapRH() As String

Get
	Return _CodCTrab_CapRH
End Get

Set(ByVal value As String)
	_CodCTrab_CapRH = value
End Set

End Property

Public Overridable Property CodSitF_CapRH() As String

Get
	Return _CodSitF_CapRH
End Get

Set(ByVal value As String)
	_CodSitF_CapRH = value
End Set

End Property

Public Overridable Property CodPesSind_CapRh() As Int32

Get
	Return _CodPesSind_CapRh.Value
End Get

Set(ByVal value As Int32)
	_CodPesSind_CapRh = value
End Set

End Property

Public Overridable Property CodRes_CapRh() As String

Get
	Return _CodRes_CapRh
End Get

Set(ByVal value As String)
	_CodRes_CapRh = value
End Set

End Property

Public Overridable Property CodVinc_CapRh() As String

Get
	Return _CodVinc_CapRh
End Get

Set(ByVal value As String)
	_CodVinc_CapRh = value
End Set

End Property

Public Overridable Property CodMov_CapRh() As Byte

Get
	Return _CodMov_CapRh.Value
End Get

Set(ByVal value As Byte)
	_CodMov_CapRh = value
End Set

End Property

Public Overridable Property CodCargo_CapRh() As String

Get
	Return _CodCargo_CapRh
End Get

Set(ByVal value As String)
	_CodCargo_CapRh = value
End Set

End Property

''' <summary>
''' Follows the same Nullable unwrap as the others. Reading it on a partly filled instance throws
''' even when related properties such as MatFunc_CapRh were already set.
''' </summary>
Public Overridable Property NumFunc_CapRh() As Int32

Get
	Return _NumFunc_CapRh.Value
End Get

Set(ByVal value As Int32)
	_NumFunc_CapRh = value
End Set

End Property

Public Overridable Property MatFunc_CapRh() As String

Get
	Return _MatFunc_CapRh
End Get

Set(ByVal value As String)
	_MatFunc_CapRh = value
End Set

End Property

Public Overridable Property PisPasep_CapRh() As String

Get
	Return _PisPasep_CapRh
End Get

Set(ByVal value As String)
	_PisPasep_CapRh = value
End Set

End Property

Public Overridable Property SerieCT_CapRh() As String

Get
	Return _SerieCT_CapRh
End Get

Set(ByVal value As String)
	_SerieCT_CapRh = value
End Set

End Property

Public Overridable Property NacaoCT_CapRh() As String

Get
	Return _NacaoCT_CapRh
End Get

Set(ByVal value As String)
	_NacaoCT_CapRh = value
End Set

End Property

Public Overridable Property UfCt_CapRh() As String

Get
	Return _UfCt_CapRh
End Get

Set(ByVal value As String)
	_UfCt_CapRh = value
End Set

End Property

Public Overridable Property ContSindical_CapRh() As Byte

Get
	Return _ContSindical_CapRh.Value
End Get

Set(ByVal value As Byte)
	_ContSindical_CapRh = value
End Set

End Property

Public Overridable Property ContSindicalMes_CapRh() As Byte

Get
	Return _ContSindicalMes_CapRh.Value
End Get

Set(ByVal value As Byte)
	_ContSindicalMes_CapRh = value
End Set

End Property

Public Overridable Property ContInss_CapRh() As Byte

Get
	Return _ContInss_CapRh.Value
End Get

Set(ByVal value As Byte)
	_ContInss_CapRh = value
End Set

End Property

Public Overridable Property OptFGTS_CapRh() As Byte

Get
	Return _OptFGTS_CapRh.Value
End Get

Set(ByVal value As Byte)
	_OptFGTS_CapRh = value
End Set

End Property

''' <summary>
''' Holds its own date, independent of OptFGTS_CapRh. Setting the flag does not set this date, so
''' reading it after only the flag was assigned still throws.
''' </summary>
Public Overridable Property DataOpcFgts_CapRh() As DateTime

Get
	Return _DataOpcFgts_CapRh.Value
End Get

Set(ByVal value As DateTime)
	_DataOpcFgts_CapRh = value
End Set

End Property

Public Overridable Property DataRetFgts_CapRh() As DateTime

Get
	Return _DataRetFgts_CapRh.Value
End Get

Set(ByVal value As DateTime)
	_DataRetFgts_CapRh = value
End Set

End Property

Public Overridable Property TipoSal_CapRh() As Byte

Get
	Return _TipoSal_CapRh.Value
End Get

Set(ByVal value As Byte)
	_TipoSal_CapRh = value
End Set

End Property

Public Overridable Property HoraTrab_CapRh() As Int16

Get
	Return _HoraTrab_CapRh.Value
End Get

Set(ByVal value As Int16)
	_HoraTrab_CapRh = value
End Set

End Property

''' <summary>
''' No check ties this date to DtDemissao_CapRH or DtAdimissao_CapRH, so the dates are stored in
''' whatever order the caller gives them.
''' </summary>
Public Overridable Property DataRescisao_CapRh() As DateTime

Get
	Return _DataRescisao_CapRh.Value
End Get

Set(ByVal value As DateTime)
	_DataRescisao_CapRh = value
End Set

End Property

Public Overridable Property AdicAdiant_CapRh() As Double

Get
	Return _AdicAdiant_CapRh.Value
End Get

Set(ByVal value As Double)
	_AdicAdiant_CapRh = value
End Set

End Property

Public Overridable Property FeriasVenc_CapRh() As Byte

Get
	Return _FeriasVenc_CapRh.Value
End Get

Set(ByVal value As Byte)
	_FeriasVenc_CapRh = value
End Set

End Property

''' <summary>
''' DepIrrf_CapRh and DepSalFam_CapRh are separate Int16? fields. Neither setter reads or changes
''' the other.
''' </summary>
Public Overridable Property DepIrrf_CapRh() As Int16

Get
	Return _DepIrrf_CapRh.Value
End Get

Set(ByVal value As Int16)
	_DepIrrf_CapRh = value
End Set

End Property

Public Overridable Property DepSalFam_CapRh() As Int16

Get
	Return _DepSalFam_CapRh.Value
End Get

Set(ByVal value As Int16)
	_DepSalFam_CapRh = value
End Set

End Property

Public Overridable Property HoraTrabSem_CapRh() As Int16

Get
	Return _HoraTrabSem_CapRh.Value
End Get

Set(ByVal value As Int16)
	_HoraTrabSem_CapRh = value
End Set

End Property

''' <summary>
''' The field name uses Caprh in lower case; the property keeps exactly that spelling, so code that
''' looks members up by name must match it.
''' </summary>
Public Overridable Property BaseInss_Caprh() As Double

Get
	Return _BaseInss_Caprh.Value
End Get

Set(ByVal value As Double)
	_BaseInss_Caprh = value
End Set

End Property

Public Overridable Property RecInss_CapRh() As Double

Get
	Return _RecInss_CapRh.Value
End Get

Set(ByVal value As Double)
	_RecInss_CapRh = value
End Set

End Property

Public Overridable Property BaseIrrf_CapRh() As Double

Get
	Return _BaseIrrf_CapRh.Value
End Get

Set(ByVal value As Double)
	_BaseIrrf_CapRh = value
End Set

End Property

Public Overridable Property RecIrrf_CapRh() As Double

Get
	Return _RecIrrf_CapRh.Value
End Get

Set(ByVal value As Double)
	_RecIrrf_CapRh = value
End Set

End Property

Public Overridable Property VerbaFixa_CapRh() As Byte

Get
	Return _VerbaFixa_CapRh.Value
End Get

Set(ByVal value As Byte)
	_VerbaFixa_CapRh = value
End Set

End Property

Public Overridable Property Dependente_CapRh() As Byte

Get
	Return _Dependente_CapRh.Value
End Get

Set(ByVal value As Byte)
	_Dependente_CapRh = value
End Set

End Property

''' <summary>
''' A Double? with the usual pattern: HasValue is True after any assignment, including 0.0, so the
''' getter only throws when the property was never assigned at all.
''' </summary>
Public Overridable Property ArredAnt_CapRh() As Double

Get
	Return _ArredAnt_CapRh.Value
End Get

Set(ByVal value As Double)
	_ArredAnt_CapRh = value
End Set

End Property

Public Overridable Property NumCartao_CapRh() As String

Get
	Return _NumCartao_CapRh
End Get

Set(ByVal value As String)
	_NumCartao_CapRh = value
End Set

End Property

Public Overridable Property PorcAlim_CapRh() As Double

Get
	Return _PorcAlim_CapRh.Value
End Get

Set(ByVal value As Double)
	_PorcAlim_CapRh = value
End Set

End Property

Public Overridable Property CartaoPonto_CapRh() As Byte

Get
	Return _CartaoPonto_CapRh.Value
End Get

Set(ByVal value As Byte)
	_CartaoPonto_CapRh = value
End Set

End Property

Public Overridable Property ValFgtsAc_CapRh() As Double

Get
	Return _ValFgtsAc_CapRh.Value
End Get

Set(ByVal value As Double)
	_ValFgtsAc_CapRh = value
End Set

End Property

Public Overridable Property TxConvencao_CapRh() As Byte

Get
	Return _TxConvencao_CapRh.Value
End Get

Set(ByVal value As Byte)
	_TxConvencao_CapRh = value
End Set

End Property

Public Overridable Property ValDecTercAc_CapRh() As Double

Get
	Return _ValDecTercAc_CapRh.Value
End Get

Set(ByVal value As Double)
	_ValDecTercAc_CapRh = value
End Set

End Property

Public Overridable Property ValSaldoDev_CapRh() As Double

Get
	Return _ValSaldoDev_CapRh.Value
End Get

Set(ByVal value As Double)
	_ValSaldoDev_CapRh = value
End Set

End Property

''' <summary>
''' A Byte count can hold at most 255, and the setter stores the value without checking it against
''' any other property.
''' </summary>
Public Overridable Property QtdeFerias_CapRh() As Byte

Get
	Return _QtdeFerias_CapRh.Value
End Get

Set(ByVal value As Byte)
	_QtdeFerias_CapRh = value
End Set

End Property

Public Overridable Property NumCracha_CapRh() As String

Get
	Return _NumCracha_CapRh
End Get

Set(ByVal value As String)
	_NumCracha_CapRh = value
End Set

End Property

Public Overridable Property DataFerias_CapRh() As DateTime

Get
	Return _DataFerias_CapRh.Value
End Get

Set(ByVal value As DateTime)
	_DataFerias_CapRh = value
End Set

End Property

Public Overridable Property ValeRef_CapRh() As Byte

Get
	Return _ValeRef_CapRh.Value
End Get

Set(ByVal value As Byte)
	_ValeRef_CapRh = value
End Set

End Property

Public Overridable Property DataRetLic_CapRh() As DateTime

Get
	Return _DataRetLic_CapRh.Value
End Get

Set(ByVal value As DateTime)
	_DataRetLic_CapRh = value
End Set

End Property

Public Overridable Property SegVida_CapRh() As Byte

Get
	Return _SegVida_CapRh.Value
End Get

Set(ByVal value As Byte)
	_SegVida_CapRh = value
End Set

End Property

Public Overridable Property ValeTransp_CapRh() As Byte

Get
	Return _ValeTransp_CapRh.Value
End Get

Set(ByVal value As Byte)
	_ValeTransp_CapRh = value
End Set

End Property

Public Overridable Property LivroReg_CapRh() As String

Get
	Return _LivroReg_CapRh
End Get

Set(ByVal value As String)
	_LivroReg_CapRh = value
End Set

End Property

Public Overridable Property FolhaReg_CapRh() As String

Get
	Return _FolhaReg_CapRh
End Get

Set(ByVal value As String)
	_FolhaReg_CapRh = value
End Set

End Property

Public Overridable Property CartTrab_CapRh() As String

Get
	Return _CartTrab_CapRh
End Get

Set(ByVal value As String)
	_CartTrab_CapRh = value
End Set

End Property

Public Overridable Property DataAfastCorr_CapRh() As DateTime

Get
	Return _DataAfastCorr_CapRh.Value
End Get

Set(ByVal value As DateTime)
	_DataAfastCorr_CapRh = value
End Set

End Property

Public Overridable Property DvSerieCt_CapRh() As String

Get
	Return _DvSerieCt_CapRh
End Get

Set(ByVal value As String)
	_DvSerieCt_CapRh = value
End Set

End Property

Public Overridable Property NomeAbrev_CapRh() As String

Get
	Return _NomeAbrev_CapRh
End Get

Set(ByVal value As String)
	_NomeAbrev_CapRh = value
End Set

End Property

Public Overridable Property MatInss_CapRh() As String

Get
	Return _MatInss_CapRh
End Get

Set(ByVal value As String)
	_MatInss_CapRh = value
End Set

End Property

Public Overridable Property Substituicao_CapRh() As Byte

Get
	Return _Substituicao_CapRh.Value
End Get

Set(ByVal value As Byte)
	_Substituicao_CapRh = value
End Set

End Property

''' <summary>
''' NumHor_CapRH and NumHorTr_CapRh are distinct Int32? fields. Assigning one leaves the other empty
''' on an instance built with the empty constructor.
''' </summary>
Public Overridable Property NumHor_CapRH() As Int32

Get
	Return _NumHor_CapRH.Value
End Get

Set(ByVal value As Int32)
	_NumHor_CapRH = value
End Set

End Property

Public Overridable Property Foto_CapRH() As Byte

Get
	Return _Foto_CapRH.Value
End Get

Set(ByVal value As Byte)
	_Foto_CapRH = value
End Set

End Property

Public Overridable Property AtInat_CapRH() As Byte

Get
	Return _AtInat_CapRH.Value
End Get

Set(ByVal value As Byte)
	_AtInat_CapRH = value
End Set

End Property

''' <summary>
''' Returns the plain Byte field directly, so unlike the Byte? properties around it, this one reads
''' 0 on a fresh instance instead of throwing.
''' </summary>
Public Overridable Property Funcionario_CapRH() As Byte

Get
	Return _Funcionario_CapRH
End Get

Set(ByVal value As Byte)
	_Funcionario_CapRH = value
End Set

End Property

''' <summary>
''' The class keeps no relation between DiasContratoExp_CapRH and DiasContratoExpProrr_CapRH, so
''' either can be larger, zero or negative within the Int16 range.
''' </summary>
Public Overridable Property DiasContratoExp_CapRH() As Int16

Get
	Return _DiasContratoExp_CapRH.Value
End Get

Set(ByVal value As Int16)
	_DiasContratoExp_CapRH = value
End Set

End Property

Public Overridable Property DiasContratoExpProrr_CapRH() As Int16

Get
	Return _DiasContratoExpProrr_CapRH.Value
End Get

Set(ByVal value As Int16)
	_DiasContratoExpProrr_CapRH = value
End Set

End Property

''' <summary>
''' Backed by a plain Boolean field, so it reads False until set and never throws.
''' </summary>
Public Overridable Property Estagiario_CapRH() As Boolean

Get
	Return _Estagiario_CapRH
End Get

Set(ByVal value As Boolean)
	_Estagiario_CapRH = value
End Set

End Property

Public Overridable Property ContConfederativa_CapRh() As Byte

Get
	Return _ContConfederativa_CapRh.Value
End Get

Set(ByVal value As Byte)
	_ContConfederativa_CapRh = value
End Set

End Property

Public Overridable Property ContAssociativa_CapRh() As Byte

Get
	Return _ContAssociativa_CapRh.Value
End Get

Set(ByVal value As Byte)
	_ContAssociativa_CapRh = value
End Set

End Property

Public Overridable Property PorcAlimFGTSRes_CapRh() As Double

Get
	Return _PorcAlimFGTSRes_CapRh.Value
End Get

Set(ByVal value As Double)
	_PorcAlimFGTSRes_CapRh = value
End Set

End Property

Public Overridable Property TipoContrato_CapRh() As Byte

Get
	Return _TipoContrato_CapRh.Value
End Get

Set(ByVal value As Byte)
	_TipoContrato_CapRh = value
End Set

End Property

Public Overridable Property CodDep_CapRh() As String

Get
	Return _CodDep_CapRh
End Get

Set(ByVal value As String)
	_CodDep_CapRh = value
End Set

End Property

Public Overridable Property CodMovRes_CapRH() As Byte

Get
	Return _CodMovRes_CapRH.Value
End Get

Set(ByVal value As Byte)
	_CodMovRes_CapRH = value
End Set

End Property

''' <summary>
''' Stored like any other date. Nothing in this class updates it, or UsrAlt_CapRh, when other
''' properties change; the caller supplies both values.
''' </summary>
Public Overridable Property DataAlt_CapRh() As DateTime

Get
	Return _DataAlt_CapRh.Value
End Get

Set(ByVal value As DateTime)
	_DataAlt_CapRh = value
End Set

End Property

Public Overridable Property UsrAlt_CapRh() As String

Get
	Return _UsrAlt_CapRh
End Get

Set(ByVal value As String)
	_UsrAlt_CapRh = value
End Set

End Property

''' <summary>
''' Uses the same Nullable pattern with different formatting. The getter throws while
''' _EmpresaProc_CapRh is empty, and the value is independent of Empresa_CapRH and
''' EmpAdmissao_CapRH.
''' </summary>
Public Overridable Property EmpresaProc_CapRh() As Int16
   Get
       Return _EmpresaProc_CapRh.Value
   End Get
   Set(ByVal value As Int16)
       _EmpresaProc_CapRh = value
   End Set
End Property

''' <summary>
''' Returns Nothing until set, and the setter accepts Nothing.
''' </summary>
Public Overridable Property ObraProc_CapRh() As String
   Get
       Return _ObraProc_CapRh
   End Get
   Set(ByVal value As String)
       _ObraProc_CapRh = value
   End Set
End Property

Public Overridable Property TipoEmissao_CapRH() As String

Get
	Return _TipoEmissao_CapRH
End Get

Set(ByVal value As String)
	_TipoEmissao_CapRH = value
End Set

End Property

''' <summary>
''' Reads through .Value like the other dates, so it throws until it is assigned, regardless of
''' whether TipoEmissao_CapRH was set.
''' </summary>
Public Overridable Property DataEmissaoCT_CapRH() As DateTime

Get
	Return _DataEmissaoCT_CapRH.Value
End Get

Set(ByVal value As DateTime)
	_DataEmissaoCT_CapRH = value
End Set

End Property

Public Overridable Property OcorrenciaSefip_CapRH() As String

Get
	Return _OcorrenciaSefip_CapRH
End Get

Set(ByVal value As String)
	_OcorrenciaSefip_CapRH = value
End Set

End Property

Public Overridable Property MotivoEstabilidade_CapRh() As String

Get
	Return _MotivoEstabilidade_CapRh
End Get

Set(ByVal value As String)
	_MotivoEstabilidade_CapRh = value
End Set

End Property

''' <summary>
''' This date is stored without reference to MotivoEstabilidade_CapRh. Either can be present while
''' the other is absent, although reading this one throws when it is absent.
''' </summary>
Public Overridable Property DataTermEstab_CapRh() As DateTime

Get
	Return _DataTermEstab_CapRh.Value
End Get

Set(ByVal value As DateTime)
	_DataTermEstab_CapRh = value
End Set

End Property

Public Overridable Property NumEndBeneficio_CapRh() As Int16

Get
	Return _NumEndBeneficio_CapRh.Value
End Get

Set(ByVal value As Int16)
	_NumEndBeneficio_CapRh = value
End Set

End Property

Public Overridable Property MatriculaBeneficio_CapRh() As String

Get
	Return _MatriculaBeneficio_CapRh
End Get

Set(ByVal value As String)
	_MatriculaBeneficio_CapRh = value
End Set

End Property

Public Overridable Property RegimeJornada_CapRh() As Byte

Get
	Return _RegimeJornada_CapRh.Value
End Get

Set(ByVal value As Byte)
	_RegimeJornada_CapRh = value
End Set

End Property

''' <summary>
''' The getter throws while the field is empty; any Int32, including 0, counts as present once
''' assigned.
''' </summary>
Public Overridable Property NumHorTr_CapRh() As Int32

Get
	Return _NumHorTr_CapRh.Value
End Get

Set(ByVal value As Int32)
	_NumHorTr_CapRh = value
End Set

End Property

''' <summary>
''' A plain Boolean, so it defaults to False and reads without risk of an exception.
''' </summary>
Public Overridable Property FeriasColetivas_CapRh() As Boolean

Get
	Return _FeriasColetivas_CapRh
End Get

Set(ByVal value As Boolean)
	_FeriasColetivas_CapRh = value
End Set

End Property

''' <summary>
''' EmpAdmissao_CapRH and ObraAdmissao_CapRH are kept apart from Empresa_CapRH and Obra_CapRH.
''' Setting one pair leaves the other pair as it was.
''' </summary>
Public Overridable Property EmpAdmissao_CapRH() As Int16

Get
	Return _EmpAdmissao_CapRH.Value
End Get

Set(ByVal value As Int16)
	_EmpAdmissao_CapRH = value
End Set

End Property

Public Overridable Property ObraAdmissao_CapRH() As String

Get
	Return _ObraAdmissao_CapRH
End Get

Set(ByVal value As String)
	_ObraAdmissao_CapRH = value
End Set

End Property

Public Overridable Property BancoHora_CapRh() As Byte

Get
	Return _BancoHora_CapRh.Value
End Get

Set(ByVal value As Byte)
	_BancoHora_CapRh = value
End Set

End Property

''' <summary>
''' A plain Boolean with a default of False and no Nullable state.
''' </summary>
Public Overridable Property ContabilizaPagadora_CapRh() As Boolean

Get
	Return _ContabilizaPagadora_CapRh
End Get

Set(ByVal value As Boolean)
	_ContabilizaPagadora_CapRh = value
End Set

End Property

''' <summary>
''' A plain Byte like Funcionario_CapRH, with a default of 0 and no exception on read.
''' </summary>
Public Overridable Property IndicaCalculoIRRF_CapRh() As Byte

Get
	Return _IndicaCalculoIRRF_CapRh
End Get

Set(ByVal value As Byte)
	_IndicaCalculoIRRF_CapRh = value
End Set

End Property
        
''' <summary>
''' Cache for the column-name object. It stays Nothing until ColumnNames is first called, and each
''' instance keeps its own copy.
''' </summary>
Private _ColumnNames As _CapacitacaoRH.CapacitacaoRHColumnNames

   ''' <summary>
   ''' Creates the column-name object on the first call and returns that same object on every later
   ''' call from this instance. Callers holding the result therefore share one object per
   ''' CapacitacaoRHInfo.
   ''' </summary>
   Public Function ColumnNames() As _CapacitacaoRH.CapacitacaoRHColumnNames
	If _ColumnNames Is Nothing Then
		_ColumnNames = New _CapacitacaoRH.CapacitacaoRHColumnNames()
	End If

	Return _ColumnNames
   End Function

 End Class
