' Carries the values of one record of the _Rescisao mapping. Each Protected field is wrapped by an
' Overridable property that only reads or writes it, and the class adds no logic beyond a
' column-name object that it creates on first use. There are two ways to build an instance. The
' empty constructor leaves every field at its type default. The full constructor passes each
' argument through its property setter, so afterwards every Nullable-backed property holds a
' value. The Nullable-backed getters read .Value, so such a property must be assigned before it is
' read. Properties over plain fields return their default when untouched.
#Region "Usings"

Imports System.Runtime.InteropServices
#End Region

''' <summary>
''' AutoDual makes COM generate a dual class interface from the public members, so COM clients can
''' reach these properties by late-bound dispatch or by early-bound vtable calls. That interface
''' follows member layout, so inserting, removing or reordering public members changes what
''' early-bound clients see.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RescisaoInfo
    Inherits Talledex.UAU.DAL.Info

#Region "FIELDS"

    ''' <summary>
    ''' Fields are Protected, so a derived class can read or write them directly and bypass the
    ''' Overridable properties. That is the only way shown to put a Nullable field back to empty,
    ''' because every setter here stores a value and so leaves HasValue True.
    ''' </summary>
    Protected _NumCapRH_Res As Integer
    ''' <summary>
    ''' Byte fields hold 0 to 255. With VB's default overflow checking, converting an Integer such
    ''' as 300 to Byte for the setter raises OverflowException at the conversion instead of wrapping
    ''' to 44.
    ''' </summary>
    Protected _Num_Res As Byte
    ''' <summary>
    ''' Non-nullable DateTime. On an instance built by the empty constructor it reads as
    ''' DateTime.MinValue, not as an absent value, so an unset date and a date set to that minimum
    ''' read the same.
    ''' </summary>
    Protected _DataRescisao_Res As System.DateTime
    Protected _DataAviso_Res As System.DateTime
    Protected _QtdeFerias_Res As Byte
    ''' <summary>
    ''' Double values are stored exactly as passed, with no rounding or range check. Binary floating
    ''' point applies: storing 0.1 + 0.2 here reads back as 0.30000000000000004.
    ''' </summary>
    Protected _ValorTetoINSS_Res As Double
    ''' <summary>
    ''' Nullable(Of Boolean) has three states in the field: empty, True and False. The property
    ''' exposes plain Boolean, so only True or False come back out, and an empty field makes the
    ''' getter throw.
    ''' </summary>
    Protected _IndenizacaoAviso_Res As System.Nullable(Of Boolean)
    ''' <summary>
    ''' Plain Boolean, unlike the Nullable field above. It is False on a new instance and its getter
    ''' returns the field without any check.
    ''' </summary>
    Protected _Aviso_Res As Boolean
    Protected _AvisoIndenizado_Res As Boolean
    ''' <summary>
    ''' Empty until assigned. For example, New RescisaoInfo() followed by a read of
    ''' QtdeDiasAviso_Res throws InvalidOperationException, while setting it to 30 first makes the
    ''' read return 30.
    ''' </summary>
    Protected _QtdeDiasAviso_Res As System.Nullable(Of Byte)
    Protected _IndMesConvencao_Res As Boolean
    Protected _FimContratoExperiencia_Res As Boolean
    Protected _ValorAdiantamento_Res As Double
    Protected _ValorFGTSAnt_Res As Double
    Protected _ValorFGTSMulta_Res As Double
    Protected _QtdeHoraTrab_Res As Double
    Protected _ValorSalario_Res As Double
    Protected _ValorMedias_Res As Double
    Protected _Semana_Res As System.Nullable(Of Byte)
    ''' <summary>
    ''' Nullable(Of DateTime). Unlike DataRescisao_Res, an unset value shows up as an exception on
    ''' read rather than as DateTime.MinValue.
    ''' </summary>
    Protected _DataMedia_Res As System.Nullable(Of System.DateTime)
    Protected _CalculaDSR_Res As Boolean
    Protected _NumMesesMedia_Res As System.Nullable(Of Byte)
    ''' <summary>
    ''' Nullable(Of Double) allows fractional quantities such as 1.5. The setter takes any Double,
    ''' including negatives and NaN, because nothing checks the value.
    ''' </summary>
    Protected _QtdeDiasDSR_Res As System.Nullable(Of Double)
    Protected _DescValeTrans_Res As System.Nullable(Of Boolean)
    Protected _ValorFixo_Res As Double
    Protected _PagaDecTerceiro_Res As Boolean
    ''' <summary>
    ''' String fields default to Nothing. Setters store the reference they are given, with no
    ''' trimming, length limit or null check, so a Nothing passed in stays Nothing and reads back as
    ''' Nothing without throwing.
    ''' </summary>
    Protected _CodSaqueFGTS_Res As String
    Protected _QtdeDiasFerColetivas_Res As Byte
    Protected _HorasExtras_Res As System.Nullable(Of Boolean)
    Protected _ValorMediasFerias_Res As Double
    Protected _MesAntFechado_Res As Boolean
    Protected _PagaMedia_Res As Boolean
    Protected _TodosMeses_Res As Boolean
    Protected _ValeTransSalBase_Res As Boolean
    ''' <summary>
    ''' Nullable(Of Double). It is independent of QtdeDiasUteisTrab_Res and QtdeDiasUteis_Res; none
    ''' of these fields is derived from another anywhere in this class.
    ''' </summary>
    Protected _QtdeDiasTrab_Res As System.Nullable(Of Double)
    Protected _ValorProvento_Res As Double
    Protected _ValorDesconto_Res As Double
    Protected _ValorLiquido_Res As Double
    Protected _ValorFGTS_Res As Double
    Protected _ValorTribINSS_Res As Double
    Protected _ValorTribFGTS_Res As Double
    Protected _ValorTribIRRF_Res As Double
    ''' <summary>
    ''' Nullable(Of Double). A stored 0 and an empty field differ here: 0 reads back as 0, while an
    ''' empty field throws on read.
    ''' </summary>
    Protected _QtdeFaltas_Res As System.Nullable(Of Double)
    Protected _PorcAliqIRRF_Res As Double
    Protected _QtdeHoraExt_Res As Double
    Protected _QtdeMesDecTerc_Res As Byte
    Protected _QtdeMesesFerias_Res As Byte
    Protected _ValorBaseFerias_Res As Double
    Protected _ValorBaseDecTerc_Res As Double
    Protected _ValorFGTSDecTerc_Res As Double
    Protected _Complementar_Res As System.Nullable(Of Boolean)
    ''' <summary>
    ''' Nullable(Of Integer). The property below is typed Int32, which is the same type as Integer,
    ''' so no conversion happens between them.
    ''' </summary>
    Protected _NumProc_Res As System.Nullable(Of Integer)
    Protected _ValorIndenizacaoAviso_Res As Double
    Protected _TipoRes_Res As String
    Protected _UsrCad_Res As String
    ''' <summary>
    ''' Nullable(Of DateTime) paired with the string UsrCad_Res. The two are set separately, and
    ''' neither setter fills the other.
    ''' </summary>
    Protected _DataCad_Res As System.Nullable(Of System.DateTime)
    Protected _PorcAliqInss_Res As Double
    Protected _ValorTribFGTSDecTerc_Res As Double
    Protected _PagarFGTSSefip_Res As Boolean
    Protected _ValorSalFamilia_Res As Double
    ''' <summary>
    ''' Plain Byte, while TipoSaldoSalario_Res and TipoCalculoFalta_Res are Nullable. A fresh
    ''' instance reads 0 here but throws for those two.
    ''' </summary>
    Protected _TipoResContrato_Res As Byte
    Protected _UsrGerGrrf_Res As String
    Protected _DataGerGrrf_Res As System.Nullable(Of System.DateTime)
    ''' <summary>
    ''' Nullable(Of Short). Its property is typed Int16, the same type, so values range from -32768
    ''' to 32767.
    ''' </summary>
    Protected _EmpresaProc_Res As System.Nullable(Of Short)
    Protected _ObraProc_Res As String
    Protected _DataInicAviso_Res As System.Nullable(Of System.DateTime)
    Protected _ValorRemuneracao_Res As System.Nullable(Of Double)
    Protected _QtdeRemuneracao_Res As System.Nullable(Of Double)
    Protected _DataPgto_Res As System.Nullable(Of System.DateTime)
    Protected _TipoSaldoSalario_Res As System.Nullable(Of Byte)
    Protected _TipoCalculoFalta_Res As System.Nullable(Of Byte)
    Protected _ValorProvRemuneracao_Res As System.Nullable(Of Double)
    Protected _ValorDescRemuneracao_Res As System.Nullable(Of Double)
    Protected _ValorMediasDecTerc_Res As Double
    Protected _DescValeTransEntregue_Res As System.Nullable(Of Boolean)
    Protected _QtdeDiasUteisTrab_Res As System.Nullable(Of Double)
    Protected _CAP_Res As String
    ''' <summary>
    ''' Non-nullable DateTime, unlike the other dates near it. A fresh instance reads
    ''' DateTime.MinValue here instead of throwing.
    ''' </summary>
    Protected _DataSefip_Res As System.DateTime
    Protected _ValorFGTSExtrato_Res As Double
    Protected _ValorMediasFeriasVenc_Res As Double
    Protected _UsrAprov_Res As String
    Protected _DataAprov_Res As System.Nullable(Of System.DateTime)
    Protected _Aprovada_Res As Boolean
    ''' <summary>
    ''' Nullable(Of Byte). Reading it before any assignment throws, and once set it can hold 0 to
    ''' 255.
    ''' </summary>
    Protected _Anexos_Res As System.Nullable(Of Byte)
    Protected _QtdeDiasUteis_Res As System.Nullable(Of Double)
    Protected _DataPrevistaPgto_Res As System.Nullable(Of System.DateTime)
    Protected _ValorSalBase_Res As System.Nullable(Of Double)
    Protected _CodCargo_Res As String
    Protected _NumFunc_Res As System.Nullable(Of Integer)
    Protected _DataFimAviso_Res As System.Nullable(Of System.DateTime)
    ''' <summary>
    ''' The four Byte quantities that start here are stored separately. No code in this class checks
    ''' that they add up to each other or to QtdeDiasAviso_Res.
    ''' </summary>
    Protected _QtdeAvisoPrevioTrab_Res As System.Nullable(Of Byte)
    Protected _QtdeAvisoPrevioTrabDesc_Res As System.Nullable(Of Byte)
    Protected _QtdeAvisoPrevioTrabInd_Res As System.Nullable(Of Byte)
    Protected _QtdeAvisoPrevioInd_Res As System.Nullable(Of Byte)
    Protected _CodDep_Res As String
    Protected _NumReintegracao_Res As System.Nullable(Of Integer)
    Protected _NumSeqAvPr_Res As System.Nullable(Of Integer)
    ''' <summary>
    ''' Non-nullable DateTime like DataRescisao_Res and DataAviso_Res, so it never throws on read
    ''' and defaults to DateTime.MinValue.
    ''' </summary>
    Protected _DataProjetada_Res As System.DateTime
    Protected _BaseBrutaIRRF_Res As System.Nullable(Of Double)
    Protected _VlrDedIRRFPensao_Res As System.Nullable(Of Double)
    ''' <summary>
    ''' Nullable(Of Byte). The property gives no meaning to particular values; it stores and returns
    ''' whatever Byte it is given.
    ''' </summary>
    Protected _IndicaCalculoIRRF_Res As System.Nullable(Of Byte)
    Protected _BaseBrutaIRRFDecterc_Res As System.Nullable(Of Double)
    Protected _VlrDedIRRFPensaoDecterc_Res As System.Nullable(Of Double)
    Protected _VlrDedIRRFDependente_Res As System.Nullable(Of Double)

#End Region

#Region "CONSTRUTORES"

    ''' <summary>
    ''' Leaves every field at its type default: 0 for numbers, False for Boolean, DateTime.MinValue
    ''' for non-nullable dates, Nothing for strings and empty for each Nullable field. Reading any
    ''' Nullable-backed property before setting it therefore throws InvalidOperationException.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Takes plain value types even where the backing field is Nullable, so no argument can leave a
    ''' field empty; each one is widened into its field with HasValue True. The arguments are
    ''' positional and many share a type (Boolean, Byte, Double, DateTime), so swapping two
    ''' neighbours still compiles. Named arguments make such a swap visible at the call site.
    ''' </summary>
    Public Sub New(NumCapRH_Res As Integer, Num_Res As Byte, DataRescisao_Res As DateTime, DataAviso_Res As DateTime, QtdeFerias_Res As Byte, ValorTetoINSS_Res As Double, IndenizacaoAviso_Res As Boolean, Aviso_Res As Boolean, AvisoIndenizado_Res As Boolean, QtdeDiasAviso_Res As Byte, IndMesConvencao_Res As Boolean, FimContratoExperiencia_Res As Boolean, ValorAdiantamento_Res As Double, ValorFGTSAnt_Res As Double, ValorFGTSMulta_Res As Double, QtdeHoraTrab_Res As Double, ValorSalario_Res As Double, ValorMedias_Res As Double, Semana_Res As Byte, DataMedia_Res As DateTime, CalculaDSR_Res As Boolean, NumMesesMedia_Res As Byte, QtdeDiasDSR_Res As Double, DescValeTrans_Res As Boolean, ValorFixo_Res As Double, PagaDecTerceiro_Res As Boolean, CodSaqueFGTS_Res As String, QtdeDiasFerColetivas_Res As Byte, HorasExtras_Res As Boolean, ValorMediasFerias_Res As Double, MesAntFechado_Res As Boolean, PagaMedia_Res As Boolean, TodosMeses_Res As Boolean, ValeTransSalBase_Res As Boolean, QtdeDiasTrab_Res As Double, ValorProvento_Res As Double, ValorDesconto_Res As Double, ValorLiquido_Res As Double, ValorFGTS_Res As Double, ValorTribINSS_Res As Double, ValorTribFGTS_Res As Double, ValorTribIRRF_Res As Double, QtdeFaltas_Res As Double, PorcAliqIRRF_Res As Double, QtdeHoraExt_Res As Double, QtdeMesDecTerc_Res As Byte, QtdeMesesFerias_Res As Byte, ValorBaseFerias_Res As Double, ValorBaseDecTerc_Res As Double, ValorFGTSDecTerc_Res As Double, Complementar_Res As Boolean, NumProc_Res As Integer, ValorIndenizacaoAviso_Res As Double, TipoRes_Res As String, UsrCad_Res As String, DataCad_Res As DateTime, PorcAliqInss_Res As Double, ValorTribFGTSDecTerc_Res As Double, PagarFGTSSefip_Res As Boolean, ValorSalFamilia_Res As Double, TipoResContrato_Res As Byte, UsrGerGrrf_Res As String, DataGerGrrf_Res As DateTime, EmpresaProc_Res As Short, ObraProc_Res As String, DataInicAviso_Res As DateTime, ValorRemuneracao_Res As Double, QtdeRemuneracao_Res As Double, DataPgto_Res As DateTime, TipoSaldoSalario_Res As Byte, TipoCalculoFalta_Res As Byte, ValorProvRemuneracao_Res As Double, ValorDescRemuneracao_Res As Double, ValorMediasDecTerc_Res As Double, DescValeTransEntregue_Res As Boolean, QtdeDiasUteisTrab_Res As Double, CAP_Res As String, DataSefip_Res As DateTime, ValorFGTSExtrato_Res As Double, ValorMediasFeriasVenc_Res As Double, UsrAprov_Res As String, DataAprov_Res As DateTime, Aprovada_Res As Boolean, Anexos_Res As Byte, QtdeDiasUteis_Res As Double, DataPrevistaPgto_Res As DateTime, ValorSalBase_Res As Double, CodCargo_Res As String, NumFunc_Res As Integer, DataFimAviso_Res As DateTime, QtdeAvisoPrevioTrab_Res As Byte, QtdeAvisoPrevioTrabDesc_Res As Byte, QtdeAvisoPrevioTrabInd_Res As Byte, QtdeAvisoPrevioInd_Res As Byte, CodDep_Res As String, NumReintegracao_Res As Integer, NumSeqAvPr_Res As Integer, DataProjetada_Res As DateTime, BaseBrutaIRRF_Res As Double, VlrDedIRRFPensao_Res As Double, IndicaCalculoIRRF_Res As Byte, BaseBrutaIRRFDecterc_Res As Double, VlrDedIRRFPensaoDecterc_Res As Double, VlrDedIRRFDependente_Res As Double)
        ' Assigns through the Overridable properties rather than the fields. If a derived class
        ' overrides a setter, that override runs here, inside the base constructor, before the
        ' rest of the derived constructor executes.
        Me.NumCapRH_Res = NumCapRH_Res
        Me.Num_Res = Num_Res
        Me.DataRescisao_Res = DataRescisao_Res
        Me.DataAviso_Res = DataAviso_Res
        Me.QtdeFerias_Res = QtdeFerias_Res
        Me.ValorTetoINSS_Res = ValorTetoINSS_Res
        ' A Boolean argument goes into a Nullable(Of Boolean) field. After this line
        ' IndenizacaoAviso_Res reads back True or False and no longer throws.
        Me.IndenizacaoAviso_Res = IndenizacaoAviso_Res
        Me.Aviso_Res = Aviso_Res
        Me.AvisoIndenizado_Res = AvisoIndenizado_Res
        ' A Byte parameter cannot carry a value above 255. A caller holding 365 in an Integer gets
        ' OverflowException when converting it for the call, before this constructor runs.
        Me.QtdeDiasAviso_Res = QtdeDiasAviso_Res
        Me.IndMesConvencao_Res = IndMesConvencao_Res
        Me.FimContratoExperiencia_Res = FimContratoExperiencia_Res
        Me.ValorAdiantamento_Res = ValorAdiantamento_Res
        Me.ValorFGTSAnt_Res = ValorFGTSAnt_Res
        Me.ValorFGTSMulta_Res = ValorFGTSMulta_Res
        Me.QtdeHoraTrab_Res = QtdeHoraTrab_Res
        Me.ValorSalario_Res = ValorSalario_Res
        Me.ValorMedias_Res = ValorMedias_Res
        Me.Semana_Res = Semana_Res
        Me.DataMedia_Res = DataMedia_Res
        Me.CalculaDSR_Res = CalculaDSR_Res
        Me.NumMesesMedia_Res = NumMesesMedia_Res
        Me.QtdeDiasDSR_Res = QtdeDiasDSR_Res
        Me.DescValeTrans_Res = DescValeTrans_Res
        Me.ValorFixo_Res = ValorFixo_Res
        Me.PagaDecTerceiro_Res = PagaDecTerceiro_Res
        ' String arguments are stored as given. Nothing passed here stays Nothing, and later reads
        ' return Nothing rather than throwing.
        Me.CodSaqueFGTS_Res = CodSaqueFGTS_Res
        Me.QtdeDiasFerColetivas_Res = QtdeDiasFerColetivas_Res
        Me.HorasExtras_Res = HorasExtras_Res
        Me.ValorMediasFerias_Res = ValorMediasFerias_Res
        Me.MesAntFechado_Res = MesAntFechado_Res
        Me.PagaMedia_Res = PagaMedia_Res
        Me.TodosMeses_Res = TodosMeses_Res
        Me.ValeTransSalBase_Res = ValeTransSalBase_Res
        Me.QtdeDiasTrab_Res = QtdeDiasTrab_Res
        Me.ValorProvento_Res = ValorProvento_Res
        Me.ValorDesconto_Res = ValorDesconto_Res
        Me.ValorLiquido_Res = ValorLiquido_Res
        Me.ValorFGTS_Res = ValorFGTS_Res
        Me.ValorTribINSS_Res = ValorTribINSS_Res
        Me.ValorTribFGTS_Res = ValorTribFGTS_Res
        Me.ValorTribIRRF_Res = ValorTribIRRF_Res
        ' After this assignment QtdeFaltas_Res holds a value even when the caller passed 0, so 0
        ' here means zero, not unset.
        Me.QtdeFaltas_Res = QtdeFaltas_Res
        Me.PorcAliqIRRF_Res = PorcAliqIRRF_Res
        Me.QtdeHoraExt_Res = QtdeHoraExt_Res
        Me.QtdeMesDecTerc_Res = QtdeMesDecTerc_Res
        Me.QtdeMesesFerias_Res = QtdeMesesFerias_Res
        Me.ValorBaseFerias_Res = ValorBaseFerias_Res
        Me.ValorBaseDecTerc_Res = ValorBaseDecTerc_Res
        Me.ValorFGTSDecTerc_Res = ValorFGTSDecTerc_Res
        ' Complementar_Res and NumProc_Res are both Nullable in their fields. The constructor
        ' fills both, so an instance built this way cannot represent them as absent.
        Me.Complementar_Res = Complementar_Res
        Me.NumProc_Res = NumProc_Res
        Me.ValorIndenizacaoAviso_Res = ValorIndenizacaoAviso_Res
        Me.TipoRes_Res = TipoRes_Res
        Me.UsrCad_Res = UsrCad_Res
        Me.DataCad_Res = DataCad_Res
        Me.PorcAliqInss_Res = PorcAliqInss_Res
        Me.ValorTribFGTSDecTerc_Res = ValorTribFGTSDecTerc_Res
        Me.PagarFGTSSefip_Res = PagarFGTSSefip_Res
        Me.ValorSalFamilia_Res = ValorSalFamilia_Res
        Me.TipoResContrato_Res = TipoResContrato_Res
        Me.UsrGerGrrf_Res = UsrGerGrrf_Res
        Me.DataGerGrrf_Res = DataGerGrrf_Res
        ' Short argument into a Nullable(Of Short) field. Int16 and Short are the same type, so
        ' the property setter takes it without conversion.
        Me.EmpresaProc_Res = EmpresaProc_Res
        Me.ObraProc_Res = ObraProc_Res
        Me.DataInicAviso_Res = DataInicAviso_Res
        Me.ValorRemuneracao_Res = ValorRemuneracao_Res
        Me.QtdeRemuneracao_Res = QtdeRemuneracao_Res
        Me.DataPgto_Res = DataPgto_Res
        Me.TipoSaldoSalario_Res = TipoSaldoSalario_Res
        Me.TipoCalculoFalta_Res = TipoCalculoFalta_Res
        Me.ValorProvRemuneracao_Res = ValorProvRemuneracao_Res
        Me.ValorDescRemuneracao_Res = ValorDescRemuneracao_Res
        Me.ValorMediasDecTerc_Res = ValorMediasDecTerc_Res
        Me.DescValeTransEntregue_Res = DescValeTransEntregue_Res
        Me.QtdeDiasUteisTrab_Res = QtdeDiasUteisTrab_Res
        Me.CAP_Res = CAP_Res
        ' DataSefip_Res has a non-nullable field, so a DateTime.MinValue arriving here looks the
        ' same as a date that was never set.
        Me.DataSefip_Res = DataSefip_Res
        Me.ValorFGTSExtrato_Res = ValorFGTSExtrato_Res
        Me.ValorMediasFeriasVenc_Res = ValorMediasFeriasVenc_Res
        Me.UsrAprov_Res = UsrAprov_Res
        Me.DataAprov_Res = DataAprov_Res
        Me.Aprovada_Res = Aprovada_Res
        Me.Anexos_Res = Anexos_Res
        Me.QtdeDiasUteis_Res = QtdeDiasUteis_Res
        Me.DataPrevistaPgto_Res = DataPrevistaPgto_Res
        Me.ValorSalBase_Res = ValorSalBase_Res
        Me.CodCargo_Res = CodCargo_Res
        Me.NumFunc_Res = NumFunc_Res
        Me.DataFimAviso_Res = DataFimAviso_Res
        Me.QtdeAvisoPrevioTrab_Res = QtdeAvisoPrevioTrab_Res
        Me.QtdeAvisoPrevioTrabDesc_Res = QtdeAvisoPrevioTrabDesc_Res
        Me.QtdeAvisoPrevioTrabInd_Res = QtdeAvisoPrevioTrabInd_Res
        Me.QtdeAvisoPrevioInd_Res = QtdeAvisoPrevioInd_Res
        Me.CodDep_Res = CodDep_Res
        Me.NumReintegracao_Res = NumReintegracao_Res
        Me.NumSeqAvPr_Res = NumSeqAvPr_Res
        Me.DataProjetada_Res = DataProjetada_Res
        Me.BaseBrutaIRRF_Res = BaseBrutaIRRF_Res
        Me.VlrDedIRRFPensao_Res = VlrDedIRRFPensao_Res
        Me.IndicaCalculoIRRF_Res = IndicaCalculoIRRF_Res
        Me.BaseBrutaIRRFDecterc_Res = BaseBrutaIRRFDecterc_Res
        Me.VlrDedIRRFPensaoDecterc_Res = VlrDedIRRFPensaoDecterc_Res
        ' Last assignment. Nothing in this constructor reads a property back, so the order of
        ' these lines does not change the result, unless a derived setter override reads other
        ' properties.
        Me.VlrDedIRRFDependente_Res = VlrDedIRRFDependente_Res
    End Sub

#End Region

#Region "PROPRIEDADES"

    ''' <summary>
    ''' Every property in this region has the same shape: Overridable, with a getter that returns
    ''' the backing field and a setter that stores into it. None of them validates, notifies of
    ''' changes or tracks edits.
    ''' </summary>
    Overridable Property NumCapRH_Res As Int32
        Get
            Return _NumCapRH_Res
        End Get
        Set(ByVal value As Int32)
            _NumCapRH_Res = value
        End Set
    End Property
    ''' <summary>
    ''' Byte property over a plain Byte field. It returns 0 on a fresh instance, and values from
    ''' wider types must fit 0 to 255 before the call.
    ''' </summary>
    Overridable Property Num_Res As Byte
        Get
            Return _Num_Res
        End Get
        Set(ByVal value As Byte)
            _Num_Res = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the field directly, so an unset value comes back as DateTime.MinValue and callers
    ''' must treat that value as the unset marker themselves.
    ''' </summary>
    Overridable Property DataRescisao_Res As System.DateTime
        Get
            Return _DataRescisao_Res
        End Get
        Set(ByVal value As System.DateTime)
            _DataRescisao_Res = value
        End Set
    End Property
    Overridable Property DataAviso_Res As System.DateTime
        Get
            Return _DataAviso_Res
        End Get
        Set(ByVal value As System.DateTime)
            _DataAviso_Res = value
        End Set
    End Property
    Overridable Property QtdeFerias_Res As Byte
        Get
            Return _QtdeFerias_Res
        End Get
        Set(ByVal value As Byte)
            _QtdeFerias_Res = value
        End Set
    End Property
    Overridable Property ValorTetoINSS_Res As Double
        Get
            Return _ValorTetoINSS_Res
        End Get
        Set(ByVal value As Double)
            _ValorTetoINSS_Res = value
        End Set
    End Property
    ''' <summary>
    ''' The getter reads .Value, so it throws InvalidOperationException while the field is empty.
    ''' The setter wraps the Boolean and leaves HasValue True. To tell unset from False, a derived
    ''' class has to read _IndenizacaoAviso_Res directly.
    ''' </summary>
    Overridable Property IndenizacaoAviso_Res As Boolean
        Get
            Return _IndenizacaoAviso_Res.Value
        End Get
        Set(ByVal value As Boolean)
            _IndenizacaoAviso_Res = value
        End Set
    End Property
    Overridable Property Aviso_Res As Boolean
        Get
            Return _Aviso_Res
        End Get
        Set(ByVal value As Boolean)
            _Aviso_Res = value
        End Set
    End Property
    ''' <summary>
    ''' A plain Boolean, independent of IndenizacaoAviso_Res and Aviso_Res. Setting one of the three
    ''' does not change the others.
    ''' </summary>
    Overridable Property AvisoIndenizado_Res As Boolean
        Get
            Return _AvisoIndenizado_Res
        End Get
        Set(ByVal value As Boolean)
            _AvisoIndenizado_Res = value
        End Set
    End Property
    ''' <summary>
    ''' Byte getter over Nullable(Of Byte). It returns 0 only when 0 was assigned; when nothing was
    ''' assigned it throws rather than returning 0.
    ''' </summary>
    Overridable Property QtdeDiasAviso_Res As Byte
        Get
            Return _QtdeDiasAviso_Res.Value
        End Get
        Set(ByVal value As Byte)
            _QtdeDiasAviso_Res = value
        End Set
    End Property
    Overridable Property IndMesConvencao_Res As Boolean
        Get
            Return _IndMesConvencao_Res
        End Get
        Set(ByVal value As Boolean)
            _IndMesConvencao_Res = value
        End Set
    End Property
    Overridable Property FimContratoExperiencia_Res As Boolean
        Get
            Return _FimContratoExperiencia_Res
        End Get
        Set(ByVal value As Boolean)
            _FimContratoExperiencia_Res = value
        End Set
    End Property
    Overridable Property ValorAdiantamento_Res As Double
        Get
            Return _ValorAdiantamento_Res
        End Get
        Set(ByVal value As Double)
            _ValorAdiantamento_Res = value
        End Set
    End Property
    Overridable Property ValorFGTSAnt_Res As Double
        Get
            Return _ValorFGTSAnt_Res
        End Get
        Set(ByVal value As Double)
            _ValorFGTSAnt_Res = value
        End Set
    End Property
    Overridable Property ValorFGTSMulta_Res As Double
        Get
            Return _ValorFGTSMulta_Res
        End Get
        Set(ByVal value As Double)
            _ValorFGTSMulta_Res = value
        End Set
    End Property
    Overridable Property QtdeHoraTrab_Res As Double
        Get
            Return _QtdeHoraTrab_Res
        End Get
        Set(ByVal value As Double)
            _QtdeHoraTrab_Res = value
        End Set
    End Property
    Overridable Property ValorSalario_Res As Double
        Get
            Return _ValorSalario_Res
        End Get
        Set(ByVal value As Double)
            _ValorSalario_Res = value
        End Set
    End Property
    Overridable Property ValorMedias_Res As Double
        Get
            Return _ValorMedias_Res
        End Get
        Set(ByVal value As Double)
            _ValorMedias_Res = value
        End Set
    End Property
    ''' <summary>
    ''' Example: New RescisaoInfo() with Semana_Res = 2 reads back 2. Without that assignment the
    ''' same read throws, because the field is still empty.
    ''' </summary>
    Overridable Property Semana_Res As Byte
        Get
            Return _Semana_Res.Value
        End Get
        Set(ByVal value As Byte)
            _Semana_Res = value
        End Set
    End Property
    ''' <summary>
    ''' Returns a DateTime taken from Nullable(Of DateTime).Value. There is no fallback to
    ''' DateTime.MinValue as there is for the non-nullable dates.
    ''' </summary>
    Overridable Property DataMedia_Res As System.DateTime
        Get
            Return _DataMedia_Res.Value
        End Get
        Set(ByVal value As System.DateTime)
            _DataMedia_Res = value
        End Set
    End Property
    Overridable Property CalculaDSR_Res As Boolean
        Get
            Return _CalculaDSR_Res
        End Get
        Set(ByVal value As Boolean)
            _CalculaDSR_Res = value
        End Set
    End Property
    ''' <summary>
    ''' Byte over Nullable(Of Byte). The empty-constructor path needs an explicit assignment before
    ''' any code reads it.
    ''' </summary>
    Overridable Property NumMesesMedia_Res As Byte
        Get
            Return _NumMesesMedia_Res.Value
        End Get
        Set(ByVal value As Byte)
            _NumMesesMedia_Res = value
        End Set
    End Property
    ''' <summary>
    ''' Stores the Double as given. Setting 4.5 reads back 4.5, and nothing rounds it to whole days.
    ''' </summary>
    Overridable Property QtdeDiasDSR_Res As Double
        Get
            Return _QtdeDiasDSR_Res.Value
        End Get
        Set(ByVal value As Double)
            _QtdeDiasDSR_Res = value
        End Set
    End Property
    Overridable Property DescValeTrans_Res As Boolean
        Get
            Return _DescValeTrans_Res.Value
        End Get
        Set(ByVal value As Boolean)
            _DescValeTrans_Res = value
        End Set
    End Property
    Overridable Property ValorFixo_Res As Double
        Get
            Return _ValorFixo_Res
        End Get
        Set(ByVal value As Double)
            _ValorFixo_Res = value
        End Set
    End Property
    Overridable Property PagaDecTerceiro_Res As Boolean
        Get
            Return _PagaDecTerceiro_Res
        End Get
        Set(ByVal value As Boolean)
            _PagaDecTerceiro_Res = value
        End Set
    End Property
    ''' <summary>
    ''' Plain string property. An unassigned value reads as Nothing, so callers that concatenate or
    ''' compare it must handle Nothing.
    ''' </summary>
    Overridable Property CodSaqueFGTS_Res As String
        Get
            Return _CodSaqueFGTS_Res
        End Get
        Set(ByVal value As String)
            _CodSaqueFGTS_Res = value
        End Set
    End Property
    Overridable Property QtdeDiasFerColetivas_Res As Byte
        Get
            Return _QtdeDiasFerColetivas_Res
        End Get
        Set(ByVal value As Byte)
            _QtdeDiasFerColetivas_Res = value
        End Set
    End Property
    Overridable Property HorasExtras_Res As Boolean
        Get
            Return _HorasExtras_Res.Value
        End Get
        Set(ByVal value As Boolean)
            _HorasExtras_Res = value
        End Set
    End Property
    Overridable Property ValorMediasFerias_Res As Double
        Get
            Return _ValorMediasFerias_Res
        End Get
        Set(ByVal value As Double)
            _ValorMediasFerias_Res = value
        End Set
    End Property
    Overridable Property MesAntFechado_Res As Boolean
        Get
            Return _MesAntFechado_Res
        End Get
        Set(ByVal value As Boolean)
            _MesAntFechado_Res = value
        End Set
    End Property
    Overridable Property PagaMedia_Res As Boolean
        Get
            Return _PagaMedia_Res
        End Get
        Set(ByVal value As Boolean)
            _PagaMedia_Res = value
        End Set
    End Property
    Overridable Property TodosMeses_Res As Boolean
        Get
            Return _TodosMeses_Res
        End Get
        Set(ByVal value As Boolean)
            _TodosMeses_Res = value
        End Set
    End Property
    Overridable Property ValeTransSalBase_Res As Boolean
        Get
            Return _ValeTransSalBase_Res
        End Get
        Set(ByVal value As Boolean)
            _ValeTransSalBase_Res = value
        End Set
    End Property
    ''' <summary>
    ''' A Double over a Nullable field, so fractions such as 15.5 are kept. Reading it throws until
    ''' a value has been stored.
    ''' </summary>
    Overridable Property QtdeDiasTrab_Res As Double
        Get
            Return _QtdeDiasTrab_Res.Value
        End Get
        Set(ByVal value As Double)
            _QtdeDiasTrab_Res = value
        End Set
    End Property
    Overridable Property ValorProvento_Res As Double
        Get
            Return _ValorProvento_Res
        End Get
        Set(ByVal value As Double)
            _ValorProvento_Res = value
        End Set
    End Property
    Overridable Property ValorDesconto_Res As Double
        Get
            Return _ValorDesconto_Res
        End Get
        Set(ByVal value As Double)
            _ValorDesconto_Res = value
        End Set
    End Property
    ''' <summary>
    ''' Stored independently of ValorProvento_Res and ValorDesconto_Res; nothing here recomputes it.
    ''' Setting proventos to 1000 and descontos to 250 leaves ValorLiquido_Res at its last assigned
    ''' value (0 on a new instance), not 750.
    ''' </summary>
    Overridable Property ValorLiquido_Res As Double
        Get
            Return _ValorLiquido_Res
        End Get
        Set(ByVal value As Double)
            _ValorLiquido_Res = value
        End Set
    End Property
    Overridable Property ValorFGTS_Res As Double
        Get
            Return _ValorFGTS_Res
        End Get
        Set(ByVal value As Double)
            _ValorFGTS_Res = value
        End Set
    End Property
    Overridable Property ValorTribINSS_Res As Double
        Get
            Return _ValorTribINSS_Res
        End Get
        Set(ByVal value As Double)
            _ValorTribINSS_Res = value
        End Set
    End Property
    Overridable Property ValorTribFGTS_Res As Double
        Get
            Return _ValorTribFGTS_Res
        End Get
        Set(ByVal value As Double)
            _ValorTribFGTS_Res = value
        End Set
    End Property
    Overridable Property ValorTribIRRF_Res As Double
        Get
            Return _ValorTribIRRF_Res
        End Get
        Set(ByVal value As Double)
            _ValorTribIRRF_Res = value
        End Set
    End Property
    ''' <summary>
    ''' Getter over Nullable(Of Double). Once set, it returns the stored amount, for example 2.5
    ''' after QtdeFaltas_Res = 2.5.
    ''' </summary>
    Overridable Property QtdeFaltas_Res As Double
        Get
            Return _QtdeFaltas_Res.Value
        End Get
        Set(ByVal value As Double)
            _QtdeFaltas_Res = value
        End Set
    End Property
    Overridable Property PorcAliqIRRF_Res As Double
        Get
            Return _PorcAliqIRRF_Res
        End Get
        Set(ByVal value As Double)
            _PorcAliqIRRF_Res = value
        End Set
    End Property
    Overridable Property QtdeHoraExt_Res As Double
        Get
            Return _QtdeHoraExt_Res
        End Get
        Set(ByVal value As Double)
            _QtdeHoraExt_Res = value
        End Set
    End Property
    Overridable Property QtdeMesDecTerc_Res As Byte
        Get
            Return _QtdeMesDecTerc_Res
        End Get
        Set(ByVal value As Byte)
            _QtdeMesDecTerc_Res = value
        End Set
    End Property
    Overridable Property QtdeMesesFerias_Res As Byte
        Get
            Return _QtdeMesesFerias_Res
        End Get
        Set(ByVal value As Byte)
            _QtdeMesesFerias_Res = value
        End Set
    End Property
    Overridable Property ValorBaseFerias_Res As Double
        Get
            Return _ValorBaseFerias_Res
        End Get
        Set(ByVal value As Double)
            _ValorBaseFerias_Res = value
        End Set
    End Property
    Overridable Property ValorBaseDecTerc_Res As Double
        Get
            Return _ValorBaseDecTerc_Res
        End Get
        Set(ByVal value As Double)
            _ValorBaseDecTerc_Res = value
        End Set
    End Property
    Overridable Property ValorFGTSDecTerc_Res As Double
        Get
            Return _ValorFGTSDecTerc_Res
        End Get
        Set(ByVal value As Double)
            _ValorFGTSDecTerc_Res = value
        End Set
    End Property
    ''' <summary>
    ''' Boolean over Nullable(Of Boolean). A fresh instance throws here, but one built with the full
    ''' constructor returns the value passed.
    ''' </summary>
    Overridable Property Complementar_Res As Boolean
        Get
            Return _Complementar_Res.Value
        End Get
        Set(ByVal value As Boolean)
            _Complementar_Res = value
        End Set
    End Property
    ''' <summary>
    ''' Typed Int32 over Nullable(Of Integer). A caller passing a Long above 2147483647 gets
    ''' OverflowException at the conversion.
    ''' </summary>
    Overridable Property NumProc_Res As Int32
        Get
            Return _NumProc_Res.Value
        End Get
        Set(ByVal value As Int32)
            _NumProc_Res = value
        End Set
    End Property
    Overridable Property ValorIndenizacaoAviso_Res As Double
        Get
            Return _ValorIndenizacaoAviso_Res
        End Get
        Set(ByVal value As Double)
            _ValorIndenizacaoAviso_Res = value
        End Set
    End Property
    Overridable Property TipoRes_Res As String
        Get
            Return _TipoRes_Res
        End Get
        Set(ByVal value As String)
            _TipoRes_Res = value
        End Set
    End Property
    Overridable Property UsrCad_Res As String
        Get
            Return _UsrCad_Res
        End Get
        Set(ByVal value As String)
            _UsrCad_Res = value
        End Set
    End Property
    ''' <summary>
    ''' Throws until set. UsrCad_Res, the string beside it, returns Nothing in the same unset state
    ''' instead of throwing.
    ''' </summary>
    Overridable Property DataCad_Res As System.DateTime
        Get
            Return _DataCad_Res.Value
        End Get
        Set(ByVal value As System.DateTime)
            _DataCad_Res = value
        End Set
    End Property
    Overridable Property PorcAliqInss_Res As Double
        Get
            Return _PorcAliqInss_Res
        End Get
        Set(ByVal value As Double)
            _PorcAliqInss_Res = value
        End Set
    End Property
    Overridable Property ValorTribFGTSDecTerc_Res As Double
        Get
            Return _ValorTribFGTSDecTerc_Res
        End Get
        Set(ByVal value As Double)
            _ValorTribFGTSDecTerc_Res = value
        End Set
    End Property
    Overridable Property PagarFGTSSefip_Res As Boolean
        Get
            Return _PagarFGTSSefip_Res
        End Get
        Set(ByVal value As Boolean)
            _PagarFGTSSefip_Res = value
        End Set
    End Property
    Overridable Property ValorSalFamilia_Res As Double
        Get
            Return _ValorSalFamilia_Res
        End Get
        Set(ByVal value As Double)
            _ValorSalFamilia_Res = value
        End Set
    End Property
    Overridable Property TipoResContrato_Res As Byte
        Get
            Return _TipoResContrato_Res
        End Get
        Set(ByVal value As Byte)
            _TipoResContrato_Res = value
        End Set
    End Property
    Overridable Property UsrGerGrrf_Res As String
        Get
            Return _UsrGerGrrf_Res
        End Get
        Set(ByVal value As String)
            _UsrGerGrrf_Res = value
        End Set
    End Property
    Overridable Property DataGerGrrf_Res As System.DateTime
        Get
            Return _DataGerGrrf_Res.Value
        End Get
        Set(ByVal value As System.DateTime)
            _DataGerGrrf_Res = value
        End Set
    End Property
    ''' <summary>
    ''' Int16 over Nullable(Of Short). Values outside -32768 to 32767 fail at the caller's
    ''' conversion, not in this setter.
    ''' </summary>
    Overridable Property EmpresaProc_Res As Int16
        Get
            Return _EmpresaProc_Res.Value
        End Get
        Set(ByVal value As Int16)
            _EmpresaProc_Res = value
        End Set
    End Property
    Overridable Property ObraProc_Res As String
        Get
            Return _ObraProc_Res
        End Get
        Set(ByVal value As String)
            _ObraProc_Res = value
        End Set
    End Property
    Overridable Property DataInicAviso_Res As System.DateTime
        Get
            Return _DataInicAviso_Res.Value
        End Get
        Set(ByVal value As System.DateTime)
            _DataInicAviso_Res = value
        End Set
    End Property
    ''' <summary>
    ''' ValorRemuneracao_Res and QtdeRemuneracao_Res are separate Nullable Doubles. Neither one is
    ''' multiplied by or derived from the other here.
    ''' </summary>
    Overridable Property ValorRemuneracao_Res As Double
        Get
            Return _ValorRemuneracao_Res.Value
        End Get
        Set(ByVal value As Double)
            _ValorRemuneracao_Res = value
        End Set
    End Property
    Overridable Property QtdeRemuneracao_Res As Double
        Get
            Return _QtdeRemuneracao_Res.Value
        End Get
        Set(ByVal value As Double)
            _QtdeRemuneracao_Res = value
        End Set
    End Property
    Overridable Property DataPgto_Res As System.DateTime
        Get
            Return _DataPgto_Res.Value
        End Get
        Set(ByVal value As System.DateTime)
            _DataPgto_Res = value
        End Set
    End Property
    Overridable Property TipoSaldoSalario_Res As Byte
        Get
            Return _TipoSaldoSalario_Res.Value
        End Get
        Set(ByVal value As Byte)
            _TipoSaldoSalario_Res = value
        End Set
    End Property
    Overridable Property TipoCalculoFalta_Res As Byte
        Get
            Return _TipoCalculoFalta_Res.Value
        End Get
        Set(ByVal value As Byte)
            _TipoCalculoFalta_Res = value
        End Set
    End Property
    Overridable Property ValorProvRemuneracao_Res As Double
        Get
            Return _ValorProvRemuneracao_Res.Value
        End Get
        Set(ByVal value As Double)
            _ValorProvRemuneracao_Res = value
        End Set
    End Property
    Overridable Property ValorDescRemuneracao_Res As Double
        Get
            Return _ValorDescRemuneracao_Res.Value
        End Get
        Set(ByVal value As Double)
            _ValorDescRemuneracao_Res = value
        End Set
    End Property
    Overridable Property ValorMediasDecTerc_Res As Double
        Get
            Return _ValorMediasDecTerc_Res
        End Get
        Set(ByVal value As Double)
            _ValorMediasDecTerc_Res = value
        End Set
    End Property
    Overridable Property DescValeTransEntregue_Res As Boolean
        Get
            Return _DescValeTransEntregue_Res.Value
        End Get
        Set(ByVal value As Boolean)
            _DescValeTransEntregue_Res = value
        End Set
    End Property
    Overridable Property QtdeDiasUteisTrab_Res As Double
        Get
            Return _QtdeDiasUteisTrab_Res.Value
        End Get
        Set(ByVal value As Double)
            _QtdeDiasUteisTrab_Res = value
        End Set
    End Property
    Overridable Property CAP_Res As String
        Get
            Return _CAP_Res
        End Get
        Set(ByVal value As String)
            _CAP_Res = value
        End Set
    End Property
    ''' <summary>
    ''' Over a non-nullable field, so unlike DataPgto_Res and DataPrevistaPgto_Res it reads without
    ''' throwing and gives DateTime.MinValue when unset.
    ''' </summary>
    Overridable Property DataSefip_Res As System.DateTime
        Get
            Return _DataSefip_Res
        End Get
        Set(ByVal value As System.DateTime)
            _DataSefip_Res = value
        End Set
    End Property
    Overridable Property ValorFGTSExtrato_Res As Double
        Get
            Return _ValorFGTSExtrato_Res
        End Get
        Set(ByVal value As Double)
            _ValorFGTSExtrato_Res = value
        End Set
    End Property
    Overridable Property ValorMediasFeriasVenc_Res As Double
        Get
            Return _ValorMediasFeriasVenc_Res
        End Get
        Set(ByVal value As Double)
            _ValorMediasFeriasVenc_Res = value
        End Set
    End Property
    Overridable Property UsrAprov_Res As String
        Get
            Return _UsrAprov_Res
        End Get
        Set(ByVal value As String)
            _UsrAprov_Res = value
        End Set
    End Property
    ''' <summary>
    ''' Aprovada_Res and DataAprov_Res are independent. Setting Aprovada_Res to True does not fill
    ''' DataAprov_Res, whose getter still throws until it is assigned.
    ''' </summary>
    Overridable Property DataAprov_Res As System.DateTime
        Get
            Return _DataAprov_Res.Value
        End Get
        Set(ByVal value As System.DateTime)
            _DataAprov_Res = value
        End Set
    End Property
    Overridable Property Aprovada_Res As Boolean
        Get
            Return _Aprovada_Res
        End Get
        Set(ByVal value As Boolean)
            _Aprovada_Res = value
        End Set
    End Property
    ''' <summary>
    ''' Byte over Nullable(Of Byte). The empty and zero states differ in the field, but only the
    ''' zero state can be read through this property.
    ''' </summary>
    Overridable Property Anexos_Res As Byte
        Get
            Return _Anexos_Res.Value
        End Get
        Set(ByVal value As Byte)
            _Anexos_Res = value
        End Set
    End Property
    Overridable Property QtdeDiasUteis_Res As Double
        Get
            Return _QtdeDiasUteis_Res.Value
        End Get
        Set(ByVal value As Double)
            _QtdeDiasUteis_Res = value
        End Set
    End Property
    Overridable Property DataPrevistaPgto_Res As System.DateTime
        Get
            Return _DataPrevistaPgto_Res.Value
        End Get
        Set(ByVal value As System.DateTime)
            _DataPrevistaPgto_Res = value
        End Set
    End Property
    Overridable Property ValorSalBase_Res As Double
        Get
            Return _ValorSalBase_Res.Value
        End Get
        Set(ByVal value As Double)
            _ValorSalBase_Res = value
        End Set
    End Property
    Overridable Property CodCargo_Res As String
        Get
            Return _CodCargo_Res
        End Get
        Set(ByVal value As String)
            _CodCargo_Res = value
        End Set
    End Property
    ''' <summary>
    ''' Int32 over Nullable(Of Integer). Reading before assignment throws, so code that copies one
    ''' instance into another must first check the source was populated.
    ''' </summary>
    Overridable Property NumFunc_Res As Int32
        Get
            Return _NumFunc_Res.Value
        End Get
        Set(ByVal value As Int32)
            _NumFunc_Res = value
        End Set
    End Property
    Overridable Property DataFimAviso_Res As System.DateTime
        Get
            Return _DataFimAviso_Res.Value
        End Get
        Set(ByVal value As System.DateTime)
            _DataFimAviso_Res = value
        End Set
    End Property
    ''' <summary>
    ''' The four Byte properties that start here can each be set alone. No code in this class checks
    ''' them against QtdeDiasAviso_Res, so for example 10 + 20 need not equal 30.
    ''' </summary>
    Overridable Property QtdeAvisoPrevioTrab_Res As Byte
        Get
            Return _QtdeAvisoPrevioTrab_Res.Value
        End Get
        Set(ByVal value As Byte)
            _QtdeAvisoPrevioTrab_Res = value
        End Set
    End Property
    Overridable Property QtdeAvisoPrevioTrabDesc_Res As Byte
        Get
            Return _QtdeAvisoPrevioTrabDesc_Res.Value
        End Get
        Set(ByVal value As Byte)
            _QtdeAvisoPrevioTrabDesc_Res = value
        End Set
    End Property
    Overridable Property QtdeAvisoPrevioTrabInd_Res As Byte
        Get
            Return _QtdeAvisoPrevioTrabInd_Res.Value
        End Get
        Set(ByVal value As Byte)
            _QtdeAvisoPrevioTrabInd_Res = value
        End Set
    End Property
    Overridable Property QtdeAvisoPrevioInd_Res As Byte
        Get
            Return _QtdeAvisoPrevioInd_Res.Value
        End Get
        Set(ByVal value As Byte)
            _QtdeAvisoPrevioInd_Res = value
        End Set
    End Property
    Overridable Property CodDep_Res As String
        Get
            Return _CodDep_Res
        End Get
        Set(ByVal value As String)
            _CodDep_Res = value
        End Set
    End Property
    Overridable Property NumReintegracao_Res As Int32
        Get
            Return _NumReintegracao_Res.Value
        End Get
        Set(ByVal value As Int32)
            _NumReintegracao_Res = value
        End Set
    End Property
    Overridable Property NumSeqAvPr_Res As Int32
        Get
            Return _NumSeqAvPr_Res.Value
        End Get
        Set(ByVal value As Int32)
            _NumSeqAvPr_Res = value
        End Set
    End Property
    ''' <summary>
    ''' Non-nullable DateTime that reads DateTime.MinValue when never set. It is the last date here
    ''' that behaves this way.
    ''' </summary>
    Overridable Property DataProjetada_Res As System.DateTime
        Get
            Return _DataProjetada_Res
        End Get
        Set(ByVal value As System.DateTime)
            _DataProjetada_Res = value
        End Set
    End Property
    Overridable Property BaseBrutaIRRF_Res As Double
        Get
            Return _BaseBrutaIRRF_Res.Value
        End Get
        Set(ByVal value As Double)
            _BaseBrutaIRRF_Res = value
        End Set
    End Property
    Overridable Property VlrDedIRRFPensao_Res As Double
        Get
            Return _VlrDedIRRFPensao_Res.Value
        End Get
        Set(ByVal value As Double)
            _VlrDedIRRFPensao_Res = value
        End Set
    End Property
    ''' <summary>
    ''' Byte over Nullable(Of Byte). Any value from 0 to 255 is stored as is, with no check on which
    ''' values the rest of the program expects.
    ''' </summary>
    Overridable Property IndicaCalculoIRRF_Res As Byte
        Get
            Return _IndicaCalculoIRRF_Res.Value
        End Get
        Set(ByVal value As Byte)
            _IndicaCalculoIRRF_Res = value
        End Set
    End Property
    Overridable Property BaseBrutaIRRFDecterc_Res As Double
        Get
            Return _BaseBrutaIRRFDecterc_Res.Value
        End Get
        Set(ByVal value As Double)
            _BaseBrutaIRRFDecterc_Res = value
        End Set
    End Property
    Overridable Property VlrDedIRRFPensaoDecterc_Res As Double
        Get
            Return _VlrDedIRRFPensaoDecterc_Res.Value
        End Get
        Set(ByVal value As Double)
            _VlrDedIRRFPensaoDecterc_Res = value
        End Set
    End Property
    ''' <summary>
    ''' Last Nullable-backed property. Like the rest, it throws on read until set, and the full
    ''' constructor always sets it.
    ''' </summary>
    Overridable Property VlrDedIRRFDependente_Res As Double
        Get
            Return _VlrDedIRRFDependente_Res.Value
        End Get
        Set(ByVal value As Double)
            _VlrDedIRRFDependente_Res = value
        End Set
    End Property

    ''' <summary>
    ''' Retorna o nome do campo dentro da tabela a qual foi mapeada
    ''' </summary>
    Public Overloads Function ColumnNames() As _Rescisao.RescisaoColumnNames
        ' A Static local in an instance method keeps one copy per RescisaoInfo, not one shared
        ' by all instances. Because this member is declared Overloads, not Overrides, a call
        ' made through an Talledex.UAU.DAL.Info reference does not reach it.
        Static cnq As _Rescisao.RescisaoColumnNames
        ' The first call on an instance finds cnq Is Nothing and creates the object. Later calls
        ' on the same instance skip construction and reuse it.
        If (cnq Is Nothing) Then cnq = New _Rescisao.RescisaoColumnNames
        ' Hands back the same reference on every call rather than a new object, so two calls on
        ' one instance compare equal with Is.
        Return cnq
    End Function

#End Region

End Class
