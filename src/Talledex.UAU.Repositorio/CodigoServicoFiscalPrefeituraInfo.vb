''' <summary>
''' Carries twelve values (integers, doubles, booleans and strings) as one record on a COM-visible
''' Info subclass. AutoDual makes the runtime generate a dual interface, so COM clients can bind
''' early or late. Every property is an overridable wrapper over its private field, with no checks
''' or conversions in the base version. Values enter through the twelve-argument constructor or the
''' setters. ColumnNames supplies a column-names object that is created once and then reused.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CodigoServicoFiscalPrefeituraInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Integer fields start at 0 and Boolean fields start at False when the parameterless
    ''' constructor is used. A zero or False here therefore cannot be told apart from a value that
    ''' was never set.
    ''' </summary>
    Private _NumCsf_csfp As Integer

    Private _NumCid_csfp As Integer

    ''' <summary>
    ''' Stored as a Double with no range check. Whatever the caller passes, including a negative
    ''' number or NaN, comes back unchanged from the getter.
    ''' </summary>
    Private _PorcBaseCalculoISS_csfp As Double

    Private _PorcISS_csfp As Double

    Private _DeduzirNfISS_csfp As Boolean

    ''' <summary>
    ''' String fields hold Nothing until they are assigned. Callers reading them after the
    ''' parameterless constructor must handle Nothing.
    ''' </summary>
    Private _CodServico_csfp As String

    Private _CodTributacaoMunicipio_csfp As String

    Private _NaturezaOperacao_csfp As String

    Private _RegimeEspecialTributacao_csfp As String

    Private _ReterISSNoMunicipio_csfp As Boolean

    Private _Num_csfp As Integer

    Private _CarregarCEIDaObra_csfp As Boolean

    Private _ColumnNames As Talledex.UAU.Repositorio._CodigoServicoFiscalPrefeitura.CodigoServicoFiscalPrefeituraColumnNames
    ''' <summary>
    ''' Leaves every field at its type default, so the object can be filled one property at a time
    ''' afterwards.
    ''' </summary>
    Sub New()

    End Sub
    ''' <summary>
    ''' The arguments are positional and share types: three Integers, two Doubles, three Booleans
    ''' and four Strings. Swapping two arguments of the same type therefore still compiles. Each
    ''' assignment goes through its property, so overridden setters run here too.
    ''' </summary>
    Sub New(ByVal NumCsf_csfp As Integer, ByVal NumCid_csfp As Integer, ByVal PorcBaseCalculoISS_csfp As Double, ByVal PorcISS_csfp As Double, ByVal DeduzirNfISS_csfp As Boolean, ByVal CodServico_csfp As String, ByVal CodTributacaoMunicipio_csfp As String, ByVal NaturezaOperacao_csfp As String, ByVal RegimeEspecialTributacao_csfp As String, ByVal ReterISSNoMunicipio_csfp As Boolean, ByVal Num_csfp As Integer, ByVal CarregarCEIDaObra_csfp As Boolean)
        Me.NumCsf_csfp = NumCsf_csfp
        Me.NumCid_csfp = NumCid_csfp
        Me.PorcBaseCalculoISS_csfp = PorcBaseCalculoISS_csfp
        Me.PorcISS_csfp = PorcISS_csfp
        Me.DeduzirNfISS_csfp = DeduzirNfISS_csfp
        Me.CodServico_csfp = CodServico_csfp
        Me.CodTributacaoMunicipio_csfp = CodTributacaoMunicipio_csfp
        Me.NaturezaOperacao_csfp = NaturezaOperacao_csfp
        Me.RegimeEspecialTributacao_csfp = RegimeEspecialTributacao_csfp
        Me.ReterISSNoMunicipio_csfp = ReterISSNoMunicipio_csfp
        Me.Num_csfp = Num_csfp
        Me.CarregarCEIDaObra_csfp = CarregarCEIDaObra_csfp
    End Sub

    ''' <summary>
    ''' Overridable so a subclass can intercept reads and writes. The base version only returns or
    ''' stores the field.
    ''' </summary>
    Public Overridable Property NumCsf_csfp As Integer
        Get
            Return Me._NumCsf_csfp
        End Get
        Set(ByVal Value As Integer)
            Me._NumCsf_csfp = Value
        End Set
    End Property

    Public Overridable Property NumCid_csfp As Integer
        Get
            Return Me._NumCid_csfp
        End Get
        Set(ByVal Value As Integer)
            Me._NumCid_csfp = Value
        End Set
    End Property

    Public Overridable Property PorcBaseCalculoISS_csfp As Double
        Get
            Return Me._PorcBaseCalculoISS_csfp
        End Get
        Set(ByVal Value As Double)
            Me._PorcBaseCalculoISS_csfp = Value
        End Set
    End Property

    Public Overridable Property PorcISS_csfp As Double
        Get
            Return Me._PorcISS_csfp
        End Get
        Set(ByVal Value As Double)
            Me._PorcISS_csfp = Value
        End Set
    End Property

    Public Overridable Property DeduzirNfISS_csfp As Boolean
        Get
            Return Me._DeduzirNfISS_csfp
        End Get
        Set(ByVal Value As Boolean)
            Me._DeduzirNfISS_csfp = Value
        End Set
    End Property

    Public Overridable Property CodServico_csfp As String
        Get
            Return Me._CodServico_csfp
        End Get
        Set(ByVal Value As String)
            Me._CodServico_csfp = Value
        End Set
    End Property

    Public Overridable Property CodTributacaoMunicipio_csfp As String
        Get
            Return Me._CodTributacaoMunicipio_csfp
        End Get
        Set(ByVal Value As String)
            Me._CodTributacaoMunicipio_csfp = Value
        End Set
    End Property

    Public Overridable Property NaturezaOperacao_csfp As String
        Get
            Return Me._NaturezaOperacao_csfp
        End Get
        Set(ByVal Value As String)
            Me._NaturezaOperacao_csfp = Value
        End Set
    End Property

    Public Overridable Property RegimeEspecialTributacao_csfp As String
        Get
            Return Me._RegimeEspecialTributacao_csfp
        End Get
        Set(ByVal Value As String)
            Me._RegimeEspecialTributacao_csfp = Value
        End Set
    End Property

    Public Overridable Property ReterISSNoMunicipio_csfp As Boolean
        Get
            Return Me._ReterISSNoMunicipio_csfp
        End Get
        Set(ByVal Value As Boolean)
            Me._ReterISSNoMunicipio_csfp = Value
        End Set
    End Property

    Public Overridable Property Num_csfp As Integer
        Get
            Return Me._Num_csfp
        End Get
        Set(ByVal Value As Integer)
            Me._Num_csfp = Value
        End Set
    End Property

    Public Overridable Property CarregarCEIDaObra_csfp As Boolean
        Get
            Return Me._CarregarCEIDaObra_csfp
        End Get
        Set(ByVal Value As Boolean)
            Me._CarregarCEIDaObra_csfp = Value
        End Set
    End Property

    ''' <summary>
    ''' Creates the column-names object on the first call and returns that same instance on every
    ''' later call. Callers can therefore hold it or compare it by reference.
    ''' </summary>
    Public Function ColumnNames() As Talledex.UAU.Repositorio._CodigoServicoFiscalPrefeitura.CodigoServicoFiscalPrefeituraColumnNames
        If (Me._ColumnNames Is Nothing) Then
            Me._ColumnNames = New Talledex.UAU.Repositorio._CodigoServicoFiscalPrefeitura.CodigoServicoFiscalPrefeituraColumnNames
        End If
        Return Me._ColumnNames
    End Function


End Class
