' Holds one row of per-company settings on top of Talledex.UAU.DAL.Info: each value sits in a
' private field and is exposed through an Overridable property. Data comes in one of two ways: the
' empty constructor followed by individual setters, or the large constructor that passes every
' argument through its property setter. Values that may be absent are stored in Nullable fields,
' but their properties expose the plain type. Setting one stores a value; reading one that was
' never set throws InvalidOperationException, so those properties must be set before they are
' read. ColumnNames builds a companion _EmpresaESocial.EmpresaESocialColumnNames object on first
' use and caches it per instance.
#Region "EmpresaESocial Class"

''' <summary>
''' AutoDual has COM generate a dual class interface from the public members, so COM clients can
''' bind early or through IDispatch. That interface follows member order, so inserting or reordering
''' members here changes the layout seen by already-compiled COM callers.
''' </summary>
<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class EmpresaESocialInfo

    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' A plain Int16, so it reads 0 until set and can only hold -32768 to 32767; values from wider
    ''' integer types must fit that range when assigned.
    ''' </summary>
    Private _Empresa_empes As Int16
    ''' <summary>
    ''' Nullable fields like this one start as Nothing under the empty constructor. Their getters
    ''' read .Value, so a read before any set throws instead of returning 0.
    ''' </summary>
    Private _CodSoftwareHouse_empes As Nullable(Of Int32)
    ''' <summary>
    ''' String fields start as Nothing and are returned unchanged, so callers may get Nothing back
    ''' rather than an empty string.
    ''' </summary>
    Private _CodClasTributaria_empes As String
    Private _TipoClasTributaria_empes As Nullable(Of Int16)
    Private _IndCooperativa_empes As Nullable(Of Byte)
    ''' <summary>
    ''' Plain Boolean fields default to False, so "never set" and "set to False" cannot be told
    ''' apart from outside.
    ''' </summary>
    Private _IndConstrutora_empes As Boolean
    Private _IndDadosIsencao_empes As Boolean
    Private _SiglaMinisterio_empes As String
    Private _NumCertificado_empes As String
    ''' <summary>
    ''' A DateTime? field: unset reads throw, whereas the plain DataAlt_empes field below silently
    ''' reads DateTime.MinValue.
    ''' </summary>
    Private _DataEmissaoCert_empes As Nullable(Of DateTime)
    Private _DataVenctoCert_empes As Nullable(Of DateTime)
    Private _NumProtRenovacao_empes As String
    Private _DataProtRenovacao_empes As Nullable(Of DateTime)
    Private _DataDOU_empes As Nullable(Of DateTime)
    Private _NumPagDOU_empes As Nullable(Of Int32)
    Private _IndInfoFGTS_empes As Boolean
    Private _FinanciamentoFGTS_empes As Boolean
    Private _DebitoAutomatico_empes As Boolean
    Private _AvisoSMS_empes As Boolean
    Private _AgendaRecolhimento_empes As Boolean
    ''' <summary>
    ''' Not Nullable, so an object that never had this set still returns DateTime.MinValue rather
    ''' than failing.
    ''' </summary>
    Private _DataAlt_empes As DateTime
    Private _UsrAlt_empes As String
    Private _IndAcordoIsencaoMulta_empes As Nullable(Of Byte)
    Private _InfoComplementares_empes As Boolean
    ''' <summary>
    ''' Nullable(Of Boolean) has three states, but the property exposes only Boolean. Nothing is
    ''' therefore reachable only before the first set, and reading it in that state throws rather
    ''' than yielding False.
    ''' </summary>
    Private _IndSocioOstensivo_empes As Nullable(Of Boolean)
    Private _IndSituacaoEspecial_empes As Nullable(Of Byte)
    Private _IndSitucaoPesFis_empes As Nullable(Of Byte)
    Private _ProcMenorAprendiz_empes As Nullable(Of Int32)
    Private _ProcJudTerceiro_empes As Nullable(Of Int32)
    Private _RegistroPonto_empes As Nullable(Of Byte)
    Private _IndContratoAprendiz_empes As Nullable(Of Byte)
    Private _IndEntidadeEducativa_empes As Nullable(Of Boolean)
    Private _IndContDeficiencia_empes As Nullable(Of Byte)
    Private _IndTrabalhoTemporario_empes As Nullable(Of Boolean)
    Private _NumRegTrabalhoTemporario_empes As String
    Private _NumProcDeficiencia_empes As Nullable(Of Int32)
    Private _IndContrSubstituida_empes As Nullable(Of Byte)
    Private _IndDesFolha_empes As Nullable(Of Byte)
    ''' <summary>
    ''' The four DtInicio/TipoAmb pairs are independent fields; nothing here ties a date to its type
    ''' or checks the order of the four dates.
    ''' </summary>
    Private _DtInicioF1_empes As Nullable(Of DateTime)
    Private _TipoAmbF1_empes As Nullable(Of Byte)
    Private _DtInicioF2_empes As Nullable(Of DateTime)
    Private _TipoAmbF2_empes As Nullable(Of Byte)
    Private _DtInicioF3_empes As Nullable(Of DateTime)
    Private _TipoAmbF3_empes As Nullable(Of Byte)
    Private _DtInicioF4_empes As Nullable(Of DateTime)
    Private _TipoAmbF4_empes As Nullable(Of Byte)
    Private _DtSEFIPAlocacao_empes As Nullable(Of DateTime)
    ''' <summary>
    ''' Last backing field; the field order here matches the constructor's parameter order and the
    ''' property order below.
    ''' </summary>
    Private _IndOptRegEletron_empes As Nullable(Of Boolean)

    ''' <summary>
    ''' Leaves every Nullable field at Nothing. Use it when only some properties will be filled, and
    ''' read back only the ones that were set.
    ''' </summary>
    Public Sub New()
        MyBase.new()
    End Sub

    ''' <summary>
    ''' Every parameter is a non-nullable type, so after this constructor every Nullable field has a
    ''' value. "Absent" cannot be expressed here: passing 0 or DateTime.MinValue stores a real
    ''' value. For example, NumPagDOU_empes = 0 makes the getter return 0 instead of throwing.
    ''' </summary>
    Public Sub New(ByVal Empresa_empes As Int16, ByVal CodSoftwareHouse_empes As Int32, ByVal CodClasTributaria_empes As String, ByVal TipoClasTributaria_empes As Int16, ByVal IndCooperativa_empes As Byte, ByVal IndConstrutora_empes As Boolean, ByVal IndDadosIsencao_empes As Boolean, ByVal SiglaMinisterio_empes As String, ByVal NumCertificado_empes As String, ByVal DataEmissaoCert_empes As DateTime, ByVal DataVenctoCert_empes As DateTime, ByVal NumProtRenovacao_empes As String, ByVal DataProtRenovacao_empes As DateTime, ByVal DataDOU_empes As DateTime, ByVal NumPagDOU_empes As Int32, ByVal IndInfoFGTS_empes As Boolean, ByVal FinanciamentoFGTS_empes As Boolean, ByVal DebitoAutomatico_empes As Boolean, ByVal AvisoSMS_empes As Boolean, ByVal AgendaRecolhimento_empes As Boolean, ByVal DataAlt_empes As DateTime, ByVal UsrAlt_empes As String, ByVal IndAcordoIsencaoMulta_empes As Byte, ByVal InfoComplementares_empes As Boolean, ByVal IndSocioOstensivo_empes As Boolean, ByVal IndSituacaoEspecial_empes As Byte, ByVal IndSitucaoPesFis_empes As Byte, ByVal ProcMenorAprendiz_empes As Int32, ByVal ProcJudTerceiro_empes As Int32, ByVal RegistroPonto_empes As Byte, ByVal IndContratoAprendiz_empes As Byte, ByVal IndEntidadeEducativa_empes As Boolean, ByVal IndContDeficiencia_empes As Byte, ByVal IndTrabalhoTemporario_empes As Boolean, ByVal NumRegTrabalhoTemporario_empes As String, ByVal NumProcDeficiencia_empes As Int32, ByVal IndContrSubstituida_empes As Byte, ByVal IndDesFolha_empes As Byte, ByVal DtInicioF1_empes As DateTime, ByVal TipoAmbF1_empes As Byte, ByVal DtInicioF2_empes As DateTime, ByVal TipoAmbF2_empes As Byte, ByVal DtInicioF3_empes As DateTime, ByVal TipoAmbF3_empes As Byte, ByVal DtInicioF4_empes As DateTime, ByVal TipoAmbF4_empes As Byte, ByVal DtSEFIPAlocacao_empes As DateTime, ByVal IndOptRegEletron_empes As Boolean)
        ' Assignments go through the Overridable properties, not the fields, so a derived class's
        ' overridden setter runs here, before the derived constructor's own body.
        Me.Empresa_empes = Empresa_empes
        ' The Int32 argument widens implicitly to Nullable(Of Int32); passing 12 leaves HasValue
        ' True and Value 12.
        Me.CodSoftwareHouse_empes = CodSoftwareHouse_empes
        Me.CodClasTributaria_empes = CodClasTributaria_empes
        Me.TipoClasTributaria_empes = TipoClasTributaria_empes
        Me.IndCooperativa_empes = IndCooperativa_empes
        Me.IndConstrutora_empes = IndConstrutora_empes
        Me.IndDadosIsencao_empes = IndDadosIsencao_empes
        Me.SiglaMinisterio_empes = SiglaMinisterio_empes
        Me.NumCertificado_empes = NumCertificado_empes
        ' The two certificate dates are stored independently; nothing compares issue and expiry,
        ' so an expiry earlier than the issue date is accepted.
        Me.DataEmissaoCert_empes = DataEmissaoCert_empes
        Me.DataVenctoCert_empes = DataVenctoCert_empes
        Me.NumProtRenovacao_empes = NumProtRenovacao_empes
        Me.DataProtRenovacao_empes = DataProtRenovacao_empes
        Me.DataDOU_empes = DataDOU_empes
        Me.NumPagDOU_empes = NumPagDOU_empes
        Me.IndInfoFGTS_empes = IndInfoFGTS_empes
        Me.FinanciamentoFGTS_empes = FinanciamentoFGTS_empes
        Me.DebitoAutomatico_empes = DebitoAutomatico_empes
        Me.AvisoSMS_empes = AvisoSMS_empes
        Me.AgendaRecolhimento_empes = AgendaRecolhimento_empes
        ' DataAlt_empes and UsrAlt_empes are stored exactly as given; nothing in this class stamps
        ' the current time or user.
        Me.DataAlt_empes = DataAlt_empes
        Me.UsrAlt_empes = UsrAlt_empes
        Me.IndAcordoIsencaoMulta_empes = IndAcordoIsencaoMulta_empes
        Me.InfoComplementares_empes = InfoComplementares_empes
        Me.IndSocioOstensivo_empes = IndSocioOstensivo_empes
        Me.IndSituacaoEspecial_empes = IndSituacaoEspecial_empes
        Me.IndSitucaoPesFis_empes = IndSitucaoPesFis_empes
        Me.ProcMenorAprendiz_empes = ProcMenorAprendiz_empes
        Me.ProcJudTerceiro_empes = ProcJudTerceiro_empes
        Me.RegistroPonto_empes = RegistroPonto_empes
        Me.IndContratoAprendiz_empes = IndContratoAprendiz_empes
        Me.IndEntidadeEducativa_empes = IndEntidadeEducativa_empes
        Me.IndContDeficiencia_empes = IndContDeficiencia_empes
        Me.IndTrabalhoTemporario_empes = IndTrabalhoTemporario_empes
        Me.NumRegTrabalhoTemporario_empes = NumRegTrabalhoTemporario_empes
        Me.NumProcDeficiencia_empes = NumProcDeficiencia_empes
        Me.IndContrSubstituida_empes = IndContrSubstituida_empes
        Me.IndDesFolha_empes = IndDesFolha_empes
        Me.DtInicioF1_empes = DtInicioF1_empes
        Me.TipoAmbF1_empes = TipoAmbF1_empes
        Me.DtInicioF2_empes = DtInicioF2_empes
        Me.TipoAmbF2_empes = TipoAmbF2_empes
        Me.DtInicioF3_empes = DtInicioF3_empes
        Me.TipoAmbF3_empes = TipoAmbF3_empes
        Me.DtInicioF4_empes = DtInicioF4_empes
        Me.TipoAmbF4_empes = TipoAmbF4_empes
        Me.DtSEFIPAlocacao_empes = DtSEFIPAlocacao_empes
        Me.IndOptRegEletron_empes = IndOptRegEletron_empes
    End Sub


    ''' <summary>
    ''' Direct field access; it never throws and reads 0 on a new empty object.
    ''' </summary>
    Public Overridable Property Empresa_empes() As Int16
        Get
            Return Me._Empresa_empes
        End Get
        Set(ByVal Value As Int16)
            Me._Empresa_empes = Value
        End Set
    End Property


    ''' <summary>
    ''' Reading this after the empty constructor throws InvalidOperationException. After
    ''' CodSoftwareHouse_empes = 5 it returns 5. Because the setter takes Int32, the value cannot be
    ''' cleared back to Nothing through this property.
    ''' </summary>
    Public Overridable Property CodSoftwareHouse_empes() As Int32
        Get
            Return Me._CodSoftwareHouse_empes.Value
        End Get
        Set(ByVal Value As Int32)
            Me._CodSoftwareHouse_empes = Value
        End Set
    End Property


    Public Overridable Property CodClasTributaria_empes() As String
        Get
            Return Me._CodClasTributaria_empes
        End Get
        Set(ByVal Value As String)
            Me._CodClasTributaria_empes = Value
        End Set
    End Property


    ''' <summary>
    ''' The setter accepts only Int16, so a 32-bit code has to be narrowed by the caller; an
    ''' out-of-range conversion fails before it reaches the field.
    ''' </summary>
    Public Overridable Property TipoClasTributaria_empes() As Int16
        Get
            Return Me._TipoClasTributaria_empes.Value
        End Get
        Set(ByVal Value As Int16)
            Me._TipoClasTributaria_empes = Value
        End Set
    End Property


    ''' <summary>
    ''' Byte-typed values accept 0 to 255; nothing here restricts them to any smaller set of codes.
    ''' </summary>
    Public Overridable Property IndCooperativa_empes() As Byte
        Get
            Return Me._IndCooperativa_empes.Value
        End Get
        Set(ByVal Value As Byte)
            Me._IndCooperativa_empes = Value
        End Set
    End Property


    Public Overridable Property IndConstrutora_empes() As Boolean
        Get
            Return Me._IndConstrutora_empes
        End Get
        Set(ByVal Value As Boolean)
            Me._IndConstrutora_empes = Value
        End Set
    End Property


    Public Overridable Property IndDadosIsencao_empes() As Boolean
        Get
            Return Me._IndDadosIsencao_empes
        End Get
        Set(ByVal Value As Boolean)
            Me._IndDadosIsencao_empes = Value
        End Set
    End Property


    Public Overridable Property SiglaMinisterio_empes() As String
        Get
            Return Me._SiglaMinisterio_empes
        End Get
        Set(ByVal Value As String)
            Me._SiglaMinisterio_empes = Value
        End Set
    End Property


    Public Overridable Property NumCertificado_empes() As String
        Get
            Return Me._NumCertificado_empes
        End Get
        Set(ByVal Value As String)
            Me._NumCertificado_empes = Value
        End Set
    End Property


    ''' <summary>
    ''' Like the other DateTime properties over Nullable fields, the getter throws when unset.
    ''' Callers that cannot be sure a date was loaded must set it first.
    ''' </summary>
    Public Overridable Property DataEmissaoCert_empes() As DateTime
        Get
            Return Me._DataEmissaoCert_empes.Value
        End Get
        Set(ByVal Value As DateTime)
            Me._DataEmissaoCert_empes = Value
        End Set
    End Property


    Public Overridable Property DataVenctoCert_empes() As DateTime
        Get
            Return Me._DataVenctoCert_empes.Value
        End Get
        Set(ByVal Value As DateTime)
            Me._DataVenctoCert_empes = Value
        End Set
    End Property


    Public Overridable Property NumProtRenovacao_empes() As String
        Get
            Return Me._NumProtRenovacao_empes
        End Get
        Set(ByVal Value As String)
            Me._NumProtRenovacao_empes = Value
        End Set
    End Property


    Public Overridable Property DataProtRenovacao_empes() As DateTime
        Get
            Return Me._DataProtRenovacao_empes.Value
        End Get
        Set(ByVal Value As DateTime)
            Me._DataProtRenovacao_empes = Value
        End Set
    End Property


    Public Overridable Property DataDOU_empes() As DateTime
        Get
            Return Me._DataDOU_empes.Value
        End Get
        Set(ByVal Value As DateTime)
            Me._DataDOU_empes = Value
        End Set
    End Property


    ''' <summary>
    ''' Int32 over a Nullable field: 0 is a valid stored value and is distinct from the unset state
    ''' that makes the getter throw.
    ''' </summary>
    Public Overridable Property NumPagDOU_empes() As Int32
        Get
            Return Me._NumPagDOU_empes.Value
        End Get
        Set(ByVal Value As Int32)
            Me._NumPagDOU_empes = Value
        End Set
    End Property


    Public Overridable Property IndInfoFGTS_empes() As Boolean
        Get
            Return Me._IndInfoFGTS_empes
        End Get
        Set(ByVal Value As Boolean)
            Me._IndInfoFGTS_empes = Value
        End Set
    End Property


    Public Overridable Property FinanciamentoFGTS_empes() As Boolean
        Get
            Return Me._FinanciamentoFGTS_empes
        End Get
        Set(ByVal Value As Boolean)
            Me._FinanciamentoFGTS_empes = Value
        End Set
    End Property


    Public Overridable Property DebitoAutomatico_empes() As Boolean
        Get
            Return Me._DebitoAutomatico_empes
        End Get
        Set(ByVal Value As Boolean)
            Me._DebitoAutomatico_empes = Value
        End Set
    End Property


    Public Overridable Property AvisoSMS_empes() As Boolean
        Get
            Return Me._AvisoSMS_empes
        End Get
        Set(ByVal Value As Boolean)
            Me._AvisoSMS_empes = Value
        End Set
    End Property


    Public Overridable Property AgendaRecolhimento_empes() As Boolean
        Get
            Return Me._AgendaRecolhimento_empes
        End Get
        Set(ByVal Value As Boolean)
            Me._AgendaRecolhimento_empes = Value
        End Set
    End Property


    ''' <summary>
    ''' Returns the field directly, so it yields DateTime.MinValue, not an exception, when nothing
    ''' set it.
    ''' </summary>
    Public Overridable Property DataAlt_empes() As DateTime
        Get
            Return Me._DataAlt_empes
        End Get
        Set(ByVal Value As DateTime)
            Me._DataAlt_empes = Value
        End Set
    End Property


    Public Overridable Property UsrAlt_empes() As String
        Get
            Return Me._UsrAlt_empes
        End Get
        Set(ByVal Value As String)
            Me._UsrAlt_empes = Value
        End Set
    End Property


    Public Overridable Property IndAcordoIsencaoMulta_empes() As Byte
        Get
            Return Me._IndAcordoIsencaoMulta_empes.Value
        End Get
        Set(ByVal Value As Byte)
            Me._IndAcordoIsencaoMulta_empes = Value
        End Set
    End Property


    Public Overridable Property InfoComplementares_empes() As Boolean
        Get
            Return Me._InfoComplementares_empes
        End Get
        Set(ByVal Value As Boolean)
            Me._InfoComplementares_empes = Value
        End Set
    End Property


    ''' <summary>
    ''' When the field is Nothing this read throws; it does not fall back to False the way the plain
    ''' Boolean properties do.
    ''' </summary>
    Public Overridable Property IndSocioOstensivo_empes() As Boolean
        Get
            Return Me._IndSocioOstensivo_empes.Value
        End Get
        Set(ByVal Value As Boolean)
            Me._IndSocioOstensivo_empes = Value
        End Set
    End Property


    Public Overridable Property IndSituacaoEspecial_empes() As Byte
        Get
            Return Me._IndSituacaoEspecial_empes.Value
        End Get
        Set(ByVal Value As Byte)
            Me._IndSituacaoEspecial_empes = Value
        End Set
    End Property


    Public Overridable Property IndSitucaoPesFis_empes() As Byte
        Get
            Return Me._IndSitucaoPesFis_empes.Value
        End Get
        Set(ByVal Value As Byte)
            Me._IndSitucaoPesFis_empes = Value
        End Set
    End Property


    Public Overridable Property ProcMenorAprendiz_empes() As Int32
        Get
            Return Me._ProcMenorAprendiz_empes.Value
        End Get
        Set(ByVal Value As Int32)
            Me._ProcMenorAprendiz_empes = Value
        End Set
    End Property


    Public Overridable Property ProcJudTerceiro_empes() As Int32
        Get
            Return Me._ProcJudTerceiro_empes.Value
        End Get
        Set(ByVal Value As Int32)
            Me._ProcJudTerceiro_empes = Value
        End Set
    End Property


    Public Overridable Property RegistroPonto_empes() As Byte
        Get
            Return Me._RegistroPonto_empes.Value
        End Get
        Set(ByVal Value As Byte)
            Me._RegistroPonto_empes = Value
        End Set
    End Property


    Public Overridable Property IndContratoAprendiz_empes() As Byte
        Get
            Return Me._IndContratoAprendiz_empes.Value
        End Get
        Set(ByVal Value As Byte)
            Me._IndContratoAprendiz_empes = Value
        End Set
    End Property


    ''' <summary>
    ''' Same three-state-to-two-state narrowing as IndSocioOstensivo_empes: once set, this value can
    ''' only be True or False.
    ''' </summary>
    Public Overridable Property IndEntidadeEducativa_empes() As Boolean
        Get
            Return Me._IndEntidadeEducativa_empes.Value
        End Get
        Set(ByVal Value As Boolean)
            Me._IndEntidadeEducativa_empes = Value
        End Set
    End Property


    Public Overridable Property IndContDeficiencia_empes() As Byte
        Get
            Return Me._IndContDeficiencia_empes.Value
        End Get
        Set(ByVal Value As Byte)
            Me._IndContDeficiencia_empes = Value
        End Set
    End Property


    Public Overridable Property IndTrabalhoTemporario_empes() As Boolean
        Get
            Return Me._IndTrabalhoTemporario_empes.Value
        End Get
        Set(ByVal Value As Boolean)
            Me._IndTrabalhoTemporario_empes = Value
        End Set
    End Property


    ''' <summary>
    ''' Plain string with no length or format check; whatever the caller assigns is kept as-is,
    ''' including Nothing.
    ''' </summary>
    Public Overridable Property NumRegTrabalhoTemporario_empes() As String
        Get
            Return Me._NumRegTrabalhoTemporario_empes
        End Get
        Set(ByVal Value As String)
            Me._NumRegTrabalhoTemporario_empes = Value
        End Set
    End Property


    Public Overridable Property NumProcDeficiencia_empes() As Int32
        Get
            Return Me._NumProcDeficiencia_empes.Value
        End Get
        Set(ByVal Value As Int32)
            Me._NumProcDeficiencia_empes = Value
        End Set
    End Property


    Public Overridable Property IndContrSubstituida_empes() As Byte
        Get
            Return Me._IndContrSubstituida_empes.Value
        End Get
        Set(ByVal Value As Byte)
            Me._IndContrSubstituida_empes = Value
        End Set
    End Property


    Public Overridable Property IndDesFolha_empes() As Byte
        Get
            Return Me._IndDesFolha_empes.Value
        End Get
        Set(ByVal Value As Byte)
            Me._IndDesFolha_empes = Value
        End Set
    End Property


    ''' <summary>
    ''' F1 through F4 follow one pattern: each DtInicio getter and each TipoAmb getter throws
    ''' independently if its own field was never set.
    ''' </summary>
    Public Overridable Property DtInicioF1_empes() As DateTime
        Get
            Return Me._DtInicioF1_empes.Value
        End Get
        Set(ByVal Value As DateTime)
            Me._DtInicioF1_empes = Value
        End Set
    End Property


    Public Overridable Property TipoAmbF1_empes() As Byte
        Get
            Return Me._TipoAmbF1_empes.Value
        End Get
        Set(ByVal Value As Byte)
            Me._TipoAmbF1_empes = Value
        End Set
    End Property


    Public Overridable Property DtInicioF2_empes() As DateTime
        Get
            Return Me._DtInicioF2_empes.Value
        End Get
        Set(ByVal Value As DateTime)
            Me._DtInicioF2_empes = Value
        End Set
    End Property


    Public Overridable Property TipoAmbF2_empes() As Byte
        Get
            Return Me._TipoAmbF2_empes.Value
        End Get
        Set(ByVal Value As Byte)
            Me._TipoAmbF2_empes = Value
        End Set
    End Property


    Public Overridable Property DtInicioF3_empes() As DateTime
        Get
            Return Me._DtInicioF3_empes.Value
        End Get
        Set(ByVal Value As DateTime)
            Me._DtInicioF3_empes = Value
        End Set
    End Property


    Public Overridable Property TipoAmbF3_empes() As Byte
        Get
            Return Me._TipoAmbF3_empes.Value
        End Get
        Set(ByVal Value As Byte)
            Me._TipoAmbF3_empes = Value
        End Set
    End Property


    Public Overridable Property DtInicioF4_empes() As DateTime
        Get
            Return Me._DtInicioF4_empes.Value
        End Get
        Set(ByVal Value As DateTime)
            Me._DtInicioF4_empes = Value
        End Set
    End Property


    Public Overridable Property TipoAmbF4_empes() As Byte
        Get
            Return Me._TipoAmbF4_empes.Value
        End Get
        Set(ByVal Value As Byte)
            Me._TipoAmbF4_empes = Value
        End Set
    End Property


    ''' <summary>
    ''' Same throwing rule as the other Nullable dates; the value is stored without being compared
    ''' to any other date here.
    ''' </summary>
    Public Overridable Property DtSEFIPAlocacao_empes() As DateTime
        Get
            Return Me._DtSEFIPAlocacao_empes.Value
        End Get
        Set(ByVal Value As DateTime)
            Me._DtSEFIPAlocacao_empes = Value
        End Set
    End Property


    ''' <summary>
    ''' Last property; Boolean over a Nullable field, so it throws when unset.
    ''' </summary>
    Public Overridable Property IndOptRegEletron_empes() As Boolean
        Get
            Return Me._IndOptRegEletron_empes.Value
        End Get
        Set(ByVal Value As Boolean)
            Me._IndOptRegEletron_empes = Value
        End Set
    End Property



    ''' <summary>
    ''' Cache for the column-name helper; it stays Nothing until ColumnNames is first called on this
    ''' instance.
    ''' </summary>
    Private _columnNames As _EmpresaESocial.EmpresaESocialColumnNames

    ''' <summary>
    ''' Returns the same EmpresaESocialColumnNames object on repeated calls to one instance, while
    ''' each EmpresaESocialInfo instance builds its own.
    ''' </summary>
    Public Function ColumnNames() As _EmpresaESocial.EmpresaESocialColumnNames
        ' Lazy creation: the first call builds the object, and later calls skip this line because
        ' the field is no longer Nothing.
        If _columnNames Is Nothing Then _columnNames = New _EmpresaESocial.EmpresaESocialColumnNames

        Return _columnNames
    End Function

End Class

#End Region
