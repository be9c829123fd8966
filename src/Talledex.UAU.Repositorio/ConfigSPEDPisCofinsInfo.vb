' Holds one record of thirty-nine values: an Integer Num_cspc, descriptive strings, Byte codes,
' Boolean flags, Double rates and limits, dates, and six Cap strings. It derives from Info, keeps
' its backing fields Protected so derived classes can reach them directly, and builds its
' column-name helper on first request. Eight fields are stored as Nullable even though their
' properties expose plain Byte, Double or Date. These fields start with no value and gain one only
' through their setters, so callers must set them, either with the full constructor or one by one,
' before reading them. The other fields fall back to ordinary type defaults.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._ConfigSPEDPisCofins

''' <summary>
''' AutoDual exposes a class interface to COM for early and late binding, so changing the set or
''' order of public members changes that interface for early-bound COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ConfigSPEDPisCofinsInfo
    Inherits Info

    ''' <summary>
    ''' Leaves the eight Nullable-backed fields empty, so reading Escrituracao_cspc,
    ''' IndicadorSituacao_cspc, TipoContribuicao_cspc, ApuracaoReceitaBruta_cspc, Anexos_cspc,
    ''' PeriodoApuracao_cspc, PercentualCisao_cspc or DataSituacaoEspecial_cspc throws
    ''' InvalidOperationException until each is set.
    ''' </summary>
    Sub New()

    End Sub

    ''' <summary>
    ''' Every argument is positional and the list has long runs of the same type, such as four
    ''' Doubles from PorcAliqIRPJ_cspc to PorcAliqAdicIRPJ_cspc and six Cap strings at the end, so a
    ''' shifted argument compiles and fills the wrong property. Because each value goes through its
    ''' setter, all eight Nullable fields hold a value once this constructor returns. Overridable
    ''' setters in a derived class also run here, before that class's own constructor body.
    ''' </summary>
    Sub New(ByVal Num_cspc As Integer, ByVal Descricao_cspc As String, ByVal EmpresaEscr_cspc As Short, ByVal Tributacao_cspc As Byte, ByVal Escrituracao_cspc As Byte, ByVal BuscarReceita_cspc As Byte, ByVal AtividadePreponderante_cspc As Byte, ByVal IncidenciaTributaria_cspc As Byte, ByVal IndicadorSituacao_cspc As Byte, ByVal ApropriacaoCreditos_cspc As Byte, ByVal NaturezaJuridica_cspc As String, ByVal TipoContribuicao_cspc As Byte, ByVal PossuiParceiro_cspc As Boolean, ByVal ParticipaReceita_cspc As Boolean, ByVal ParticipaDespesa_cspc As Boolean, ByVal PorcParceria_cspc As Double, ByVal GerarReceitaFutura_cspc As Boolean, ByVal ApuracaoReceitaBruta_cspc As Byte, ByVal CodigoReceita_cspc As String, ByVal AtivoInat_cspc As Byte, ByVal DataCad_cspc As Date, ByVal UsrCad_cspc As String, ByVal Anexos_cspc As Byte, ByVal PeriodoApuracao_cspc As Byte, ByVal PercentualCisao_cspc As Double, ByVal DataSituacaoEspecial_cspc As Date, ByVal EstimativaLucroRealAnual_cspc As String, ByVal PorcAliqIRPJ_cspc As Double, ByVal PorcAliqCSLL_cspc As Double, ByVal ValLimiteAdicIRPJ_cspc As Double, ByVal PorcAliqAdicIRPJ_cspc As Double, ByVal CodigoCmf_cspc As String, ByVal Padrao_cspc As Boolean, ByVal CapIRRFRetido_cspc As String, ByVal CapIRPJTotal_cspc As String, ByVal CapIRPJCredito_cspc As String, ByVal CapCSLLRetida_cspc As String, ByVal CapCSLLTotal_cspc As String, ByVal CapCSLLCredito_cspc As String)
        Me.Num_cspc = Num_cspc
        Me.Descricao_cspc = Descricao_cspc
        Me.EmpresaEscr_cspc = EmpresaEscr_cspc
        Me.Tributacao_cspc = Tributacao_cspc
        Me.Escrituracao_cspc = Escrituracao_cspc
        Me.BuscarReceita_cspc = BuscarReceita_cspc
        Me.AtividadePreponderante_cspc = AtividadePreponderante_cspc
        Me.IncidenciaTributaria_cspc = IncidenciaTributaria_cspc
        Me.IndicadorSituacao_cspc = IndicadorSituacao_cspc
        Me.ApropriacaoCreditos_cspc = ApropriacaoCreditos_cspc
        Me.NaturezaJuridica_cspc = NaturezaJuridica_cspc
        Me.TipoContribuicao_cspc = TipoContribuicao_cspc
        Me.PossuiParceiro_cspc = PossuiParceiro_cspc
        Me.ParticipaReceita_cspc = ParticipaReceita_cspc
        Me.ParticipaDespesa_cspc = ParticipaDespesa_cspc
        Me.PorcParceria_cspc = PorcParceria_cspc
        Me.GerarReceitaFutura_cspc = GerarReceitaFutura_cspc
        Me.ApuracaoReceitaBruta_cspc = ApuracaoReceitaBruta_cspc
        Me.CodigoReceita_cspc = CodigoReceita_cspc
        Me.AtivoInat_cspc = AtivoInat_cspc
        Me.DataCad_cspc = DataCad_cspc
        Me.UsrCad_cspc = UsrCad_cspc
        Me.Anexos_cspc = Anexos_cspc
        Me.PeriodoApuracao_cspc = PeriodoApuracao_cspc
        Me.PercentualCisao_cspc = PercentualCisao_cspc
        Me.DataSituacaoEspecial_cspc = DataSituacaoEspecial_cspc
        Me.EstimativaLucroRealAnual_cspc = EstimativaLucroRealAnual_cspc
        Me.PorcAliqIRPJ_cspc = PorcAliqIRPJ_cspc
        Me.PorcAliqCSLL_cspc = PorcAliqCSLL_cspc
        Me.ValLimiteAdicIRPJ_cspc = ValLimiteAdicIRPJ_cspc
        Me.PorcAliqAdicIRPJ_cspc = PorcAliqAdicIRPJ_cspc
        Me.CodigoCmf_cspc = CodigoCmf_cspc
        Me.Padrao_cspc = Padrao_cspc
        Me.CapIRRFRetido_cspc = CapIRRFRetido_cspc
        Me.CapIRPJTotal_cspc = CapIRPJTotal_cspc
        Me.CapIRPJCredito_cspc = CapIRPJCredito_cspc
        Me.CapCSLLRetida_cspc = CapCSLLRetida_cspc
        Me.CapCSLLTotal_cspc = CapCSLLTotal_cspc
        Me.CapCSLLCredito_cspc = CapCSLLCredito_cspc
    End Sub

    ''' <summary>
    ''' Unlike the other record classes, which use private Dim fields, these backing fields are
    ''' Protected, so a derived class can read or write them without going through the properties.
    ''' </summary>
    Protected _Num_cspc As Integer
    Public overridable Property Num_cspc() As Integer
        Get
            Return _Num_cspc
        End Get
        Set
            _Num_cspc = Value
        End Set
    End Property

    Protected _Descricao_cspc As String
    Public overridable Property Descricao_cspc() As String
        Get
            Return _Descricao_cspc
        End Get
        Set
            _Descricao_cspc = Value
        End Set
    End Property

    Protected _EmpresaEscr_cspc As Short
    Public overridable Property EmpresaEscr_cspc() As Short
        Get
            Return _EmpresaEscr_cspc
        End Get
        Set
            _EmpresaEscr_cspc = Value
        End Set
    End Property

    Protected _Tributacao_cspc As Byte
    Public overridable Property Tributacao_cspc() As Byte
        Get
            Return _Tributacao_cspc
        End Get
        Set
            _Tributacao_cspc = Value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the plain fields, this one can hold no value at all. The getter returns .Value, so
    ''' after the empty constructor a read throws InvalidOperationException. Once the setter runs,
    ''' for example with 1, the field holds a value and later reads return 1. No property path
    ''' clears it back to Nothing; only a derived class assigning the Protected field can.
    ''' </summary>
    Protected _Escrituracao_cspc As Nullable(Of Byte)
    Public overridable Property Escrituracao_cspc() As Byte
        Get
            Return _Escrituracao_cspc.Value
        End Get
        Set
            _Escrituracao_cspc = New Nullable(Of Byte)(Value)
        End Set
    End Property

    Protected _BuscarReceita_cspc As Byte
    Public overridable Property BuscarReceita_cspc() As Byte
        Get
            Return _BuscarReceita_cspc
        End Get
        Set
            _BuscarReceita_cspc = Value
        End Set
    End Property

    Protected _AtividadePreponderante_cspc As Byte
    Public overridable Property AtividadePreponderante_cspc() As Byte
        Get
            Return _AtividadePreponderante_cspc
        End Get
        Set
            _AtividadePreponderante_cspc = Value
        End Set
    End Property

    Protected _IncidenciaTributaria_cspc As Byte
    Public overridable Property IncidenciaTributaria_cspc() As Byte
        Get
            Return _IncidenciaTributaria_cspc
        End Get
        Set
            _IncidenciaTributaria_cspc = Value
        End Set
    End Property

    ''' <summary>
    ''' Follows the same Nullable pattern as Escrituracao_cspc: unreadable until set, then always
    ''' readable through the property.
    ''' </summary>
    Protected _IndicadorSituacao_cspc As Nullable(Of Byte)
    Public overridable Property IndicadorSituacao_cspc() As Byte
        Get
            Return _IndicadorSituacao_cspc.Value
        End Get
        Set
            _IndicadorSituacao_cspc = New Nullable(Of Byte)(Value)
        End Set
    End Property

    Protected _ApropriacaoCreditos_cspc As Byte
    Public overridable Property ApropriacaoCreditos_cspc() As Byte
        Get
            Return _ApropriacaoCreditos_cspc
        End Get
        Set
            _ApropriacaoCreditos_cspc = Value
        End Set
    End Property

    Protected _NaturezaJuridica_cspc As String
    Public overridable Property NaturezaJuridica_cspc() As String
        Get
            Return _NaturezaJuridica_cspc
        End Get
        Set
            _NaturezaJuridica_cspc = Value
        End Set
    End Property

    ''' <summary>
    ''' Same Nullable pattern: reading it before any set throws.
    ''' </summary>
    Protected _TipoContribuicao_cspc As Nullable(Of Byte)
    Public overridable Property TipoContribuicao_cspc() As Byte
        Get
            Return _TipoContribuicao_cspc.Value
        End Get
        Set
            _TipoContribuicao_cspc = New Nullable(Of Byte)(Value)
        End Set
    End Property

    ''' <summary>
    ''' These three flags and PorcParceria_cspc are stored independently; no check here ties the
    ''' percentage to the flags.
    ''' </summary>
    Protected _PossuiParceiro_cspc As Boolean
    Public overridable Property PossuiParceiro_cspc() As Boolean
        Get
            Return _PossuiParceiro_cspc
        End Get
        Set
            _PossuiParceiro_cspc = Value
        End Set
    End Property

    Protected _ParticipaReceita_cspc As Boolean
    Public overridable Property ParticipaReceita_cspc() As Boolean
        Get
            Return _ParticipaReceita_cspc
        End Get
        Set
            _ParticipaReceita_cspc = Value
        End Set
    End Property

    Protected _ParticipaDespesa_cspc As Boolean
    Public overridable Property ParticipaDespesa_cspc() As Boolean
        Get
            Return _ParticipaDespesa_cspc
        End Get
        Set
            _ParticipaDespesa_cspc = Value
        End Set
    End Property

    Protected _PorcParceria_cspc As Double
    Public overridable Property PorcParceria_cspc() As Double
        Get
            Return _PorcParceria_cspc
        End Get
        Set
            _PorcParceria_cspc = Value
        End Set
    End Property

    Protected _GerarReceitaFutura_cspc As Boolean
    Public overridable Property GerarReceitaFutura_cspc() As Boolean
        Get
            Return _GerarReceitaFutura_cspc
        End Get
        Set
            _GerarReceitaFutura_cspc = Value
        End Set
    End Property

    ''' <summary>
    ''' Same Nullable pattern as the other Byte codes above.
    ''' </summary>
    Protected _ApuracaoReceitaBruta_cspc As Nullable(Of Byte)
    Public overridable Property ApuracaoReceitaBruta_cspc() As Byte
        Get
            Return _ApuracaoReceitaBruta_cspc.Value
        End Get
        Set
            _ApuracaoReceitaBruta_cspc = New Nullable(Of Byte)(Value)
        End Set
    End Property

    Protected _CodigoReceita_cspc As String
    Public overridable Property CodigoReceita_cspc() As String
        Get
            Return _CodigoReceita_cspc
        End Get
        Set
            _CodigoReceita_cspc = Value
        End Set
    End Property

    ''' <summary>
    ''' AtivoInat_cspc is a Byte rather than a Boolean, so any value from 0 through 255 is stored as
    ''' given.
    ''' </summary>
    Protected _AtivoInat_cspc As Byte
    Public overridable Property AtivoInat_cspc() As Byte
        Get
            Return _AtivoInat_cspc
        End Get
        Set
            _AtivoInat_cspc = Value
        End Set
    End Property

    ''' <summary>
    ''' A plain Date, so without a set it reads as midnight on 1 January of year 1 instead of
    ''' throwing like DataSituacaoEspecial_cspc.
    ''' </summary>
    Protected _DataCad_cspc As Date
    Public overridable Property DataCad_cspc() As Date
        Get
            Return _DataCad_cspc
        End Get
        Set
            _DataCad_cspc = Value
        End Set
    End Property

    Protected _UsrCad_cspc As String
    Public overridable Property UsrCad_cspc() As String
        Get
            Return _UsrCad_cspc
        End Get
        Set
            _UsrCad_cspc = Value
        End Set
    End Property

    ''' <summary>
    ''' Anexos_cspc and PeriodoApuracao_cspc both use the Nullable Byte pattern and throw on read
    ''' until set.
    ''' </summary>
    Protected _Anexos_cspc As Nullable(Of Byte)
    Public overridable Property Anexos_cspc() As Byte
        Get
            Return _Anexos_cspc.Value
        End Get
        Set
            _Anexos_cspc = New Nullable(Of Byte)(Value)
        End Set
    End Property

    Protected _PeriodoApuracao_cspc As Nullable(Of Byte)
    Public overridable Property PeriodoApuracao_cspc() As Byte
        Get
            Return _PeriodoApuracao_cspc.Value
        End Get
        Set
            _PeriodoApuracao_cspc = New Nullable(Of Byte)(Value)
        End Set
    End Property

    ''' <summary>
    ''' A Nullable Double exposed as Double: a stored 0 differs from never set, because 0 reads back
    ''' as 0 while never set throws.
    ''' </summary>
    Protected _PercentualCisao_cspc As Nullable(Of Double)
    Public overridable Property PercentualCisao_cspc() As Double
        Get
            Return _PercentualCisao_cspc.Value
        End Get
        Set
            _PercentualCisao_cspc = New Nullable(Of Double)(Value)
        End Set
    End Property

    ''' <summary>
    ''' Date in Visual Basic is DateTime, so the Nullable(Of DateTime) field matches the Date
    ''' property; as with the other Nullable fields, a read throws until a value has been set.
    ''' </summary>
    Protected _DataSituacaoEspecial_cspc As Nullable(Of DateTime)
    Public overridable Property DataSituacaoEspecial_cspc() As Date
        Get
            Return _DataSituacaoEspecial_cspc.Value
        End Get
        Set
            _DataSituacaoEspecial_cspc = New Nullable(Of DateTime)(Value)
        End Set
    End Property

    Protected _EstimativaLucroRealAnual_cspc As String
    Public overridable Property EstimativaLucroRealAnual_cspc() As String
        Get
            Return _EstimativaLucroRealAnual_cspc
        End Get
        Set
            _EstimativaLucroRealAnual_cspc = Value
        End Set
    End Property

    ''' <summary>
    ''' These rates and the limit are stored without scaling or range checks, so what a caller
    ''' stores, such as 0.15 or 15, is read back unchanged.
    ''' </summary>
    Protected _PorcAliqIRPJ_cspc As Double
    Public overridable Property PorcAliqIRPJ_cspc() As Double
        Get
            Return _PorcAliqIRPJ_cspc
        End Get
        Set
            _PorcAliqIRPJ_cspc = Value
        End Set
    End Property

    Protected _PorcAliqCSLL_cspc As Double
    Public overridable Property PorcAliqCSLL_cspc() As Double
        Get
            Return _PorcAliqCSLL_cspc
        End Get
        Set
            _PorcAliqCSLL_cspc = Value
        End Set
    End Property

    Protected _ValLimiteAdicIRPJ_cspc As Double
    Public overridable Property ValLimiteAdicIRPJ_cspc() As Double
        Get
            Return _ValLimiteAdicIRPJ_cspc
        End Get
        Set
            _ValLimiteAdicIRPJ_cspc = Value
        End Set
    End Property

    Protected _PorcAliqAdicIRPJ_cspc As Double
    Public overridable Property PorcAliqAdicIRPJ_cspc() As Double
        Get
            Return _PorcAliqAdicIRPJ_cspc
        End Get
        Set
            _PorcAliqAdicIRPJ_cspc = Value
        End Set
    End Property

    Protected _CodigoCmf_cspc As String
    Public overridable Property CodigoCmf_cspc() As String
        Get
            Return _CodigoCmf_cspc
        End Get
        Set
            _CodigoCmf_cspc = Value
        End Set
    End Property

    Protected _Padrao_cspc As Boolean
    Public overridable Property Padrao_cspc() As Boolean
        Get
            Return _Padrao_cspc
        End Get
        Set
            _Padrao_cspc = Value
        End Set
    End Property

    ''' <summary>
    ''' The six Cap strings start as Nothing after the empty constructor and are not checked against
    ''' each other or any list.
    ''' </summary>
    Protected _CapIRRFRetido_cspc As String
    Public overridable Property CapIRRFRetido_cspc() As String
        Get
            Return _CapIRRFRetido_cspc
        End Get
        Set
            _CapIRRFRetido_cspc = Value
        End Set
    End Property

    Protected _CapIRPJTotal_cspc As String
    Public overridable Property CapIRPJTotal_cspc() As String
        Get
            Return _CapIRPJTotal_cspc
        End Get
        Set
            _CapIRPJTotal_cspc = Value
        End Set
    End Property

    Protected _CapIRPJCredito_cspc As String
    Public overridable Property CapIRPJCredito_cspc() As String
        Get
            Return _CapIRPJCredito_cspc
        End Get
        Set
            _CapIRPJCredito_cspc = Value
        End Set
    End Property

    Protected _CapCSLLRetida_cspc As String
    Public overridable Property CapCSLLRetida_cspc() As String
        Get
            Return _CapCSLLRetida_cspc
        End Get
        Set
            _CapCSLLRetida_cspc = Value
        End Set
    End Property

    Protected _CapCSLLTotal_cspc As String
    Public overridable Property CapCSLLTotal_cspc() As String
        Get
            Return _CapCSLLTotal_cspc
        End Get
        Set
            _CapCSLLTotal_cspc = Value
        End Set
    End Property

    Protected _CapCSLLCredito_cspc As String
    Public overridable Property CapCSLLCredito_cspc() As String
        Get
            Return _CapCSLLCredito_cspc
        End Get
        Set
            _CapCSLLCredito_cspc = Value
        End Set
    End Property

    Private _columnNames As ConfigSPEDPisCofinsColumnNames
    ''' <summary>
    ''' Builds the helper on the first call and returns that same instance on every later call for
    ''' this record.
    ''' </summary>
    Public Function ColumnNames() As ConfigSPEDPisCofinsColumnNames
        If _columnNames Is Nothing Then _columnNames = New ConfigSPEDPisCofinsColumnNames()
        Return _columnNames
    End Function

End Class
