' Holds one record's values as a flat set of typed settings, each kept in a Protected field and
' exposed through a public Overridable property that reads or writes it with no checks. A record
' is built either empty, through the parameterless constructor, or fully, through the long
' constructor that pushes each argument through its property in declaration order. Plain fields
' read their type's default when unset, while the nullable fields throw on read until something
' stores a value in them. ColumnNames lazily creates one column-name object of the _ProvDescEmp
' type and caches it per instance. The class derives from DAL.Info and is published to COM.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
''' <summary>
''' AutoDual exposes this class to COM through a dual interface generated from its public members.
''' Any added, removed or reordered public member changes that interface, so early-bound COM clients
''' built against the earlier layout have to be rebuilt.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ProvDescEmpInfo
    Inherits DAL.Info

    ''' <summary>
    ''' These fields are Protected, so a subclass can read and write them directly and skip the
    ''' Overridable properties. That is the only way to put a nullable field back to Nothing,
    ''' because the property setters always store a value.
    ''' </summary>
    Protected _CodProvDesc_PDEmp As Int16
    ''' <summary>
    ''' Int16 like _CodProvDesc_PDEmp above; these two are the only Int16 fields, so both share the
    ''' -32768 to 32767 range and overflow on the same Integer inputs, such as 40000.
    ''' </summary>
    Protected _CodEmp_PDEmp As Int16
    ''' <summary>
    ''' String fields start as Nothing, not as an empty string, and no property converts between the
    ''' two, so code that reads a string setting from a record built with the parameterless
    ''' constructor must allow for Nothing.
    ''' </summary>
    Protected _Descricao_PDEmp As String
    Protected _Tipo_PDEmp As String
    ''' <summary>
    ''' Plain Byte fields default to 0 and read back 0 when never set, so an unset setting cannot be
    ''' told apart from one explicitly set to 0.
    ''' </summary>
    Protected _TipoCalculo_PDEmp As Byte
    Protected _QtdeValor_PDEmp As String
    ''' <summary>
    ''' Double fields take any value the caller passes, including negatives, NaN and infinity;
    ''' neither the setter nor the constructor checks a range or rounds, so 12.5 and 0.125 are both
    ''' stored exactly as given.
    ''' </summary>
    Protected _Porcentual_PDEmp As Double
    Protected _BaseCalculo_PDEmp As Byte
    Protected _HoraExtraDSR_PDEmp As String
    Protected _PorcDSR_PDEmp As Double
    Protected _RAIS_PDEmp As Byte
    Protected _CategDirf_PDEmp As Byte
    Protected _Rescisao_PDEmp As Byte
    ''' <summary>
    ''' These are Strings, so each reads Nothing when unset; the class keeps no link between them
    ''' and the fields with similar names further down, and setting one never changes another.
    ''' </summary>
    Protected _Irrf_PDEmp As String
    Protected _Inss_PDEmp As String
    Protected _Fgts_PDEmp As String
    Protected _DecTerceiro_PDEmp As Byte
    Protected _Ferias_PDEmp As Byte
    Protected _PensaoAl_PDEmp As Byte
    Protected _ContSindical_PDEmp As Byte
    Protected _BaseAdtoQuinz_PDEmp As Byte
    Protected _AtInat_PDEmp As Byte
    Protected _VerbaIrrf_PDEmp As Byte
    Protected _VerbaDec_PDEmp As Byte
    Protected _VerbaInss_PDEmp As Byte
    Protected _Fixo_PDEmp As Byte
    ''' <summary>
    ''' Also a Double with no bound check; nothing in the class compares it with _ValorExterno_PDEmp
    ''' or with any other amount.
    ''' </summary>
    Protected _ValorLimite_PDEmp As Double
    Protected _ValorExterno_PDEmp As Double
    Protected _Instituto_PDEmp As Byte
    ''' <summary>
    ''' _UsrCad_PDEmp and _DataCad_PDEmp are plain fields, so a record built empty reads Nothing and
    ''' DateTime.MinValue for them rather than throwing.
    ''' </summary>
    Protected _UsrCad_PDEmp As String
    Protected _DataCad_PDEmp As DateTime
    ''' <summary>
    ''' Every nullable field (Int32?, DateTime?, Boolean?, Byte?) starts as Nothing after the
    ''' parameterless constructor. Its property is non-nullable and reads .Value, so reading it
    ''' before it is set throws InvalidOperationException.
    ''' </summary>
    Protected _CodEntidade_PDEmp As Int32?
    ''' <summary>
    ''' _Cap_PDEmp sits among the nullable fields but is a String, so it reads Nothing instead of
    ''' throwing when unset, and unlike the nullable fields its property can store Nothing again.
    ''' </summary>
    Protected _Cap_PDEmp As String
    Protected _UsrAlt_PDEmp As String
    Protected _DataAlt_PDEmp As DateTime?
    ''' <summary>
    ''' _Retencao_PDEmp is a plain Boolean, not Boolean? like _DiasTrab_PDEmp, so it reads False
    ''' when never set, and a False passed to the constructor looks the same as an unset value.
    ''' </summary>
    Protected _Retencao_PDEmp As Boolean
    Protected _CodTv_PDEmp As String
    Protected _CodPesFav_PDEmp As Int32?
    Protected _ChequeNominal_PDEmp As String
    Protected _DiasTrab_PDEmp As Boolean?
    Protected _CodEventoRes_PDEmp As String
    Protected _CodEventoPonto_PDEmp As String
    ''' <summary>
    ''' _Salario_PDEmp is a plain Byte between nullable neighbours; it reads 0 when unset rather
    ''' than throwing as _Anexos_PDEmp does.
    ''' </summary>
    Protected _Salario_PDEmp As Byte
    Protected _Anexos_PDEmp As Byte?
    Protected _NumProcINSS_PDEmp As Int32?
    Protected _NumProcIRRF_PDEmp As Int32?
    Protected _NumProcFGTS_PDEmp As Int32?
    ''' <summary>
    ''' _VerbaIrrfPlr_PDEmp is likewise a plain Byte, so it follows the default-0 rule of the other
    ''' Verba fields, not the throwing rule of the Byte? fields around it.
    ''' </summary>
    Protected _VerbaIrrfPlr_PDEmp As Byte
    Protected _DiasHoras_PDEmp As String
    Protected _CodIncINSS_PDEmp As String
    Protected _CodIncIRRF_PDEmp As String
    Protected _CodIncFGTS_PDEmp As String
    Protected _ExtensaoDecisao_PDEmp As Byte?
    ''' <summary>
    ''' Both validity dates are DateTime?, so a record from the parameterless constructor has
    ''' neither, and reading either property throws until it is set.
    ''' </summary>
    Protected _InicioValidade_PDEmp As DateTime?
    Protected _TerminoValidade_PDEmp As DateTime?
    ''' <summary>
    ''' Like the other Byte? fields, these three accept 0 to 255 once set; while they are Nothing,
    ''' their properties throw instead of returning 0.
    ''' </summary>
    Protected _DiasTrabDescFolha_PDEmp As Byte?
    Protected _DiasTrabDescAdiant_PDEmp As Byte?
    Protected _DiasTrabDescRescisao_PDEmp As Byte?
    Protected _CapEstorno_PDEmp As String
    Protected _Observacao_PDEmp As String
    Protected _Natureza_PDEmp As String
    Protected _Alocacao_PDEmp As Byte?
    Protected _AlocacaoDiasTrabDesc_PDEmp As Byte?
    ''' <summary>
    ''' _IncImp_PDEmp is the last nullable field and the last constructor parameter; it is an
    ''' Int32?, so a 0 passed to the constructor is stored as a real 0, not as Nothing.
    ''' </summary>
    Protected _IncImp_PDEmp As Int32?

    ''' <summary>
    ''' Leaves every field at its default: numbers are 0, strings are Nothing, DataCad_PDEmp is
    ''' DateTime.MinValue and the nullable fields are Nothing. Use this constructor when a record
    ''' must keep optional columns null.
    ''' </summary>
    Public Sub New()
        ' The base constructor runs first; there are no field initializers, so after it returns
        ' every field still holds its CLR default and no property setter has run.
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Every parameter is non-nullable, so this constructor gives all the nullable fields a value
    ''' and cannot express a null. Values are assigned through the Overridable properties, so a
    ''' subclass override runs here, before that subclass's own field initializers and constructor
    ''' body.
    ''' </summary>
    Public Sub New(ByVal CodProvDesc_PDEmp As Int16, ByVal CodEmp_PDEmp As Int16, ByVal Descricao_PDEmp As String, ByVal Tipo_PDEmp As String, ByVal TipoCalculo_PDEmp As Byte, ByVal QtdeValor_PDEmp As String, ByVal Porcentual_PDEmp As Double, ByVal BaseCalculo_PDEmp As Byte, ByVal HoraExtraDSR_PDEmp As String, ByVal PorcDSR_PDEmp As Double, ByVal RAIS_PDEmp As Byte, ByVal CategDirf_PDEmp As Byte, ByVal Rescisao_PDEmp As Byte, ByVal Irrf_PDEmp As String, ByVal Inss_PDEmp As String, ByVal Fgts_PDEmp As String, ByVal DecTerceiro_PDEmp As Byte, ByVal Ferias_PDEmp As Byte, ByVal PensaoAl_PDEmp As Byte, ByVal ContSindical_PDEmp As Byte, ByVal BaseAdtoQuinz_PDEmp As Byte, ByVal AtInat_PDEmp As Byte, ByVal VerbaIrrf_PDEmp As Byte, ByVal VerbaDec_PDEmp As Byte, ByVal VerbaInss_PDEmp As Byte, ByVal Fixo_PDEmp As Byte, ByVal ValorLimite_PDEmp As Double, ByVal ValorExterno_PDEmp As Double, ByVal Instituto_PDEmp As Byte, ByVal UsrCad_PDEmp As String, ByVal DataCad_PDEmp As DateTime, ByVal CodEntidade_PDEmp As Integer, ByVal Cap_PDEmp As String, ByVal UsrAlt_PDEmp As String, ByVal DataAlt_PDEmp As DateTime, ByVal Retencao_PDEmp As Boolean, ByVal CodTv_PDEmp As String, ByVal CodPesFav_PDEmp As Integer, ByVal ChequeNominal_PDEmp As String, ByVal DiasTrab_PDEmp As Boolean, ByVal CodEventoRes_PDEmp As String, ByVal CodEventoPonto_PDEmp As String, ByVal Salario_PDEmp As Byte, ByVal Anexos_PDEmp As Byte, ByVal NumProcINSS_PDEmp As Integer, ByVal NumProcIRRF_PDEmp As Integer, ByVal NumProcFGTS_PDEmp As Integer, ByVal VerbaIrrfPlr_PDEmp As Byte, ByVal DiasHoras_PDEmp As String, ByVal CodIncINSS_PDEmp As String, ByVal CodIncIRRF_PDEmp As String, ByVal CodIncFGTS_PDEmp As String, ByVal ExtensaoDecisao_PDEmp As Byte, ByVal InicioValidade_PDEmp As DateTime, ByVal TerminoValidade_PDEmp As DateTime, ByVal DiasTrabDescFolha_PDEmp As Byte, ByVal DiasTrabDescAdiant_PDEmp As Byte, ByVal DiasTrabDescRescisao_PDEmp As Byte, ByVal CapEstorno_PDEmp As String, ByVal Observacao_PDEmp As String, ByVal Natureza_PDEmp As String, ByVal Alocacao_PDEmp As Byte, ByVal AlocacaoDiasTrabDesc_PDEmp As Byte, ByVal IncImp_PDEmp As Integer)
        ' Assignments follow the parameter order and each goes through the Overridable property,
        ' so a subclass setter that reads another property sees the earlier ones already set and
        ' the later ones still at their defaults; reading a later nullable one there would throw.
        Me.CodProvDesc_PDEmp = CodProvDesc_PDEmp
        Me.CodEmp_PDEmp = CodEmp_PDEmp
        Me.Descricao_PDEmp = Descricao_PDEmp
        Me.Tipo_PDEmp = Tipo_PDEmp
        Me.TipoCalculo_PDEmp = TipoCalculo_PDEmp
        Me.QtdeValor_PDEmp = QtdeValor_PDEmp
        Me.Porcentual_PDEmp = Porcentual_PDEmp
        Me.BaseCalculo_PDEmp = BaseCalculo_PDEmp
        Me.HoraExtraDSR_PDEmp = HoraExtraDSR_PDEmp
        Me.PorcDSR_PDEmp = PorcDSR_PDEmp
        Me.RAIS_PDEmp = RAIS_PDEmp
        Me.CategDirf_PDEmp = CategDirf_PDEmp
        Me.Rescisao_PDEmp = Rescisao_PDEmp
        Me.Irrf_PDEmp = Irrf_PDEmp
        Me.Inss_PDEmp = Inss_PDEmp
        Me.Fgts_PDEmp = Fgts_PDEmp
        Me.DecTerceiro_PDEmp = DecTerceiro_PDEmp
        Me.Ferias_PDEmp = Ferias_PDEmp
        Me.PensaoAl_PDEmp = PensaoAl_PDEmp
        Me.ContSindical_PDEmp = ContSindical_PDEmp
        Me.BaseAdtoQuinz_PDEmp = BaseAdtoQuinz_PDEmp
        Me.AtInat_PDEmp = AtInat_PDEmp
        Me.VerbaIrrf_PDEmp = VerbaIrrf_PDEmp
        Me.VerbaDec_PDEmp = VerbaDec_PDEmp
        Me.VerbaInss_PDEmp = VerbaInss_PDEmp
        Me.Fixo_PDEmp = Fixo_PDEmp
        Me.ValorLimite_PDEmp = ValorLimite_PDEmp
        Me.ValorExterno_PDEmp = ValorExterno_PDEmp
        Me.Instituto_PDEmp = Instituto_PDEmp
        Me.UsrCad_PDEmp = UsrCad_PDEmp
        Me.DataCad_PDEmp = DataCad_PDEmp
        ' The Integer argument goes to the Int32 property, whose setter wraps it in Int32?, so
        ' even an argument of 0 leaves _CodEntidade_PDEmp with HasValue True and CodEntidade_PDEmp
        ' reading 0.
        Me.CodEntidade_PDEmp = CodEntidade_PDEmp
        Me.Cap_PDEmp = Cap_PDEmp
        Me.UsrAlt_PDEmp = UsrAlt_PDEmp
        ' A caller with no alteration date still has to pass some DateTime here; passing
        ' DateTime.MinValue stores that value, after which DataAlt_PDEmp reads DateTime.MinValue
        ' instead of throwing.
        Me.DataAlt_PDEmp = DataAlt_PDEmp
        Me.Retencao_PDEmp = Retencao_PDEmp
        Me.CodTv_PDEmp = CodTv_PDEmp
        Me.CodPesFav_PDEmp = CodPesFav_PDEmp
        Me.ChequeNominal_PDEmp = ChequeNominal_PDEmp
        ' DiasTrab_PDEmp is assigned before the DiasTrabDesc settings further down, so a subclass
        ' setter for those can already read it without an exception.
        Me.DiasTrab_PDEmp = DiasTrab_PDEmp
        Me.CodEventoRes_PDEmp = CodEventoRes_PDEmp
        Me.CodEventoPonto_PDEmp = CodEventoPonto_PDEmp
        Me.Salario_PDEmp = Salario_PDEmp
        Me.Anexos_PDEmp = Anexos_PDEmp
        Me.NumProcINSS_PDEmp = NumProcINSS_PDEmp
        Me.NumProcIRRF_PDEmp = NumProcIRRF_PDEmp
        Me.NumProcFGTS_PDEmp = NumProcFGTS_PDEmp
        Me.VerbaIrrfPlr_PDEmp = VerbaIrrfPlr_PDEmp
        Me.DiasHoras_PDEmp = DiasHoras_PDEmp
        Me.CodIncINSS_PDEmp = CodIncINSS_PDEmp
        Me.CodIncIRRF_PDEmp = CodIncIRRF_PDEmp
        Me.CodIncFGTS_PDEmp = CodIncFGTS_PDEmp
        Me.ExtensaoDecisao_PDEmp = ExtensaoDecisao_PDEmp
        ' InicioValidade_PDEmp is stored before TerminoValidade_PDEmp, so an overriding Termino
        ' setter can read the start date, while an overriding Inicio setter that read the end date
        ' would throw because that field is still Nothing.
        Me.InicioValidade_PDEmp = InicioValidade_PDEmp
        Me.TerminoValidade_PDEmp = TerminoValidade_PDEmp
        Me.DiasTrabDescFolha_PDEmp = DiasTrabDescFolha_PDEmp
        Me.DiasTrabDescAdiant_PDEmp = DiasTrabDescAdiant_PDEmp
        Me.DiasTrabDescRescisao_PDEmp = DiasTrabDescRescisao_PDEmp
        Me.CapEstorno_PDEmp = CapEstorno_PDEmp
        Me.Observacao_PDEmp = Observacao_PDEmp
        Me.Natureza_PDEmp = Natureza_PDEmp
        Me.Alocacao_PDEmp = Alocacao_PDEmp
        Me.AlocacaoDiasTrabDesc_PDEmp = AlocacaoDiasTrabDesc_PDEmp
        ' After this last assignment every nullable field has a value, so on an object built by
        ' this constructor no getter throws, unless a subclass setter does not store what it
        ' receives.
        Me.IncImp_PDEmp = IncImp_PDEmp
    End Sub


    ''' <summary>
    ''' The code is an Int16, so it holds -32768 to 32767. Converting a larger Integer, for example
    ''' 40000, throws OverflowException.
    ''' </summary>
    Public Overridable Property CodProvDesc_PDEmp() As Int16
        Get
            ' Getters and setters in this class pass values straight to and from the Protected
            ' field; any validation, conversion or change tracking has to live in a subclass
            ' override.
            Return Me._CodProvDesc_PDEmp
        End Get
        Set(ByVal Value As Int16)
            Me._CodProvDesc_PDEmp = Value
        End Set
    End Property

    Public Overridable Property CodEmp_PDEmp() As Int16
        Get
            Return Me._CodEmp_PDEmp
        End Get
        Set(ByVal Value As Int16)
            Me._CodEmp_PDEmp = Value
        End Set
    End Property

    ''' <summary>
    ''' Stores the string as given, with no trimming, length limit or empty-string substitution;
    ''' setting Nothing clears it, which the nullable-backed properties further down cannot do.
    ''' </summary>
    Public Overridable Property Descricao_PDEmp() As String
        Get
            Return Me._Descricao_PDEmp
        End Get
        Set(ByVal Value As String)
            Me._Descricao_PDEmp = Value
        End Set
    End Property

    Public Overridable Property Tipo_PDEmp() As String
        Get
            Return Me._Tipo_PDEmp
        End Get
        Set(ByVal Value As String)
            Me._Tipo_PDEmp = Value
        End Set
    End Property

    ''' <summary>
    ''' Byte settings accept only 0 to 255. Converting a negative number or one above 255 throws
    ''' OverflowException. What each code value means is not defined in this class.
    ''' </summary>
    Public Overridable Property TipoCalculo_PDEmp() As Byte
        Get
            Return Me._TipoCalculo_PDEmp
        End Get
        Set(ByVal Value As Byte)
            Me._TipoCalculo_PDEmp = Value
        End Set
    End Property

    Public Overridable Property QtdeValor_PDEmp() As String
        Get
            Return Me._QtdeValor_PDEmp
        End Get
        Set(ByVal Value As String)
            Me._QtdeValor_PDEmp = Value
        End Set
    End Property

    ''' <summary>
    ''' Returned exactly as stored; no conversion between a fraction and a percentage happens here,
    ''' so every writer and reader must use the same scale.
    ''' </summary>
    Public Overridable Property Porcentual_PDEmp() As Double
        Get
            Return Me._Porcentual_PDEmp
        End Get
        Set(ByVal Value As Double)
            Me._Porcentual_PDEmp = Value
        End Set
    End Property

    Public Overridable Property BaseCalculo_PDEmp() As Byte
        Get
            Return Me._BaseCalculo_PDEmp
        End Get
        Set(ByVal Value As Byte)
            Me._BaseCalculo_PDEmp = Value
        End Set
    End Property

    Public Overridable Property HoraExtraDSR_PDEmp() As String
        Get
            Return Me._HoraExtraDSR_PDEmp
        End Get
        Set(ByVal Value As String)
            Me._HoraExtraDSR_PDEmp = Value
        End Set
    End Property

    Public Overridable Property PorcDSR_PDEmp() As Double
        Get
            Return Me._PorcDSR_PDEmp
        End Get
        Set(ByVal Value As Double)
            Me._PorcDSR_PDEmp = Value
        End Set
    End Property

    Public Overridable Property RAIS_PDEmp() As Byte
        Get
            Return Me._RAIS_PDEmp
        End Get
        Set(ByVal Value As Byte)
            Me._RAIS_PDEmp = Value
        End Set
    End Property

    Public Overridable Property CategDirf_PDEmp() As Byte
        Get
            Return Me._CategDirf_PDEmp
        End Get
        Set(ByVal Value As Byte)
            Me._CategDirf_PDEmp = Value
        End Set
    End Property

    Public Overridable Property Rescisao_PDEmp() As Byte
        Get
            Return Me._Rescisao_PDEmp
        End Get
        Set(ByVal Value As Byte)
            Me._Rescisao_PDEmp = Value
        End Set
    End Property

    Public Overridable Property Irrf_PDEmp() As String
        Get
            Return Me._Irrf_PDEmp
        End Get
        Set(ByVal Value As String)
            Me._Irrf_PDEmp = Value
        End Set
    End Property

    Public Overridable Property Inss_PDEmp() As String
        Get
            Return Me._Inss_PDEmp
        End Get
        Set(ByVal Value As String)
            Me._Inss_PDEmp = Value
        End Set
    End Property

    Public Overridable Property Fgts_PDEmp() As String
        Get
            Return Me._Fgts_PDEmp
        End Get
        Set(ByVal Value As String)
            Me._Fgts_PDEmp = Value
        End Set
    End Property

    Public Overridable Property DecTerceiro_PDEmp() As Byte
        Get
            Return Me._DecTerceiro_PDEmp
        End Get
        Set(ByVal Value As Byte)
            Me._DecTerceiro_PDEmp = Value
        End Set
    End Property

    Public Overridable Property Ferias_PDEmp() As Byte
        Get
            Return Me._Ferias_PDEmp
        End Get
        Set(ByVal Value As Byte)
            Me._Ferias_PDEmp = Value
        End Set
    End Property

    Public Overridable Property PensaoAl_PDEmp() As Byte
        Get
            Return Me._PensaoAl_PDEmp
        End Get
        Set(ByVal Value As Byte)
            Me._PensaoAl_PDEmp = Value
        End Set
    End Property

    Public Overridable Property ContSindical_PDEmp() As Byte
        Get
            Return Me._ContSindical_PDEmp
        End Get
        Set(ByVal Value As Byte)
            Me._ContSindical_PDEmp = Value
        End Set
    End Property

    Public Overridable Property BaseAdtoQuinz_PDEmp() As Byte
        Get
            Return Me._BaseAdtoQuinz_PDEmp
        End Get
        Set(ByVal Value As Byte)
            Me._BaseAdtoQuinz_PDEmp = Value
        End Set
    End Property

    Public Overridable Property AtInat_PDEmp() As Byte
        Get
            Return Me._AtInat_PDEmp
        End Get
        Set(ByVal Value As Byte)
            Me._AtInat_PDEmp = Value
        End Set
    End Property

    Public Overridable Property VerbaIrrf_PDEmp() As Byte
        Get
            Return Me._VerbaIrrf_PDEmp
        End Get
        Set(ByVal Value As Byte)
            Me._VerbaIrrf_PDEmp = Value
        End Set
    End Property

    Public Overridable Property VerbaDec_PDEmp() As Byte
        Get
            Return Me._VerbaDec_PDEmp
        End Get
        Set(ByVal Value As Byte)
            Me._VerbaDec_PDEmp = Value
        End Set
    End Property

    Public Overridable Property VerbaInss_PDEmp() As Byte
        Get
            Return Me._VerbaInss_PDEmp
        End Get
        Set(ByVal Value As Byte)
            Me._VerbaInss_PDEmp = Value
        End Set
    End Property

    Public Overridable Property Fixo_PDEmp() As Byte
        Get
            Return Me._Fixo_PDEmp
        End Get
        Set(ByVal Value As Byte)
            Me._Fixo_PDEmp = Value
        End Set
    End Property

    Public Overridable Property ValorLimite_PDEmp() As Double
        Get
            Return Me._ValorLimite_PDEmp
        End Get
        Set(ByVal Value As Double)
            Me._ValorLimite_PDEmp = Value
        End Set
    End Property

    Public Overridable Property ValorExterno_PDEmp() As Double
        Get
            Return Me._ValorExterno_PDEmp
        End Get
        Set(ByVal Value As Double)
            Me._ValorExterno_PDEmp = Value
        End Set
    End Property

    Public Overridable Property Instituto_PDEmp() As Byte
        Get
            Return Me._Instituto_PDEmp
        End Get
        Set(ByVal Value As Byte)
            Me._Instituto_PDEmp = Value
        End Set
    End Property

    ''' <summary>
    ''' No member here stamps the user or date on its own; both values come only from whoever calls
    ''' the setters or the full constructor.
    ''' </summary>
    Public Overridable Property UsrCad_PDEmp() As String
        Get
            Return Me._UsrCad_PDEmp
        End Get
        Set(ByVal Value As String)
            Me._UsrCad_PDEmp = Value
        End Set
    End Property

    ''' <summary>
    ''' Not nullable, so an unset value reads as DateTime.MinValue instead of throwing, unlike
    ''' DataAlt_PDEmp.
    ''' </summary>
    Public Overridable Property DataCad_PDEmp() As DateTime
        Get
            Return Me._DataCad_PDEmp
        End Get
        Set(ByVal Value As DateTime)
            Me._DataCad_PDEmp = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter reads .Value, so it throws InvalidOperationException while the field is Nothing.
    ''' The setter always stores a value, so this property cannot clear it again. The same applies
    ''' to every property below whose getter reads .Value.
    ''' </summary>
    Public Overridable Property CodEntidade_PDEmp() As Int32
        Get
            Return Me._CodEntidade_PDEmp.Value
        End Get
        Set(ByVal Value As Int32)
            Me._CodEntidade_PDEmp = Value
        End Set
    End Property

    Public Overridable Property Cap_PDEmp() As String
        Get
            Return Me._Cap_PDEmp
        End Get
        Set(ByVal Value As String)
            Me._Cap_PDEmp = Value
        End Set
    End Property

    ''' <summary>
    ''' UsrAlt_PDEmp reads Nothing when unset, whereas DataAlt_PDEmp below throws, so the two cannot
    ''' be probed for presence in the same way.
    ''' </summary>
    Public Overridable Property UsrAlt_PDEmp() As String
        Get
            Return Me._UsrAlt_PDEmp
        End Get
        Set(ByVal Value As String)
            Me._UsrAlt_PDEmp = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable, unlike DataCad_PDEmp. If never set, reading it throws instead of returning
    ''' DateTime.MinValue.
    ''' </summary>
    Public Overridable Property DataAlt_PDEmp() As DateTime
        Get
            Return Me._DataAlt_PDEmp.Value
        End Get
        Set(ByVal Value As DateTime)
            Me._DataAlt_PDEmp = Value
        End Set
    End Property

    ''' <summary>
    ''' A plain Boolean property over a plain Boolean field: an unset value reads False and never
    ''' throws, the opposite of DiasTrab_PDEmp.
    ''' </summary>
    Public Overridable Property Retencao_PDEmp() As Boolean
        Get
            Return Me._Retencao_PDEmp
        End Get
        Set(ByVal Value As Boolean)
            Me._Retencao_PDEmp = Value
        End Set
    End Property

    Public Overridable Property CodTv_PDEmp() As String
        Get
            Return Me._CodTv_PDEmp
        End Get
        Set(ByVal Value As String)
            Me._CodTv_PDEmp = Value
        End Set
    End Property

    Public Overridable Property CodPesFav_PDEmp() As Int32
        Get
            Return Me._CodPesFav_PDEmp.Value
        End Get
        Set(ByVal Value As Int32)
            Me._CodPesFav_PDEmp = Value
        End Set
    End Property

    Public Overridable Property ChequeNominal_PDEmp() As String
        Get
            Return Me._ChequeNominal_PDEmp
        End Get
        Set(ByVal Value As String)
            Me._ChequeNominal_PDEmp = Value
        End Set
    End Property

    ''' <summary>
    ''' The field is Boolean?, but the property exposes Boolean. An unset value does not read as
    ''' False; reading it throws.
    ''' </summary>
    Public Overridable Property DiasTrab_PDEmp() As Boolean
        Get
            Return Me._DiasTrab_PDEmp.Value
        End Get
        Set(ByVal Value As Boolean)
            Me._DiasTrab_PDEmp = Value
        End Set
    End Property

    Public Overridable Property CodEventoRes_PDEmp() As String
        Get
            Return Me._CodEventoRes_PDEmp
        End Get
        Set(ByVal Value As String)
            Me._CodEventoRes_PDEmp = Value
        End Set
    End Property

    Public Overridable Property CodEventoPonto_PDEmp() As String
        Get
            Return Me._CodEventoPonto_PDEmp
        End Get
        Set(ByVal Value As String)
            Me._CodEventoPonto_PDEmp = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads 0 when unset because the field is a plain Byte; the same holds for VerbaIrrfPlr_PDEmp
    ''' further down.
    ''' </summary>
    Public Overridable Property Salario_PDEmp() As Byte
        Get
            Return Me._Salario_PDEmp
        End Get
        Set(ByVal Value As Byte)
            Me._Salario_PDEmp = Value
        End Set
    End Property

    ''' <summary>
    ''' The field is Byte?, so reading before it is set throws, while the plain Byte settings above
    ''' read 0.
    ''' </summary>
    Public Overridable Property Anexos_PDEmp() As Byte
        Get
            Return Me._Anexos_PDEmp.Value
        End Get
        Set(ByVal Value As Byte)
            Me._Anexos_PDEmp = Value
        End Set
    End Property

    ''' <summary>
    ''' The three NumProc properties sit over independent Int32? fields; setting one leaves the
    ''' other two Nothing on a record built empty, so each needs its own assignment before it is
    ''' read.
    ''' </summary>
    Public Overridable Property NumProcINSS_PDEmp() As Int32
        Get
            Return Me._NumProcINSS_PDEmp.Value
        End Get
        Set(ByVal Value As Int32)
            Me._NumProcINSS_PDEmp = Value
        End Set
    End Property

    Public Overridable Property NumProcIRRF_PDEmp() As Int32
        Get
            Return Me._NumProcIRRF_PDEmp.Value
        End Get
        Set(ByVal Value As Int32)
            Me._NumProcIRRF_PDEmp = Value
        End Set
    End Property

    Public Overridable Property NumProcFGTS_PDEmp() As Int32
        Get
            Return Me._NumProcFGTS_PDEmp.Value
        End Get
        Set(ByVal Value As Int32)
            Me._NumProcFGTS_PDEmp = Value
        End Set
    End Property

    Public Overridable Property VerbaIrrfPlr_PDEmp() As Byte
        Get
            Return Me._VerbaIrrfPlr_PDEmp
        End Get
        Set(ByVal Value As Byte)
            Me._VerbaIrrfPlr_PDEmp = Value
        End Set
    End Property

    Public Overridable Property DiasHoras_PDEmp() As String
        Get
            Return Me._DiasHoras_PDEmp
        End Get
        Set(ByVal Value As String)
            Me._DiasHoras_PDEmp = Value
        End Set
    End Property

    Public Overridable Property CodIncINSS_PDEmp() As String
        Get
            Return Me._CodIncINSS_PDEmp
        End Get
        Set(ByVal Value As String)
            Me._CodIncINSS_PDEmp = Value
        End Set
    End Property

    Public Overridable Property CodIncIRRF_PDEmp() As String
        Get
            Return Me._CodIncIRRF_PDEmp
        End Get
        Set(ByVal Value As String)
            Me._CodIncIRRF_PDEmp = Value
        End Set
    End Property

    Public Overridable Property CodIncFGTS_PDEmp() As String
        Get
            Return Me._CodIncFGTS_PDEmp
        End Get
        Set(ByVal Value As String)
            Me._CodIncFGTS_PDEmp = Value
        End Set
    End Property

    Public Overridable Property ExtensaoDecisao_PDEmp() As Byte
        Get
            Return Me._ExtensaoDecisao_PDEmp.Value
        End Get
        Set(ByVal Value As Byte)
            Me._ExtensaoDecisao_PDEmp = Value
        End Set
    End Property

    ''' <summary>
    ''' Set independently of TerminoValidade_PDEmp. Any ordering between the two dates is left to
    ''' callers.
    ''' </summary>
    Public Overridable Property InicioValidade_PDEmp() As DateTime
        Get
            Return Me._InicioValidade_PDEmp.Value
        End Get
        Set(ByVal Value As DateTime)
            Me._InicioValidade_PDEmp = Value
        End Set
    End Property

    Public Overridable Property TerminoValidade_PDEmp() As DateTime
        Get
            Return Me._TerminoValidade_PDEmp.Value
        End Get
        Set(ByVal Value As DateTime)
            Me._TerminoValidade_PDEmp = Value
        End Set
    End Property

    Public Overridable Property DiasTrabDescFolha_PDEmp() As Byte
        Get
            Return Me._DiasTrabDescFolha_PDEmp.Value
        End Get
        Set(ByVal Value As Byte)
            Me._DiasTrabDescFolha_PDEmp = Value
        End Set
    End Property

    Public Overridable Property DiasTrabDescAdiant_PDEmp() As Byte
        Get
            Return Me._DiasTrabDescAdiant_PDEmp.Value
        End Get
        Set(ByVal Value As Byte)
            Me._DiasTrabDescAdiant_PDEmp = Value
        End Set
    End Property

    Public Overridable Property DiasTrabDescRescisao_PDEmp() As Byte
        Get
            Return Me._DiasTrabDescRescisao_PDEmp.Value
        End Get
        Set(ByVal Value As Byte)
            Me._DiasTrabDescRescisao_PDEmp = Value
        End Set
    End Property

    Public Overridable Property CapEstorno_PDEmp() As String
        Get
            Return Me._CapEstorno_PDEmp
        End Get
        Set(ByVal Value As String)
            Me._CapEstorno_PDEmp = Value
        End Set
    End Property

    Public Overridable Property Observacao_PDEmp() As String
        Get
            Return Me._Observacao_PDEmp
        End Get
        Set(ByVal Value As String)
            Me._Observacao_PDEmp = Value
        End Set
    End Property

    Public Overridable Property Natureza_PDEmp() As String
        Get
            Return Me._Natureza_PDEmp
        End Get
        Set(ByVal Value As String)
            Me._Natureza_PDEmp = Value
        End Set
    End Property

    ''' <summary>
    ''' Alocacao_PDEmp and AlocacaoDiasTrabDesc_PDEmp are separate Byte? fields; setting one does
    ''' not give the other a value, so each must be set before it is read.
    ''' </summary>
    Public Overridable Property Alocacao_PDEmp() As Byte
        Get
            Return Me._Alocacao_PDEmp.Value
        End Get
        Set(ByVal Value As Byte)
            Me._Alocacao_PDEmp = Value
        End Set
    End Property

    Public Overridable Property AlocacaoDiasTrabDesc_PDEmp() As Byte
        Get
            Return Me._AlocacaoDiasTrabDesc_PDEmp.Value
        End Get
        Set(ByVal Value As Byte)
            Me._AlocacaoDiasTrabDesc_PDEmp = Value
        End Set
    End Property

    Public Overridable Property IncImp_PDEmp() As Int32
        Get
            Return Me._IncImp_PDEmp.Value
        End Get
        Set(ByVal Value As Int32)
            Me._IncImp_PDEmp = Value
        End Set
    End Property

    ''' <summary>
    ''' A Static local in an instance method is kept per instance. Each record creates its own
    ''' column-name object on the first call and returns that same object on every later call.
    ''' Nothing is shared between records.
    ''' </summary>
    Public Function ColumnNames() As _ProvDescEmp.ProvDescEmpColumnNames
        ' Declared without an initializer, so it starts as Nothing for each instance and the check
        ' below does the lazy creation; the value lives as long as the record and no other member
        ' resets it.
        Static _ColumnNames As _ProvDescEmp.ProvDescEmpColumnNames

        ' Only the first call on a given record finds Nothing here; later calls skip the
        ' construction and reuse the cached object.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ProvDescEmp.ProvDescEmpColumnNames()
        End If

        ' The same reference goes to every caller on this record, so any state a caller changes on
        ' it is seen by later ColumnNames callers on the same record, but not by other records.
        Return _ColumnNames
    End Function

End Class
