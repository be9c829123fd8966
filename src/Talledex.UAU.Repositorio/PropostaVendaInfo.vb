' Holds one sales proposal record as a set of typed values, exposes it to COM, and lets callers
' fetch a column-names object. An instance is filled either by the empty constructor plus property
' setters, or by the full constructor, which sends every argument through its property. Each
' public property reads and writes a Protected backing field and does no checking or conversion.
' Many fields are Nullable while their properties use the plain type, so those getters return the
' stored value only after it has been assigned and throw while the field is empty. ColumnNames
' keeps one names object per instance and reuses it.
Imports Talledex.UAU.DAL


''' <summary>
''' AutoDual makes COM generate a dual class interface from the public members of this class, so COM
''' clients can call these properties late-bound or early-bound. The layout that early-bound clients
''' depend on follows the set and order of public members, so adding, removing or reordering
''' properties changes what those clients see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class PropostaVendaInfo
    Inherits Info

    ''' <summary>
    ''' Sets nothing. Numeric fields stay 0, Booleans stay False, the plain DateTime fields stay
    ''' DateTime.MinValue and strings stay Nothing. Every Nullable field stays empty, so each getter
    ''' that returns .Value throws InvalidOperationException until its setter has been called. An
    ''' object built this way must have those properties filled before anything reads them.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigns each argument through its property rather than its field, so any setter overridden
    ''' in a derived class also runs during construction. Every non-string argument is a value type,
    ''' so wrapping it in a Nullable field always gives that field a value, and after this
    ''' constructor no getter throws. Only the string properties can still hold Nothing. Arguments
    ''' are matched by position across a long list with runs of the same type, for example five
    ''' Doubles from ValorTot_pven to Acrescimo_pven, so a swapped pair still compiles. Named
    ''' arguments keep each value on its intended property.
    ''' </summary>
    Public Sub New(ByVal NumProp_pven As Integer, ByVal Empresa_pven As Short, ByVal Obra_pven As String, ByVal NumPptCliente_pven As Integer, ByVal CodPesVendedor_pven As Integer, ByVal ValorTot_pven As Double, ByVal Juros_pven As Double, ByVal Multa_pven As Double, ByVal Desconto_pven As Double, ByVal Acrescimo_pven As Double, ByVal Periodo_pven As Integer, ByVal UsrCad_pven As String, ByVal DataCad_pven As DateTime, ByVal UsrAprov_pven As String, ByVal DataAprov_pven As DateTime, ByVal UsrCancel_pven As String, ByVal DataCancel_pven As DateTime, ByVal UsrConf_pven As String, ByVal DataConf_pven As DateTime, ByVal StatusAprov_pven As Byte, ByVal Status_pven As Byte, ByVal PlanoIndexador_pven As Byte, ByVal JurContrato_pven As Byte, ByVal Adiantamento_pven As Byte, ByVal ReajusteAnual_pven As Byte, ByVal GerarResiduo_pven As Byte, ByVal CarenciaAtraso_pven As Short, ByVal RetroagirIdx_pven As Short, ByVal DataBaseResiduo_pven As DateTime, ByVal CorrecaoAtr_pven As Byte, ByVal CorrecaoProRata_pven As Byte, ByVal CobrarTaxaBol_pven As Byte, ByVal ValProvisaoCurto_pven As Double, ByVal ValProvisaoLongo_pven As Double, ByVal CarenciaAtrasoCorrecao_pven As Short, ByVal AntecipaCorrecao_pven As Byte, ByVal CobrarJurosRecPosChave_pven As Byte, ByVal TipoVenda_pven As Byte, ByVal CodDvg_pven As Short, ByVal NumFin_pven As Short, ByVal CodHrq_pven As Integer, ByVal NumComissao_pven As Short, ByVal Obs_pven As String, ByVal MultaFracionada_pven As Boolean, ByVal AntecipaJurosLinear_pven As Boolean, ByVal PeriodoMesReajuste_pven As Short, ByVal DataProposta_pven As DateTime, ByVal ZerarCorrecaoNegativa_pven As Boolean, ByVal JuroAtrasoMensal_pven As Boolean, ByVal CorrecaoCrescente_pven As Boolean, ByVal CorrecaoAtrasoPerson_pven As Boolean, ByVal JurosAnual_pven As Byte, ByVal PeriodoMesJuros_pven As Short, ByVal AnteciparCorrecaoProxPer_pven As Boolean, ByVal Anexos_pven As Byte, ByVal PorcOportunidade_pven As Double, ByVal AteHabiteSe_pven As Boolean, ByVal RET_pven As Boolean, ByVal NumRet_pven As Short, ByVal NumCsf_pven As Integer, ByVal DataIniContrato_pven As DateTime, ByVal DataFimContrato_pven As DateTime, ByVal TipoFianca_pven As Byte, ByVal Txt1Fianca_pven As String, ByVal Txt2Fianca_pven As String, ByVal Txt3Fianca_pven As String, ByVal DataFianca_pven As DateTime, ByVal ValFianca_pven As Double, ByVal NomeSegIncendio_pven As String, ByVal ApoliceSegIncendio_pven As String, ByVal ValSegIncendio_pven As Double, ByVal DataVencSegIncendio_pven As DateTime, ByVal ContratoCEF_pven As String, ByVal HistLanc_pven As String, ByVal HistLancRec_pven As String, ByVal HistLancJurosCorrecao_pven As String, ByVal SPEDPisCofins_pven As Boolean, ByVal Atividade_pven As Byte, ByVal DiaRepasse_pven As Byte, ByVal CobrarImposto_pven As Byte, ByVal CobrarTaxaAdm_pven As Byte, ByVal NumPcb_pven As Integer, ByVal UtilizarDescUltimaParc_pven As Boolean, ByVal TipoContrato_pven As Byte, ByVal MetodoAmortizacao_pven As Byte, ByVal IndicPrecoPreObra_pven As Byte, ByVal IndicePrecoPosObra_pven As Byte, ByVal JurosAnualPercent_pven As Double, ByVal AplicacaoJuros_pven As Byte, ByVal TermoReserva_pven As Byte)
        ' The constructor does not check that the two key values, number and company, are nonzero
        ' or unique. Whatever the caller passes is stored.
        Me.NumProp_pven = NumProp_pven
        Me.Empresa_pven = Empresa_pven
        Me.Obra_pven = Obra_pven
        Me.NumPptCliente_pven = NumPptCliente_pven
        Me.CodPesVendedor_pven = CodPesVendedor_pven
        Me.ValorTot_pven = ValorTot_pven
        Me.Juros_pven = Juros_pven
        Me.Multa_pven = Multa_pven
        Me.Desconto_pven = Desconto_pven
        Me.Acrescimo_pven = Acrescimo_pven
        Me.Periodo_pven = Periodo_pven
        Me.UsrCad_pven = UsrCad_pven
        Me.DataCad_pven = DataCad_pven
        ' The approval, cancellation and confirmation dates go into Nullable fields through their
        ' setters. A caller with no real date still has to pass some DateTime, and that value then
        ' counts as set: DateTime.MinValue is stored and read back, not treated as empty.
        Me.UsrAprov_pven = UsrAprov_pven
        Me.DataAprov_pven = DataAprov_pven
        Me.UsrCancel_pven = UsrCancel_pven
        Me.DataCancel_pven = DataCancel_pven
        Me.UsrConf_pven = UsrConf_pven
        Me.DataConf_pven = DataConf_pven
        ' Status and option codes arrive as raw Byte values and are stored unchanged. Nothing here
        ' compares them with the enumerations named in the property summaries, so any value from 0
        ' to 255 is kept.
        Me.StatusAprov_pven = StatusAprov_pven
        Me.Status_pven = Status_pven
        Me.PlanoIndexador_pven = PlanoIndexador_pven
        Me.JurContrato_pven = JurContrato_pven
        Me.Adiantamento_pven = Adiantamento_pven
        Me.ReajusteAnual_pven = ReajusteAnual_pven
        Me.GerarResiduo_pven = GerarResiduo_pven
        Me.CarenciaAtraso_pven = CarenciaAtraso_pven
        Me.RetroagirIdx_pven = RetroagirIdx_pven
        Me.DataBaseResiduo_pven = DataBaseResiduo_pven
        Me.CorrecaoAtr_pven = CorrecaoAtr_pven
        Me.CorrecaoProRata_pven = CorrecaoProRata_pven
        Me.CobrarTaxaBol_pven = CobrarTaxaBol_pven
        Me.ValProvisaoCurto_pven = ValProvisaoCurto_pven
        Me.ValProvisaoLongo_pven = ValProvisaoLongo_pven
        Me.CarenciaAtrasoCorrecao_pven = CarenciaAtrasoCorrecao_pven
        Me.AntecipaCorrecao_pven = AntecipaCorrecao_pven
        Me.CobrarJurosRecPosChave_pven = CobrarJurosRecPosChave_pven
        Me.TipoVenda_pven = TipoVenda_pven
        ' CodDvg_pven through NumComissao_pven go into Nullable fields. Passing 0 stores a real
        ' zero, which the getters return, not an empty value.
        Me.CodDvg_pven = CodDvg_pven
        Me.NumFin_pven = NumFin_pven
        Me.CodHrq_pven = CodHrq_pven
        Me.NumComissao_pven = NumComissao_pven
        Me.Obs_pven = Obs_pven
        Me.MultaFracionada_pven = MultaFracionada_pven
        Me.AntecipaJurosLinear_pven = AntecipaJurosLinear_pven
        Me.PeriodoMesReajuste_pven = PeriodoMesReajuste_pven
        ' DataProposta_pven uses a plain DateTime field, unlike the approval dates, so it can
        ' never be empty. After the empty constructor it reads as DateTime.MinValue.
        Me.DataProposta_pven = DataProposta_pven
        Me.ZerarCorrecaoNegativa_pven = ZerarCorrecaoNegativa_pven
        Me.JuroAtrasoMensal_pven = JuroAtrasoMensal_pven
        Me.CorrecaoCrescente_pven = CorrecaoCrescente_pven
        Me.CorrecaoAtrasoPerson_pven = CorrecaoAtrasoPerson_pven
        Me.JurosAnual_pven = JurosAnual_pven
        Me.PeriodoMesJuros_pven = PeriodoMesJuros_pven
        Me.AnteciparCorrecaoProxPer_pven = AnteciparCorrecaoProxPer_pven
        Me.Anexos_pven = Anexos_pven
        Me.PorcOportunidade_pven = PorcOportunidade_pven
        Me.AteHabiteSe_pven = AteHabiteSe_pven
        Me.RET_pven = RET_pven
        Me.NumRet_pven = NumRet_pven
        Me.NumCsf_pven = NumCsf_pven
        ' The contract, guarantee and insurance dates and amounts from here on are all stored in
        ' Nullable fields. Through this constructor they always receive a value.
        Me.DataIniContrato_pven = DataIniContrato_pven
        Me.DataFimContrato_pven = DataFimContrato_pven
        Me.TipoFianca_pven = TipoFianca_pven
        Me.Txt1Fianca_pven = Txt1Fianca_pven
        Me.Txt2Fianca_pven = Txt2Fianca_pven
        Me.Txt3Fianca_pven = Txt3Fianca_pven
        Me.DataFianca_pven = DataFianca_pven
        Me.ValFianca_pven = ValFianca_pven
        Me.NomeSegIncendio_pven = NomeSegIncendio_pven
        Me.ApoliceSegIncendio_pven = ApoliceSegIncendio_pven
        Me.ValSegIncendio_pven = ValSegIncendio_pven
        Me.DataVencSegIncendio_pven = DataVencSegIncendio_pven
        Me.ContratoCEF_pven = ContratoCEF_pven
        Me.HistLanc_pven = HistLanc_pven
        Me.HistLancRec_pven = HistLancRec_pven
        Me.HistLancJurosCorrecao_pven = HistLancJurosCorrecao_pven
        Me.SPEDPisCofins_pven = SPEDPisCofins_pven
        Me.Atividade_pven = Atividade_pven
        Me.DiaRepasse_pven = DiaRepasse_pven
        Me.CobrarImposto_pven = CobrarImposto_pven
        Me.CobrarTaxaAdm_pven = CobrarTaxaAdm_pven
        Me.NumPcb_pven = NumPcb_pven
        Me.UtilizarDescUltimaParc_pven = UtilizarDescUltimaParc_pven
        Me.TipoContrato_pven = TipoContrato_pven
        Me.MetodoAmortizacao_pven = MetodoAmortizacao_pven
        Me.IndicPrecoPreObra_pven = IndicPrecoPreObra_pven
        Me.IndicePrecoPosObra_pven = IndicePrecoPosObra_pven
        Me.JurosAnualPercent_pven = JurosAnualPercent_pven
        Me.AplicacaoJuros_pven = AplicacaoJuros_pven
        Me.TermoReserva_pven = TermoReserva_pven
    End Sub

#Region "Properties"
    ''' <summary>
    ''' Protected backing field. Derived classes can read and write it directly, which skips the
    ''' Overridable property and any override of it.
    ''' </summary>
    Protected _NumProp_pven As Integer

    ''' <summary> Código(Número da proposta) Numérico. Chave </summary>
    Public Overridable Property NumProp_pven() As Integer
        Get
            Return _NumProp_pven
        End Get
        Set(ByVal Value As Integer)
            _NumProp_pven = Value
        End Set
    End Property

    Protected _Empresa_pven As Short

    ''' <summary> Empresa da proposta Chave </summary>
    Public Overridable Property Empresa_pven() As Short
        Get
            Return _Empresa_pven
        End Get
        Set(ByVal Value As Short)
            _Empresa_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' A reference type, so after the empty constructor this reads as Nothing, not an empty string.
    ''' Callers that concatenate or compare it must allow for that.
    ''' </summary>
    Protected _Obra_pven As String

    ''' <summary> Obra da proposta </summary>
    Public Overridable Property Obra_pven() As String
        Get
            Return _Obra_pven
        End Get
        Set(ByVal Value As String)
            _Obra_pven = Value
        End Set
    End Property

    Protected _NumPptCliente_pven As Integer

    ''' <summary> Código do cliente no UAU(O cliente é também a pessoa) Numérico </summary>
    Public Overridable Property NumPptCliente_pven() As Integer
        Get
            Return _NumPptCliente_pven
        End Get
        Set(ByVal Value As Integer)
            _NumPptCliente_pven = Value
        End Set
    End Property

    Protected _CodPesVendedor_pven As Integer

    ''' <summary> Código do vendedor no UAU(O vendedor é também a pessoa) Numérico </summary>
    Public Overridable Property CodPesVendedor_pven() As Integer
        Get
            Return _CodPesVendedor_pven
        End Get
        Set(ByVal Value As Integer)
            _CodPesVendedor_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored as Double, so decimal amounts such as 0.1 are not exact in binary. Sums of several
    ''' such values can differ from decimal arithmetic in the last digits.
    ''' </summary>
    Protected _ValorTot_pven As Double

    ''' <summary> Valor total do contrato </summary>
    Public Overridable Property ValorTot_pven() As Double
        Get
            Return _ValorTot_pven
        End Get
        Set(ByVal Value As Double)
            _ValorTot_pven = Value
        End Set
    End Property

    Protected _Juros_pven As Double

    ''' <summary>
    ''' Returns the stored Double unchanged. No unit or range is applied here, so a negative or very
    ''' large rate is kept as given.
    ''' </summary>
    Public Overridable Property Juros_pven() As Double
        Get
            Return _Juros_pven
        End Get
        Set(ByVal Value As Double)
            _Juros_pven = Value
        End Set
    End Property

    Protected _Multa_pven As Double

    Public Overridable Property Multa_pven() As Double
        Get
            Return _Multa_pven
        End Get
        Set(ByVal Value As Double)
            _Multa_pven = Value
        End Set
    End Property

    Protected _Desconto_pven As Double

    Public Overridable Property Desconto_pven() As Double
        Get
            Return _Desconto_pven
        End Get
        Set(ByVal Value As Double)
            _Desconto_pven = Value
        End Set
    End Property

    Protected _Acrescimo_pven As Double

    Public Overridable Property Acrescimo_pven() As Double
        Get
            Return _Acrescimo_pven
        End Get
        Set(ByVal Value As Double)
            _Acrescimo_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Plain Integer with no default other than 0. A proposal built with the empty constructor
    ''' reports a period of 0 until it is set.
    ''' </summary>
    Protected _Periodo_pven As Integer

    Public Overridable Property Periodo_pven() As Integer
        Get
            Return _Periodo_pven
        End Get
        Set(ByVal Value As Integer)
            _Periodo_pven = Value
        End Set
    End Property

    Protected _UsrCad_pven As String

    ''' <summary> Usuário que cadastrou a proposta </summary>
    Public Overridable Property UsrCad_pven() As String
        Get
            Return _UsrCad_pven
        End Get
        Set(ByVal Value As String)
            _UsrCad_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Plain DateTime field, so it is never empty. An unset value reads as DateTime.MinValue, and
    ''' code that tests for "not registered" has to compare with that value.
    ''' </summary>
    Protected _DataCad_pven As DateTime

    ''' <summary> Data e hora em que a proposta foi cadastrada </summary>
    Public Overridable Property DataCad_pven() As DateTime
        Get
            Return _DataCad_pven
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_pven = Value
        End Set
    End Property

    Protected _UsrAprov_pven As String

    ''' <summary> Usuário que aprovou a proposta </summary>
    Public Overridable Property UsrAprov_pven() As String
        Get
            Return _UsrAprov_pven
        End Get
        Set(ByVal Value As String)
            _UsrAprov_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable so the approval date can be absent. The getter returns .Value, so reading
    ''' DataAprov_pven while this field is empty throws InvalidOperationException instead of
    ''' returning a default. Only a derived class can put the field back to Nothing, because the
    ''' public setter takes a plain DateTime.
    ''' </summary>
    Protected _DataAprov_pven As Nullable(Of DateTime)

    ''' <summary> Data e hora em que a proposta foi aprovada </summary>
    Public Overridable Property DataAprov_pven() As DateTime
        Get
            Return _DataAprov_pven.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataAprov_pven = Value
        End Set
    End Property

    Protected _UsrCancel_pven As String

    ''' <summary> Usuário que cancelou a proposta </summary>
    Public Overridable Property UsrCancel_pven() As String
        Get
            Return _UsrCancel_pven
        End Get
        Set(ByVal Value As String)
            _UsrCancel_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as the approval date: empty until assigned, and the getter throws while it is
    ''' empty. A proposal that was never cancelled cannot have this property read safely unless the
    ''' field was filled.
    ''' </summary>
    Protected _DataCancel_pven As Nullable(Of DateTime)

    ''' <summary> Data e hora em que a proposta foi cancelada </summary>
    Public Overridable Property DataCancel_pven() As DateTime
        Get
            Return _DataCancel_pven.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataCancel_pven = Value
        End Set
    End Property

    Protected _UsrConf_pven As String

    ''' <summary> Usuário que conferiu a proposta </summary>
    Public Overridable Property UsrConf_pven() As String
        Get
            Return _UsrConf_pven
        End Get
        Set(ByVal Value As String)
            _UsrConf_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Empty after the empty constructor. Callers that need to know whether a confirmation date
    ''' exists must go through a derived class or this field, because the property offers no
    ''' HasValue check.
    ''' </summary>
    Protected _DataConf_pven As Nullable(Of DateTime)

    ''' <summary> Data e hora em que a proposta foi conferida </summary>
    Public Overridable Property DataConf_pven() As DateTime
        Get
            Return _DataConf_pven.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataConf_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Byte range 0 to 255. A caller converting a larger Integer with CByte gets an
    ''' OverflowException from that conversion before the setter runs.
    ''' </summary>
    Protected _StatusAprov_pven As Byte

    ''' <summary> Código do status da aprovação(domínio possivel = PropostaVendaEnum.StatusAprov) Numérico </summary>
    Public Overridable Property StatusAprov_pven() As Byte
        Get
            Return _StatusAprov_pven
        End Get
        Set(ByVal Value As Byte)
            _StatusAprov_pven = Value
        End Set
    End Property

    Protected _Status_pven As Byte

    ''' <summary> Código do status da proposta(domínio possivel = PropostaVendaEnum.Status) Numérico </summary>
    Public Overridable Property Status_pven() As Byte
        Get
            Return _Status_pven
        End Get
        Set(ByVal Value As Byte)
            _Status_pven = Value
        End Set
    End Property

    Protected _PlanoIndexador_pven As Byte

    ''' <summary> Código de identificação se a proposta será atualizada por um indexador(domínio possivel = PropostaVendaEnum.PlanoIndexador) Numérico </summary>
    Public Overridable Property PlanoIndexador_pven() As Byte
        Get
            Return _PlanoIndexador_pven
        End Get
        Set(ByVal Value As Byte)
            _PlanoIndexador_pven = Value
        End Set
    End Property

    Protected _JurContrato_pven As Byte

    ''' <summary> Contrato gerador de juros na carteira de títulos </summary>
    Public Overridable Property JurContrato_pven() As Byte
        Get
            Return _JurContrato_pven
        End Get
        Set(ByVal Value As Byte)
            _JurContrato_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter stores any Byte as given. No clamp to a percentage limit is applied anywhere in
    ''' this class.
    ''' </summary>
    Protected _Adiantamento_pven As Byte

    ''' <summary> Indica se a proposta deve gerar um adiantamento inicial(limita a 100%) (domínio possivel = PropostaVendaEnum.CorrecaoAtrProrata) Numérico </summary>
    Public Overridable Property Adiantamento_pven() As Byte
        Get
            Return _Adiantamento_pven
        End Get
        Set(ByVal Value As Byte)
            _Adiantamento_pven = Value
        End Set
    End Property

    Protected _ReajusteAnual_pven As Byte

    ''' <summary> Identifica que a atualização da proposta é feita com base no Índice de reajuste anual </summary>
    Public Overridable Property ReajusteAnual_pven() As Byte
        Get
            Return _ReajusteAnual_pven
        End Get
        Set(ByVal Value As Byte)
            _ReajusteAnual_pven = Value
        End Set
    End Property

    Protected _GerarResiduo_pven As Byte

    ''' <summary> Gerar resíduo(domínio possivel = PropostaVendaEnum.GerarResiduo) Numérico </summary>
    Public Overridable Property GerarResiduo_pven() As Byte
        Get
            Return _GerarResiduo_pven
        End Get
        Set(ByVal Value As Byte)
            _GerarResiduo_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Short range is -32768 to 32767. The setter accepts a negative or larger-than-three-digit
    ''' count without complaint.
    ''' </summary>
    Protected _CarenciaAtraso_pven As Short

    ''' <summary> Dias de carência para a aplicação dos juros/correção no atraso. A contagem inicia a partir do vencimento da parcela. Numérico 3 </summary>
    Public Overridable Property CarenciaAtraso_pven() As Short
        Get
            Return _CarenciaAtraso_pven
        End Get
        Set(ByVal Value As Short)
            _CarenciaAtraso_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter accepts any Short, including negatives.
    ''' </summary>
    Protected _RetroagirIdx_pven As Short

    ''' <summary> Número de períodos para correção do saldo devedor(0=Mês atual, 1=Mês anterior à data base de correção, e assim por diante) Numérico 3 </summary>
    Public Overridable Property RetroagirIdx_pven() As Short
        Get
            Return _RetroagirIdx_pven
        End Get
        Set(ByVal Value As Short)
            _RetroagirIdx_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Non-nullable, unlike the contract dates further down. An unset residue base date is
    ''' DateTime.MinValue.
    ''' </summary>
    Protected _DataBaseResiduo_pven As DateTime

    ''' <summary> Campo data do registro de controle de residuos que determinará a data-base para geração de residuos para a  proposta </summary>
    Public Overridable Property DataBaseResiduo_pven() As DateTime
        Get
            Return _DataBaseResiduo_pven
        End Get
        Set(ByVal Value As DateTime)
            _DataBaseResiduo_pven = Value
        End Set
    End Property

    Protected _CorrecaoAtr_pven As Byte

    ''' <summary> Correção em dias de atraso(domínio possivel = PropostaVendaEnum.CorrecaoAtrProrata) Numérico </summary>
    Public Overridable Property CorrecaoAtr_pven() As Byte
        Get
            Return _CorrecaoAtr_pven
        End Get
        Set(ByVal Value As Byte)
            _CorrecaoAtr_pven = Value
        End Set
    End Property

    Protected _CorrecaoProRata_pven As Byte

    ''' <summary> Correção em dias pró-rata(domínio possivel = PropostaVendaEnum.CorrecaoAtrProrata) Numérico </summary>
    Public Overridable Property CorrecaoProRata_pven() As Byte
        Get
            Return _CorrecaoProRata_pven
        End Get
        Set(ByVal Value As Byte)
            _CorrecaoProRata_pven = Value
        End Set
    End Property

    Protected _CobrarTaxaBol_pven As Byte

    ''' <summary> Identifica se o valor do boleto da proposta irá incluir a taxa de boleto(domínio possivel = PropostaVendaEnum.CobrarTaxaBol) Numérico </summary>
    Public Overridable Property CobrarTaxaBol_pven() As Byte
        Get
            Return _CobrarTaxaBol_pven
        End Get
        Set(ByVal Value As Byte)
            _CobrarTaxaBol_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' The short-term and long-term provision values are independent Doubles. Nothing here keeps
    ''' their sum related to ValorTot_pven.
    ''' </summary>
    Protected _ValProvisaoCurto_pven As Double

    ''' <summary> Valor da provisão de curto prazo para a proposta  </summary>
    Public Overridable Property ValProvisaoCurto_pven() As Double
        Get
            Return _ValProvisaoCurto_pven
        End Get
        Set(ByVal Value As Double)
            _ValProvisaoCurto_pven = Value
        End Set
    End Property

    Protected _ValProvisaoLongo_pven As Double

    ''' <summary> Valor da provisão de longo prazo para a proposta </summary>
    Public Overridable Property ValProvisaoLongo_pven() As Double
        Get
            Return _ValProvisaoLongo_pven
        End Get
        Set(ByVal Value As Double)
            _ValProvisaoLongo_pven = Value
        End Set
    End Property

    Protected _CarenciaAtrasoCorrecao_pven As Short

    ''' <summary> Carência para correção da proposta </summary>
    Public Overridable Property CarenciaAtrasoCorrecao_pven() As Short
        Get
            Return _CarenciaAtrasoCorrecao_pven
        End Get
        Set(ByVal Value As Short)
            _CarenciaAtrasoCorrecao_pven = Value
        End Set
    End Property

    Protected _AntecipaCorrecao_pven As Byte

    ''' <summary> Antecipa correção no período seguinte(domínio possivel = PropostaVendaEnum.AntecipaCorrecao) Numérico </summary>
    Public Overridable Property AntecipaCorrecao_pven() As Byte
        Get
            Return _AntecipaCorrecao_pven
        End Get
        Set(ByVal Value As Byte)
            _AntecipaCorrecao_pven = Value
        End Set
    End Property

    Protected _CobrarJurosRecPosChave_pven As Byte

    ''' <summary> Indicação de que o contrato irá cobrar juros sobre recebimentos pós-chaves(domínio possivel = PropostaVendaEnum.CobrarJurosRecPosChave) Numérico </summary>
    Public Overridable Property CobrarJurosRecPosChave_pven() As Byte
        Get
            Return _CobrarJurosRecPosChave_pven
        End Get
        Set(ByVal Value As Byte)
            _CobrarJurosRecPosChave_pven = Value
        End Set
    End Property

    Protected _TipoVenda_pven As Byte

    ''' <summary> Código do tipo de complexo do contrato(domínio possivel = PropostaVendaEnum.StatusProposta) Numérico </summary>
    Public Overridable Property TipoVenda_pven() As Byte
        Get
            Return _TipoVenda_pven
        End Get
        Set(ByVal Value As Byte)
            _TipoVenda_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable Short. CodDvg_pven throws InvalidOperationException when read before being set, so
    ''' code that copies a partly filled proposal must set it first or avoid reading it.
    ''' </summary>
    Protected _CodDvg_pven As Nullable(Of Short)

    ''' <summary> Código da carteira de recebimentos  </summary>
    Public Overridable Property CodDvg_pven() As Short
        Get
            Return _CodDvg_pven.Value
        End Get
        Set(ByVal Value As Short)
            _CodDvg_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable Short with the same throwing getter. Zero is a legitimate stored value here and
    ''' differs from empty.
    ''' </summary>
    Protected _NumFin_pven As Nullable(Of Short)

    ''' <summary> Número do histórico financeiro </summary>
    Public Overridable Property NumFin_pven() As Short
        Get
            Return _NumFin_pven.Value
        End Get
        Set(ByVal Value As Short)
            _NumFin_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable Integer. Reading CodHrq_pven on a proposal built by the empty constructor throws
    ''' until the setter has been called.
    ''' </summary>
    Protected _CodHrq_pven As Nullable(Of Integer)

    ''' <summary> Código do histórico padrão de recebimentos </summary>
    Public Overridable Property CodHrq_pven() As Integer
        Get
            Return _CodHrq_pven.Value
        End Get
        Set(ByVal Value As Integer)
            _CodHrq_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable Short with a throwing getter. The value is not checked against the commission
    ''' enumeration named in the summary.
    ''' </summary>
    Protected _NumComissao_pven As Nullable(Of Short)

    ''' <summary> Código da faixa de comissão(domínio possivel = PropostaVendaEnum.RegraComissao) Numérico </summary>
    Public Overridable Property NumComissao_pven() As Short
        Get
            Return _NumComissao_pven.Value
        End Get
        Set(ByVal Value As Short)
            _NumComissao_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Free text, possibly Nothing. No length limit is applied here.
    ''' </summary>
    Protected _Obs_pven As String

    ''' <summary> Obs </summary>
    Public Overridable Property Obs_pven() As String
        Get
            Return _Obs_pven
        End Get
        Set(ByVal Value As String)
            _Obs_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Booleans default to False. After the empty constructor every flag of this kind reads as off.
    ''' </summary>
    Protected _MultaFracionada_pven As Boolean

    ''' <summary> Multa pode ser paga de forma fracionada </summary>
    Public Overridable Property MultaFracionada_pven() As Boolean
        Get
            Return _MultaFracionada_pven
        End Get
        Set(ByVal Value As Boolean)
            _MultaFracionada_pven = Value
        End Set
    End Property

    Protected _AntecipaJurosLinear_pven As Boolean

    ''' <summary> Habilita a antecipação de juros </summary>
    Public Overridable Property AntecipaJurosLinear_pven() As Boolean
        Get
            Return _AntecipaJurosLinear_pven
        End Get
        Set(ByVal Value As Boolean)
            _AntecipaJurosLinear_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable Short, while PeriodoMesJuros_pven further down is a plain Short. Reading this one
    ''' can throw, but reading that one never does.
    ''' </summary>
    Protected _PeriodoMesReajuste_pven As Nullable(Of Short)

    ''' <summary> Preenchido com digito do mês reajuste </summary>
    Public Overridable Property PeriodoMesReajuste_pven() As Short
        Get
            Return _PeriodoMesReajuste_pven.Value
        End Get
        Set(ByVal Value As Short)
            _PeriodoMesReajuste_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' The proposal date is a plain DateTime, so unlike the approval or contract dates it can be
    ''' read at any time.
    ''' </summary>
    Protected _DataProposta_pven As DateTime

    Public Overridable Property DataProposta_pven() As DateTime
        Get
            Return _DataProposta_pven
        End Get
        Set(ByVal Value As DateTime)
            _DataProposta_pven = Value
        End Set
    End Property

    Protected _ZerarCorrecaoNegativa_pven As Boolean

    Public Overridable Property ZerarCorrecaoNegativa_pven() As Boolean
        Get
            Return _ZerarCorrecaoNegativa_pven
        End Get
        Set(ByVal Value As Boolean)
            _ZerarCorrecaoNegativa_pven = Value
        End Set
    End Property

    Protected _JuroAtrasoMensal_pven As Boolean

    ''' <summary> Juros de atraso é mensal </summary>
    Public Overridable Property JuroAtrasoMensal_pven() As Boolean
        Get
            Return _JuroAtrasoMensal_pven
        End Get
        Set(ByVal Value As Boolean)
            _JuroAtrasoMensal_pven = Value
        End Set
    End Property

    Protected _CorrecaoCrescente_pven As Boolean

    ''' <summary> Correção crescente </summary>
    Public Overridable Property CorrecaoCrescente_pven() As Boolean
        Get
            Return _CorrecaoCrescente_pven
        End Get
        Set(ByVal Value As Boolean)
            _CorrecaoCrescente_pven = Value
        End Set
    End Property

    Protected _CorrecaoAtrasoPerson_pven As Boolean

    ''' <summary> Correção atraso personalizado </summary>
    Public Overridable Property CorrecaoAtrasoPerson_pven() As Boolean
        Get
            Return _CorrecaoAtrasoPerson_pven
        End Get
        Set(ByVal Value As Boolean)
            _CorrecaoAtrasoPerson_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Byte flag or code, kept separately from JurosAnualPercent_pven. The constructor sets both
    ''' independently, and nothing keeps them consistent with each other.
    ''' </summary>
    Protected _JurosAnual_pven As Byte

    Public Overridable Property JurosAnual_pven() As Byte
        Get
            Return _JurosAnual_pven
        End Get
        Set(ByVal Value As Byte)
            _JurosAnual_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Plain Short defaulting to 0, so it is always readable.
    ''' </summary>
    Protected _PeriodoMesJuros_pven As Short

    ''' <summary> Período de mês do juros </summary>
    Public Overridable Property PeriodoMesJuros_pven() As Short
        Get
            Return _PeriodoMesJuros_pven
        End Get
        Set(ByVal Value As Short)
            _PeriodoMesJuros_pven = Value
        End Set
    End Property

    Protected _AnteciparCorrecaoProxPer_pven As Boolean

    ''' <summary> Antecipar correção no próximo período </summary>
    Public Overridable Property AnteciparCorrecaoProxPer_pven() As Boolean
        Get
            Return _AnteciparCorrecaoProxPer_pven
        End Get
        Set(ByVal Value As Boolean)
            _AnteciparCorrecaoProxPer_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable Byte. Anexos_pven throws on read while empty.
    ''' </summary>
    Protected _Anexos_pven As Nullable(Of Byte)

    ''' <summary> Anexos </summary>
    Public Overridable Property Anexos_pven() As Byte
        Get
            Return _Anexos_pven.Value
        End Get
        Set(ByVal Value As Byte)
            _Anexos_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable Double. PorcOportunidade_pven throws on read while empty. No range such as 0 to 100
    ''' is applied when it is set.
    ''' </summary>
    Protected _PorcOportunidade_pven As Nullable(Of Double)

    ''' <summary> Porcentagem de oportunidade </summary>
    Public Overridable Property PorcOportunidade_pven() As Double
        Get
            Return _PorcOportunidade_pven.Value
        End Get
        Set(ByVal Value As Double)
            _PorcOportunidade_pven = Value
        End Set
    End Property

    Protected _AteHabiteSe_pven As Boolean

    ''' <summary> Até habite-se </summary>
    Public Overridable Property AteHabiteSe_pven() As Boolean
        Get
            Return _AteHabiteSe_pven
        End Get
        Set(ByVal Value As Boolean)
            _AteHabiteSe_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Boolean kept apart from NumRet_pven. Setting this flag does not require or fill the number,
    ''' and the number can be set while the flag is False.
    ''' </summary>
    Protected _RET_pven As Boolean

    Public Overridable Property RET_pven() As Boolean
        Get
            Return _RET_pven
        End Get
        Set(ByVal Value As Boolean)
            _RET_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable Short. NumRet_pven throws on read until assigned, whatever the value of RET_pven.
    ''' </summary>
    Protected _NumRet_pven As Nullable(Of Short)

    ''' <summary> Número do RET </summary>
    Public Overridable Property NumRet_pven() As Short
        Get
            Return _NumRet_pven.Value
        End Get
        Set(ByVal Value As Short)
            _NumRet_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable Integer with a throwing getter when empty.
    ''' </summary>
    Protected _NumCsf_pven As Nullable(Of Integer)

    ''' <summary> Número do CSF </summary>
    Public Overridable Property NumCsf_pven() As Integer
        Get
            Return _NumCsf_pven.Value
        End Get
        Set(ByVal Value As Integer)
            _NumCsf_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable start date. DataIniContrato_pven throws on read while empty. No check orders it
    ''' before DataFimContrato_pven.
    ''' </summary>
    Protected _DataIniContrato_pven As Nullable(Of DateTime)

    ''' <summary> Data inicial do contrato </summary>
    Public Overridable Property DataIniContrato_pven() As DateTime
        Get
            Return _DataIniContrato_pven.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataIniContrato_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable end date. The setter accepts a date earlier than the start date.
    ''' </summary>
    Protected _DataFimContrato_pven As Nullable(Of DateTime)

    ''' <summary> Data final de contrato </summary>
    Public Overridable Property DataFimContrato_pven() As DateTime
        Get
            Return _DataFimContrato_pven.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataFimContrato_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' The guarantee type is a plain Byte and always readable. The guarantee date and value that
    ''' belong with it are Nullable and can throw.
    ''' </summary>
    Protected _TipoFianca_pven As Byte

    ''' <summary> Tipo da fiança </summary>
    Public Overridable Property TipoFianca_pven() As Byte
        Get
            Return _TipoFianca_pven
        End Get
        Set(ByVal Value As Byte)
            _TipoFianca_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' The three guarantee text fields are independent strings, each possibly Nothing.
    ''' </summary>
    Protected _Txt1Fianca_pven As String

    ''' <summary> Texto 1 da fiança </summary>
    Public Overridable Property Txt1Fianca_pven() As String
        Get
            Return _Txt1Fianca_pven
        End Get
        Set(ByVal Value As String)
            _Txt1Fianca_pven = Value
        End Set
    End Property

    Protected _Txt2Fianca_pven As String

    ''' <summary> Texto 2 da fiança </summary>
    Public Overridable Property Txt2Fianca_pven() As String
        Get
            Return _Txt2Fianca_pven
        End Get
        Set(ByVal Value As String)
            _Txt2Fianca_pven = Value
        End Set
    End Property

    Protected _Txt3Fianca_pven As String

    ''' <summary> Texto 3 da fiança </summary>
    Public Overridable Property Txt3Fianca_pven() As String
        Get
            Return _Txt3Fianca_pven
        End Get
        Set(ByVal Value As String)
            _Txt3Fianca_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable date. DataFianca_pven throws on read while empty.
    ''' </summary>
    Protected _DataFianca_pven As Nullable(Of DateTime)

    ''' <summary> Data da fiança </summary>
    Public Overridable Property DataFianca_pven() As DateTime
        Get
            Return _DataFianca_pven.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataFianca_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable Double. ValFianca_pven throws on read while empty.
    ''' </summary>
    Protected _ValFianca_pven As Nullable(Of Double)

    ''' <summary> Valor da fiança </summary>
    Public Overridable Property ValFianca_pven() As Double
        Get
            Return _ValFianca_pven.Value
        End Get
        Set(ByVal Value As Double)
            _ValFianca_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' The insurer name and policy number are strings that can be Nothing. The matching value and
    ''' due date below are Nullable and throw when read empty.
    ''' </summary>
    Protected _NomeSegIncendio_pven As String

    ''' <summary> Nome do seguro incêndio  </summary>
    Public Overridable Property NomeSegIncendio_pven() As String
        Get
            Return _NomeSegIncendio_pven
        End Get
        Set(ByVal Value As String)
            _NomeSegIncendio_pven = Value
        End Set
    End Property

    Protected _ApoliceSegIncendio_pven As String

    ''' <summary> Número da apólice do seguro incêndio </summary>
    Public Overridable Property ApoliceSegIncendio_pven() As String
        Get
            Return _ApoliceSegIncendio_pven
        End Get
        Set(ByVal Value As String)
            _ApoliceSegIncendio_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable Double. ValSegIncendio_pven throws on read until set.
    ''' </summary>
    Protected _ValSegIncendio_pven As Nullable(Of Double)

    ''' <summary> Valor do seguro incêndio </summary>
    Public Overridable Property ValSegIncendio_pven() As Double
        Get
            Return _ValSegIncendio_pven.Value
        End Get
        Set(ByVal Value As Double)
            _ValSegIncendio_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable date. DataVencSegIncendio_pven throws on read until set.
    ''' </summary>
    Protected _DataVencSegIncendio_pven As Nullable(Of DateTime)

    ''' <summary> Data de vencimento do seguro incêndio </summary>
    Public Overridable Property DataVencSegIncendio_pven() As DateTime
        Get
            Return _DataVencSegIncendio_pven.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataVencSegIncendio_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored as a string, so leading zeros or separators in the contract number are kept exactly
    ''' as given.
    ''' </summary>
    Protected _ContratoCEF_pven As String

    ''' <summary> Número do contrato CEF </summary>
    Public Overridable Property ContratoCEF_pven() As String
        Get
            Return _ContratoCEF_pven
        End Get
        Set(ByVal Value As String)
            _ContratoCEF_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' The three history-parameter strings are stored verbatim. Any interpretation of their content
    ''' happens outside this class.
    ''' </summary>
    Protected _HistLanc_pven As String

    ''' <summary> Parametrização do histórico contábil para lançamentos de geração de recebimentos </summary>
    Public Overridable Property HistLanc_pven() As String
        Get
            Return _HistLanc_pven
        End Get
        Set(ByVal Value As String)
            _HistLanc_pven = Value
        End Set
    End Property

    Protected _HistLancRec_pven As String

    ''' <summary>
    ''' Returns the stored string unchanged, possibly Nothing.
    ''' </summary>
    Public Overridable Property HistLancRec_pven() As String
        Get
            Return _HistLancRec_pven
        End Get
        Set(ByVal Value As String)
            _HistLancRec_pven = Value
        End Set
    End Property

    Protected _HistLancJurosCorrecao_pven As String

    ''' <summary> Parametrização do histórico contábil dos lançamentos de juros e correção na proposta </summary>
    Public Overridable Property HistLancJurosCorrecao_pven() As String
        Get
            Return _HistLancJurosCorrecao_pven
        End Get
        Set(ByVal Value As String)
            _HistLancJurosCorrecao_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Boolean flag, False until set.
    ''' </summary>
    Protected _SPEDPisCofins_pven As Boolean

    ''' <summary> Sped pis cofins ativo </summary>
    Public Overridable Property SPEDPisCofins_pven() As Boolean
        Get
            Return _SPEDPisCofins_pven
        End Get
        Set(ByVal Value As Boolean)
            _SPEDPisCofins_pven = Value
        End Set
    End Property

    Protected _Atividade_pven As Byte

    ''' <summary> Atividade de arrendamento </summary>
    Public Overridable Property Atividade_pven() As Byte
        Get
            Return _Atividade_pven
        End Get
        Set(ByVal Value As Byte)
            _Atividade_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Byte accepts 0 to 255. No day-of-month range is applied here.
    ''' </summary>
    Protected _DiaRepasse_pven As Byte

    ''' <summary> Dia do repasse </summary>
    Public Overridable Property DiaRepasse_pven() As Byte
        Get
            Return _DiaRepasse_pven
        End Get
        Set(ByVal Value As Byte)
            _DiaRepasse_pven = Value
        End Set
    End Property

    Protected _CobrarImposto_pven As Byte

    ''' <summary>
    ''' Returns the stored Byte unchanged. It defaults to 0 after the empty constructor.
    ''' </summary>
    Public Overridable Property CobrarImposto_pven() As Byte
        Get
            Return _CobrarImposto_pven
        End Get
        Set(ByVal Value As Byte)
            _CobrarImposto_pven = Value
        End Set
    End Property

    Protected _CobrarTaxaAdm_pven As Byte

    ''' <summary> Cobrar taxa ADM </summary>
    Public Overridable Property CobrarTaxaAdm_pven() As Byte
        Get
            Return _CobrarTaxaAdm_pven
        End Get
        Set(ByVal Value As Byte)
            _CobrarTaxaAdm_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable Integer. NumPcb_pven throws on read while empty.
    ''' </summary>
    Protected _NumPcb_pven As Nullable(Of Integer)

    ''' <summary> Número do PCB </summary>
    Public Overridable Property NumPcb_pven() As Integer
        Get
            Return _NumPcb_pven.Value
        End Get
        Set(ByVal Value As Integer)
            _NumPcb_pven = Value
        End Set
    End Property

    Protected _UtilizarDescUltimaParc_pven As Boolean

    ''' <summary> Utiliza desconto na última parcela </summary>
    Public Overridable Property UtilizarDescUltimaParc_pven() As Boolean
        Get
            Return _UtilizarDescUltimaParc_pven
        End Get
        Set(ByVal Value As Boolean)
            _UtilizarDescUltimaParc_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable Byte. TipoContrato_pven throws on read while empty.
    ''' </summary>
    Protected _TipoContrato_pven As Nullable(Of Byte)

    ''' <summary> Tipo do contrato </summary>
    Public Overridable Property TipoContrato_pven() As Byte
        Get
            Return _TipoContrato_pven.Value
        End Get
        Set(ByVal Value As Byte)
            _TipoContrato_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable Byte. The value is not compared with the amortization enumeration named in the
    ''' summary.
    ''' </summary>
    Protected _MetodoAmortizacao_pven As Nullable(Of Byte)

    ''' <summary> Método de amortização(domínio possivel = PropostaVendaEnum.MetodoAmortizacao) Numérico </summary>
    Public Overridable Property MetodoAmortizacao_pven() As Byte
        Get
            Return _MetodoAmortizacao_pven.Value
        End Get
        Set(ByVal Value As Byte)
            _MetodoAmortizacao_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' The pre-construction and post-construction indicator fields are separate Nullable Bytes.
    ''' Each throws on read independently of the other.
    ''' </summary>
    Protected _IndicPrecoPreObra_pven As Nullable(Of Byte)

    ''' <summary> Indicador de preço pré-obra(domínio possivel = PropostaVendaEnum.Indicador) Numérico </summary>
    Public Overridable Property IndicPrecoPreObra_pven() As Byte
        Get
            Return _IndicPrecoPreObra_pven.Value
        End Get
        Set(ByVal Value As Byte)
            _IndicPrecoPreObra_pven = Value
        End Set
    End Property

    Protected _IndicePrecoPosObra_pven As Nullable(Of Byte)

    ''' <summary> Indicador de preço pós-obra(domínio possivel = PropostaVendaEnum.Indicador) Numérico </summary>
    Public Overridable Property IndicePrecoPosObra_pven() As Byte
        Get
            Return _IndicePrecoPosObra_pven.Value
        End Get
        Set(ByVal Value As Byte)
            _IndicePrecoPosObra_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable Double holding the annual rate as a percentage, for example 12 for twelve percent,
    ''' as the summary states. The getter throws while empty.
    ''' </summary>
    Protected _JurosAnualPercent_pven As Nullable(Of Double)

    ''' <summary> Taxa de juros anual em % </summary>
    Public Overridable Property JurosAnualPercent_pven() As Double
        Get
            Return _JurosAnualPercent_pven.Value
        End Get
        Set(ByVal Value As Double)
            _JurosAnualPercent_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable Byte. AplicacaoJuros_pven throws on read while empty.
    ''' </summary>
    Protected _AplicacaoJuros_pven As Nullable(Of Byte)

    ''' <summary> Aplicação do juros(domínio possivel = PropostaVendaEnum.FreqAplicJuros) Numérico </summary>
    Public Overridable Property AplicacaoJuros_pven() As Byte
        Get
            Return _AplicacaoJuros_pven.Value
        End Get
        Set(ByVal Value As Byte)
            _AplicacaoJuros_pven = Value
        End Set
    End Property

    ''' <summary>
    ''' Plain Byte, always readable, 0 until set.
    ''' </summary>
    Protected _TermoReserva_pven As Byte

    ''' <summary> Indica se o termo de reserva será aprovado </summary>
    Public Overridable Property TermoReserva_pven() As Byte
        Get
            Return _TermoReserva_pven
        End Get
        Set(ByVal Value As Byte)
            _TermoReserva_pven = Value
        End Set
    End Property
#End Region  'Properties

    ''' <summary>
    ''' Returns the column-names object for this proposal, building it on the first call and handing
    ''' back that same object on every later call.
    ''' </summary>
    Public Function ColumnNames() As _PropostaVenda.PropostaVendaColumnNames
        ' A Static local in an instance method of a VB class is kept per instance, not shared
        ' across instances. Each PropostaVendaInfo therefore holds its own names object.
        Static m_Names As _PropostaVenda.PropostaVendaColumnNames
        ' Nothing only on the first call for this instance. Afterwards the earlier object is
        ' reused.
        If m_Names Is Nothing Then
            m_Names = New _PropostaVenda.PropostaVendaColumnNames
        End If
        Return m_Names
    End Function

End Class
