' Holds a company's fiscal configuration as a DAL Info data object. It covers the tax regime, SPED
' and EFD-Reinf options, NumApi numbers, service invoice series, and settings for documents,
' guides and instalment payments in the Apuracao process. Many settings sit in Nullable backing
' fields while their properties expose the plain value type. A record built with New() therefore
' has those settings unset, and reading them throws until they are assigned; the 29-argument
' constructor sets every one. ColumnNames supplies a column-name helper that is built lazily for
' each instance.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class EmpFiscalInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' These fields are Protected, so a derived class can leave a Nullable field at Nothing or
    ''' reset it directly, which the public setters cannot do.
    ''' </summary>
    Protected _Empresa_efisc As Int16
    ''' <summary>
    ''' Nullable fields start with no value under New(). Non-nullable ones such as Empresa_efisc,
    ''' PorcCreditoSimplesNacional_efisc and CalculoICMSDesonerado_efisc start at 0 and always have
    ''' a value.
    ''' </summary>
    Protected _RegTributario_efisc As Nullable(Of Byte)
    Protected _IdentificadorSCP_efisc As String
    Protected _TipoEscrituracao_efisc As Nullable(Of Byte)
    Protected _BuscaReceitaSPED_efisc As Nullable(Of Byte)
    Protected _ReceitaValFuturoSPED_efisc As Nullable(Of Boolean)
    Protected _CodigoArb_efisc As String
    Protected _CodigoCMC_efisc As String
    Protected _NumApiEntrada_efisc As Nullable(Of Int16)
    Protected _NumApiSaida_efisc As Nullable(Of Int16)
    Protected _PorcCreditoSimplesNacional_efisc As Double
    Protected _IndObrigatoriedadeECD_efisc As Boolean
    Protected _EnviarEFDReinf_efisc As Boolean
    ''' <summary>
    ''' This is the only Nullable Date, and New() leaves it empty. Reading
    ''' DataInicioValidadeReinf_efisc before setting it throws, where a plain Date field would have
    ''' returned Date.MinValue.
    ''' </summary>
    Protected _DataInicioValidadeReinf_efisc As Nullable(Of Date)
    Protected _TipoAmbienteReinf_efisc As Nullable(Of Byte)
    Protected _ContabilizaPagadora_efisc As Boolean
    Protected _TipoContribuinteICMS_efisc As Nullable(Of Byte)
    Protected _NumApiEntradaServ_efisc As Nullable(Of Int16)
    Protected _NumApiSaidaServ_efisc As Nullable(Of Int16)
    Protected _SerieNFSaidaServ_efisc As String
    Protected _CriarDocFiscalProcApuracao_efisc As Nullable(Of Boolean)
    Protected _EspecieDocFiscalProcApuracao_efisc As String
    Protected _GerarGuiaTributoApuracao_efisc As Nullable(Of Boolean)
    Protected _ParcelarPagamentoApuracao_efisc As Nullable(Of Boolean)
    Protected _QtdeParcelasPgtoApuracao_efisc As Nullable(Of Int32)
    ''' <summary>
    ''' ValorMinimoPgtoApuracao is Nullable, but ValorMinimoPgtoRET further down is a plain Double.
    ''' After New() the first throws when read and the second returns 0.
    ''' </summary>
    Protected _ValorMinimoPgtoApuracao_efisc As Nullable(Of Double)
    Protected _SerieNFEntradaServ_efisc As String
    Protected _ValorMinimoPgtoRET_efisc As Double
    Protected _CalculoICMSDesonerado_efisc As Byte

    Public Sub New()
    End Sub

    ''' <summary>
    ''' The 29 arguments are positional and many share a type (Int16, Byte, Boolean, String,
    ''' Double), so a misplaced argument usually still compiles. For example, NumApiEntrada_efisc
    ''' and NumApiSaida_efisc are adjacent Int16 values. Each non-nullable argument is widened into
    ''' its Nullable field through the property, so after this constructor every Nullable field has
    ''' a value and no getter throws.
    ''' </summary>
    Public Sub New(Empresa_efisc As Int16, RegTributario_efisc As Byte, IdentificadorSCP_efisc As String, TipoEscrituracao_efisc As Byte, BuscaReceitaSPED_efisc As Byte, ReceitaValFuturoSPED_efisc As Boolean, CodigoArb_efisc As String, CodigoCMC_efisc As String, NumApiEntrada_efisc As Int16, NumApiSaida_efisc As Int16, PorcCreditoSimplesNacional_efisc As Double, IndObrigatoriedadeECD_efisc As Boolean, EnviarEFDReinf_efisc As Boolean, DataInicioValidadeReinf_efisc As Date, TipoAmbienteReinf_efisc As Byte, ContabilizaPagadora_efisc As Boolean, TipoContribuinteICMS_efisc As Byte, NumApiEntradaServ_efisc As Int16, NumApiSaidaServ_efisc As Int16, SerieNFSaidaServ_efisc As String, CriarDocFiscalProcApuracao_efisc As Boolean, EspecieDocFiscalProcApuracao_efisc As String, GerarGuiaTributoApuracao_efisc As Boolean, ParcelarPagamentoApuracao_efisc As Boolean, QtdeParcelasPgtoApuracao_efisc As Int32, ValorMinimoPgtoApuracao_efisc As Double, SerieNFEntradaServ_efisc As String, ValorMinimoPgtoRET_efisc As Double, CalculoICMSDesonerado_efisc As Byte)
        ' Assignments go through the Overridable properties, so a derived class's overrides run
        ' here, before that class's own field initializers have executed.
        Me.Empresa_efisc = Empresa_efisc
        Me.RegTributario_efisc = RegTributario_efisc
        Me.IdentificadorSCP_efisc = IdentificadorSCP_efisc
        Me.TipoEscrituracao_efisc = TipoEscrituracao_efisc
        Me.BuscaReceitaSPED_efisc = BuscaReceitaSPED_efisc
        Me.ReceitaValFuturoSPED_efisc = ReceitaValFuturoSPED_efisc
        Me.CodigoArb_efisc = CodigoArb_efisc
        Me.CodigoCMC_efisc = CodigoCMC_efisc
        Me.NumApiEntrada_efisc = NumApiEntrada_efisc
        Me.NumApiSaida_efisc = NumApiSaida_efisc
        Me.PorcCreditoSimplesNacional_efisc = PorcCreditoSimplesNacional_efisc
        Me.IndObrigatoriedadeECD_efisc = IndObrigatoriedadeECD_efisc
        Me.EnviarEFDReinf_efisc = EnviarEFDReinf_efisc
        Me.DataInicioValidadeReinf_efisc = DataInicioValidadeReinf_efisc
        Me.TipoAmbienteReinf_efisc = TipoAmbienteReinf_efisc
        Me.ContabilizaPagadora_efisc = ContabilizaPagadora_efisc
        Me.TipoContribuinteICMS_efisc = TipoContribuinteICMS_efisc
        Me.NumApiEntradaServ_efisc = NumApiEntradaServ_efisc
        Me.NumApiSaidaServ_efisc = NumApiSaidaServ_efisc
        Me.SerieNFSaidaServ_efisc = SerieNFSaidaServ_efisc
        Me.CriarDocFiscalProcApuracao_efisc = CriarDocFiscalProcApuracao_efisc
        Me.EspecieDocFiscalProcApuracao_efisc = EspecieDocFiscalProcApuracao_efisc
        Me.GerarGuiaTributoApuracao_efisc = GerarGuiaTributoApuracao_efisc
        Me.ParcelarPagamentoApuracao_efisc = ParcelarPagamentoApuracao_efisc
        Me.QtdeParcelasPgtoApuracao_efisc = QtdeParcelasPgtoApuracao_efisc
        Me.ValorMinimoPgtoApuracao_efisc = ValorMinimoPgtoApuracao_efisc
        Me.SerieNFEntradaServ_efisc = SerieNFEntradaServ_efisc
        Me.ValorMinimoPgtoRET_efisc = ValorMinimoPgtoRET_efisc
        Me.CalculoICMSDesonerado_efisc = CalculoICMSDesonerado_efisc
    End Sub


    Public Overridable Property Empresa_efisc() As Int16

        Get
            Return _Empresa_efisc
        End Get
        Set(ByVal Value As Int16)
            _Empresa_efisc = Value
        End Set
    End Property
    Public Overridable Property RegTributario_efisc() As Byte

        Get
            ' Nullable.Value throws InvalidOperationException while the field is empty. For
            ' example, after New() reading RegTributario_efisc throws, but after
            ' RegTributario_efisc = 1 it returns 1.
            Return _RegTributario_efisc.Value
        End Get
        Set(ByVal Value As Byte)

            ' The Byte argument converts implicitly to a Nullable(Of Byte) holding that value, so
            ' this setter can never store Nothing.
            _RegTributario_efisc = Value
        End Set
    End Property
    Public Overridable Property IdentificadorSCP_efisc() As String

        Get
            Return _IdentificadorSCP_efisc
        End Get
        Set(ByVal Value As String)
            _IdentificadorSCP_efisc = Value
        End Set
    End Property
    Public Overridable Property TipoEscrituracao_efisc() As Byte

        Get
            Return _TipoEscrituracao_efisc.Value
        End Get
        Set(ByVal Value As Byte)

            _TipoEscrituracao_efisc = Value
        End Set
    End Property
    Public Overridable Property BuscaReceitaSPED_efisc() As Byte

        Get
            ' The empty-field rule is the same as for RegTributario_efisc. A stored 0 is a real
            ' value and reads back as 0, which differs from never having been set.
            Return _BuscaReceitaSPED_efisc.Value
        End Get
        Set(ByVal Value As Byte)

            _BuscaReceitaSPED_efisc = Value
        End Set
    End Property
    Public Overridable Property ReceitaValFuturoSPED_efisc() As Boolean

        Get
            ' This is a Nullable Boolean, so an unset field throws here rather than returning
            ' False.
            Return _ReceitaValFuturoSPED_efisc.Value
        End Get
        Set(ByVal Value As Boolean)

            _ReceitaValFuturoSPED_efisc = Value
        End Set
    End Property
    ''' <summary>
    ''' String properties such as IdentificadorSCP_efisc hold plain references. When unset they
    ''' return Nothing, and empty strings are stored as they are.
    ''' </summary>
    Public Overridable Property CodigoArb_efisc() As String

        Get
            Return _CodigoArb_efisc
        End Get
        Set(ByVal Value As String)
            _CodigoArb_efisc = Value
        End Set
    End Property
    Public Overridable Property CodigoCMC_efisc() As String

        Get
            Return _CodigoCMC_efisc
        End Get
        Set(ByVal Value As String)
            _CodigoCMC_efisc = Value
        End Set
    End Property
    Public Overridable Property NumApiEntrada_efisc() As Int16

        Get
            ' NumApiEntrada, NumApiSaida, NumApiEntradaServ and NumApiSaidaServ are four separate
            ' Nullable(Of Int16) fields. Setting one leaves the others unset, and they still throw
            ' on read.
            Return _NumApiEntrada_efisc.Value
        End Get
        Set(ByVal Value As Int16)

            _NumApiEntrada_efisc = Value
        End Set
    End Property
    Public Overridable Property NumApiSaida_efisc() As Int16

        Get
            Return _NumApiSaida_efisc.Value
        End Get
        Set(ByVal Value As Int16)

            _NumApiSaida_efisc = Value
        End Set
    End Property
    Public Overridable Property PorcCreditoSimplesNacional_efisc() As Double

        Get
            ' This Double is read straight from the field. No range or scale is enforced, so 2.5
            ' and 0.025 are both stored as given.
            Return _PorcCreditoSimplesNacional_efisc
        End Get
        Set(ByVal Value As Double)
            _PorcCreditoSimplesNacional_efisc = Value
        End Set
    End Property
    Public Overridable Property IndObrigatoriedadeECD_efisc() As Boolean

        Get
            Return _IndObrigatoriedadeECD_efisc
        End Get
        Set(ByVal Value As Boolean)
            _IndObrigatoriedadeECD_efisc = Value
        End Set
    End Property
    Public Overridable Property EnviarEFDReinf_efisc() As Boolean

        Get
            Return _EnviarEFDReinf_efisc
        End Get
        Set(ByVal Value As Boolean)
            _EnviarEFDReinf_efisc = Value
        End Set
    End Property
    Public Overridable Property DataInicioValidadeReinf_efisc() As Date

        Get
            ' Under New() this throws when read before any assignment, unlike the Date properties
            ' of the sibling Info classes, which default to Date.MinValue.
            Return _DataInicioValidadeReinf_efisc.Value
        End Get
        Set(ByVal Value As Date)
            _DataInicioValidadeReinf_efisc = Value
        End Set
    End Property
    Public Overridable Property TipoAmbienteReinf_efisc() As Byte

        Get
            Return _TipoAmbienteReinf_efisc.Value
        End Get
        Set(ByVal Value As Byte)

            _TipoAmbienteReinf_efisc = Value
        End Set
    End Property
    Public Overridable Property ContabilizaPagadora_efisc() As Boolean

        Get
            Return _ContabilizaPagadora_efisc
        End Get
        Set(ByVal Value As Boolean)
            _ContabilizaPagadora_efisc = Value
        End Set
    End Property
    Public Overridable Property TipoContribuinteICMS_efisc() As Byte

        Get
            ' Unset reads throw. A stored Byte such as 2 is returned unchanged, with no check
            ' against any list of codes.
            Return _TipoContribuinteICMS_efisc.Value
        End Get
        Set(ByVal Value As Byte)

            _TipoContribuinteICMS_efisc = Value
        End Set
    End Property
    Public Overridable Property NumApiEntradaServ_efisc() As Int16

        Get
            Return _NumApiEntradaServ_efisc.Value
        End Get
        Set(ByVal Value As Int16)

            _NumApiEntradaServ_efisc = Value
        End Set
    End Property
    Public Overridable Property NumApiSaidaServ_efisc() As Int16

        Get
            Return _NumApiSaidaServ_efisc.Value
        End Get
        Set(ByVal Value As Int16)

            _NumApiSaidaServ_efisc = Value
        End Set
    End Property
    Public Overridable Property SerieNFSaidaServ_efisc() As String

        Get
            Return _SerieNFSaidaServ_efisc
        End Get
        Set(ByVal Value As String)
            _SerieNFSaidaServ_efisc = Value
        End Set
    End Property
    Public Overridable Property CriarDocFiscalProcApuracao_efisc() As Boolean

        Get
            ' CriarDocFiscalProcApuracao, GerarGuiaTributoApuracao and ParcelarPagamentoApuracao
            ' are separate Nullable Booleans, and each needs its own assignment before it can be
            ' read.
            Return _CriarDocFiscalProcApuracao_efisc.Value
        End Get
        Set(ByVal Value As Boolean)

            _CriarDocFiscalProcApuracao_efisc = Value
        End Set
    End Property
    Public Overridable Property EspecieDocFiscalProcApuracao_efisc() As String

        Get
            Return _EspecieDocFiscalProcApuracao_efisc
        End Get
        Set(ByVal Value As String)
            _EspecieDocFiscalProcApuracao_efisc = Value
        End Set
    End Property
    Public Overridable Property GerarGuiaTributoApuracao_efisc() As Boolean

        Get
            Return _GerarGuiaTributoApuracao_efisc.Value
        End Get
        Set(ByVal Value As Boolean)

            _GerarGuiaTributoApuracao_efisc = Value
        End Set
    End Property
    Public Overridable Property ParcelarPagamentoApuracao_efisc() As Boolean

        Get
            Return _ParcelarPagamentoApuracao_efisc.Value
        End Get
        Set(ByVal Value As Boolean)

            _ParcelarPagamentoApuracao_efisc = Value
        End Set
    End Property
    Public Overridable Property QtdeParcelasPgtoApuracao_efisc() As Int32

        Get
            ' The count is stored as given, with no link to ParcelarPagamentoApuracao_efisc. For
            ' example, a count of 3 is kept even when that flag is False.
            Return _QtdeParcelasPgtoApuracao_efisc.Value
        End Get
        Set(ByVal Value As Int32)

            _QtdeParcelasPgtoApuracao_efisc = Value
        End Set
    End Property
    Public Overridable Property ValorMinimoPgtoApuracao_efisc() As Double

        Get
            ' This Nullable Double throws while unset and otherwise returns the stored amount.
            ' Zero or negative amounts are accepted unchanged.
            Return _ValorMinimoPgtoApuracao_efisc.Value
        End Get
        Set(ByVal Value As Double)

            _ValorMinimoPgtoApuracao_efisc = Value
        End Set
    End Property
    Public Overridable Property SerieNFEntradaServ_efisc() As String

        Get
            Return _SerieNFEntradaServ_efisc
        End Get
        Set(ByVal Value As String)
            _SerieNFEntradaServ_efisc = Value
        End Set
    End Property
    Public Overridable Property ValorMinimoPgtoRET_efisc() As Double

        Get
            Return _ValorMinimoPgtoRET_efisc
        End Get
        Set(ByVal Value As Double)
            _ValorMinimoPgtoRET_efisc = Value
        End Set
    End Property
    Public Overridable Property CalculoICMSDesonerado_efisc() As Byte

        Get
            ' This plain Byte is returned directly and reads 0 when never set.
            Return _CalculoICMSDesonerado_efisc
        End Get
        Set(ByVal Value As Byte)
            _CalculoICMSDesonerado_efisc = Value
        End Set
    End Property

    Private _ColumnNames As _EmpFiscal.EmpFiscalColumnNames
    ''' <summary>
    ''' Creates the helper on the first call and returns that same object to every later call on
    ''' this instance.
    ''' </summary>
    Public Function ColumnNames() As _EmpFiscal.EmpFiscalColumnNames

        If _ColumnNames Is Nothing Then _ColumnNames = New _EmpFiscal.EmpFiscalColumnNames

        Return _ColumnNames

    End Function

End Class
