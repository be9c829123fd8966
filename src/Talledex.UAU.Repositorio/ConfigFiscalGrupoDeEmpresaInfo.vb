''' <summary>
''' Holds one company group's fiscal configuration as a property bag derived from
''' Talledex.UAU.DAL.Info, and exposes its public members to COM through an AutoDual class
''' interface. A caller fills it in one of two ways: field by field after the parameterless
''' constructor, or by passing all twenty-three values to the full constructor, which routes each
''' value through its Overridable property. Fifteen fields are nullable, but their properties are
''' not: each getter unwraps with .Value, so every one of them has to be assigned before it is read.
''' ColumnNames hands out a column-name object that is created on first use and kept per instance.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ConfigFiscalGrupoDeEmpresaInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' The fields are Protected, so a subclass can read or write them directly and bypass the
    ''' Overridable properties and any override of them.
    ''' </summary>
    Protected _CodGrpEmp_cfge As String
    ''' <summary>
    ''' This and the other plain Byte fields start at 0 under New(), so an unset one reads as 0
    ''' instead of failing.
    ''' </summary>
    Protected _NaoTerItensDuplicadoNota_cfge As Byte
    Protected _NaoVincularMesmoDocFiscal_cfge As Byte
    Protected _DesconsiderarZeroAEsquerda_cfge As Byte
    Protected _RegimeTributario_cfge As Byte
    ''' <summary>
    ''' This field and those through _TipoContribuinteICMS_cfge (except _Provisionamento_cfge) are
    ''' Nullable. They stay Nothing after New() until their setter or the full constructor assigns
    ''' them, and reading their property before then throws InvalidOperationException.
    ''' </summary>
    Protected _AliquotaSimples_cfge As Double?
    Protected _OpcaoSimples_cfge As Byte?
    Protected _DataInclusaoSimples_cfge As Date?
    Protected _ValMinINSS_cfge As Double?
    Protected _ValMinIRRF_cfge As Double?
    Protected _ValMinPIS_cfge As Double?
    Protected _ValMinCOFINS_cfge As Double?
    Protected _ValMinCSLL_cfge As Double?
    Protected _ValMinISS_cfge As Double?
    Protected _ValMinCSRF_cfge As Double?
    ''' <summary>
    ''' Provisionamento_cfge is not nullable, so it reads 0 when never assigned; TipoProvisionamento
    ''' names only the value 2.
    ''' </summary>
    Protected _Provisionamento_cfge As Byte
    ''' <summary>
    ''' The four API numbers are Short?, so once assigned they range from -32768 to 32767.
    ''' </summary>
    Protected _NumApiEntrada_cfge As Short?
    Protected _NumApiSaida_cfge As Short?
    Protected _NumApiEntradaServ_cfge As Short?
    Protected _NumApiSaidaServ_cfge As Short?
    Protected _TipoContribuinteICMS_cfge As Byte?
    ''' <summary>
    ''' String fields need no Nullable wrapper: they are Nothing until assigned, and their getters
    ''' return that without throwing.
    ''' </summary>
    Protected _CodigoArb_cfge As String
    Protected _CalculoICMSDesonerado_cfge As Byte

    ''' <summary>
    ''' Leaves every nullable field Nothing and every other field at its type default (0 or
    ''' Nothing), ready for a loader or caller to fill.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties rather than the fields, so a subclass override of
    ''' a setter runs here, before the subclass constructor body. Every parameter is non-nullable,
    ''' so every nullable field receives a value, and all getters can then be read without throwing.
    ''' The base constructor is called implicitly.
    ''' </summary>
    Public Sub New(ByVal CodGrpEmp_cfge As String, ByVal NaoTerItensDuplicadoNota_cfge As Byte, ByVal NaoVincularMesmoDocFiscal_cfge As Byte, ByVal DesconsiderarZeroAEsquerda_cfge As Byte, ByVal RegimeTributario_cfge As Byte, ByVal AliquotaSimples_cfge As Double, ByVal OpcaoSimples_cfge As Byte, ByVal DataInclusaoSimples_cfge As Date, ByVal ValMinINSS_cfge As Double, ByVal ValMinIRRF_cfge As Double, ByVal ValMinPIS_cfge As Double, ByVal ValMinCOFINS_cfge As Double, ByVal ValMinCSLL_cfge As Double, ByVal ValMinISS_cfge As Double, ByVal ValMinCSRF_cfge As Double, ByVal Provisionamento_cfge As Byte, ByVal NumApiEntrada_cfge As Short, ByVal NumApiSaida_cfge As Short, ByVal NumApiEntradaServ_cfge As Short, ByVal NumApiSaidaServ_cfge As Short, ByVal TipoContribuinteICMS_cfge As Byte, ByVal CodigoArb_cfge As String, ByVal CalculoICMSDesonerado_cfge As Byte)
        Me.CodGrpEmp_cfge = CodGrpEmp_cfge
        Me.NaoTerItensDuplicadoNota_cfge = NaoTerItensDuplicadoNota_cfge
        Me.NaoVincularMesmoDocFiscal_cfge = NaoVincularMesmoDocFiscal_cfge
        Me.DesconsiderarZeroAEsquerda_cfge = DesconsiderarZeroAEsquerda_cfge
        Me.RegimeTributario_cfge = RegimeTributario_cfge
        ' A rate of 0.0 is stored as a value and not as Nothing, so an object built here cannot
        ' express an unset rate.
        Me.AliquotaSimples_cfge = AliquotaSimples_cfge
        Me.OpcaoSimples_cfge = OpcaoSimples_cfge
        ' Passing Nothing for a Date argument gives Date.MinValue, which is then stored as a real
        ' value.
        Me.DataInclusaoSimples_cfge = DataInclusaoSimples_cfge
        Me.ValMinINSS_cfge = ValMinINSS_cfge
        Me.ValMinIRRF_cfge = ValMinIRRF_cfge
        Me.ValMinPIS_cfge = ValMinPIS_cfge
        Me.ValMinCOFINS_cfge = ValMinCOFINS_cfge
        Me.ValMinCSLL_cfge = ValMinCSLL_cfge
        Me.ValMinISS_cfge = ValMinISS_cfge
        Me.ValMinCSRF_cfge = ValMinCSRF_cfge
        Me.Provisionamento_cfge = Provisionamento_cfge
        Me.NumApiEntrada_cfge = NumApiEntrada_cfge
        Me.NumApiSaida_cfge = NumApiSaida_cfge
        Me.NumApiEntradaServ_cfge = NumApiEntradaServ_cfge
        Me.NumApiSaidaServ_cfge = NumApiSaidaServ_cfge
        Me.TipoContribuinteICMS_cfge = TipoContribuinteICMS_cfge
        Me.CodigoArb_cfge = CodigoArb_cfge
        Me.CalculoICMSDesonerado_cfge = CalculoICMSDesonerado_cfge
    End Sub

    Public Overridable Property CodGrpEmp_cfge() As String
        Get
            Return _CodGrpEmp_cfge
        End Get
        Set(ByVal value As String)
            _CodGrpEmp_cfge = value
        End Set
    End Property

    Public Overridable Property NaoTerItensDuplicadoNota_cfge() As Byte
        Get
            Return _NaoTerItensDuplicadoNota_cfge
        End Get
        Set(ByVal value As Byte)
            _NaoTerItensDuplicadoNota_cfge = value
        End Set
    End Property

    Public Overridable Property NaoVincularMesmoDocFiscal_cfge() As Byte
        Get
            Return _NaoVincularMesmoDocFiscal_cfge
        End Get
        Set(ByVal value As Byte)
            _NaoVincularMesmoDocFiscal_cfge = value
        End Set
    End Property

    Public Overridable Property DesconsiderarZeroAEsquerda_cfge() As Byte
        Get
            Return _DesconsiderarZeroAEsquerda_cfge
        End Get
        Set(ByVal value As Byte)
            _DesconsiderarZeroAEsquerda_cfge = value
        End Set
    End Property

    Public Overridable Property RegimeTributario_cfge() As Byte
        Get
            Return _RegimeTributario_cfge
        End Get
        Set(ByVal value As Byte)
            _RegimeTributario_cfge = value
        End Set
    End Property

    Public Overridable Property AliquotaSimples_cfge() As Double
        Get
            ' .Value throws InvalidOperationException while the field is Nothing, which holds
            ' after New() until this setter runs. There is no default fallback, unlike DataAlt_ci
            ' in ConfigIntegracoesInfo.
            Return _AliquotaSimples_cfge.Value
        End Get
        Set(ByVal value As Double)
            ' The Double widens implicitly to Double?, so once set, the field cannot go back to
            ' Nothing through this property.
            _AliquotaSimples_cfge = value
        End Set
    End Property

    Public Overridable Property OpcaoSimples_cfge() As Byte
        Get
            Return _OpcaoSimples_cfge.Value
        End Get
        Set(ByVal value As Byte)
            _OpcaoSimples_cfge = value
        End Set
    End Property

    Public Overridable Property DataInclusaoSimples_cfge() As Date
        Get
            ' Same rule as AliquotaSimples_cfge: the date must be assigned before it is read, or
            ' .Value throws.
            Return _DataInclusaoSimples_cfge.Value
        End Get
        Set(ByVal value As Date)
            _DataInclusaoSimples_cfge = value
        End Set
    End Property

    Public Overridable Property ValMinINSS_cfge() As Double
        Get
            ' Each ValMin getter through ValMinCSRF_cfge unwraps its nullable field the same way
            ' and throws if the field was never assigned.
            Return _ValMinINSS_cfge.Value
        End Get
        Set(ByVal value As Double)
            _ValMinINSS_cfge = value
        End Set
    End Property

    Public Overridable Property ValMinIRRF_cfge() As Double
        Get
            Return _ValMinIRRF_cfge.Value
        End Get
        Set(ByVal value As Double)
            _ValMinIRRF_cfge = value
        End Set
    End Property

    Public Overridable Property ValMinPIS_cfge() As Double
        Get
            Return _ValMinPIS_cfge.Value
        End Get
        Set(ByVal value As Double)
            _ValMinPIS_cfge = value
        End Set
    End Property

    Public Overridable Property ValMinCOFINS_cfge() As Double
        Get
            Return _ValMinCOFINS_cfge.Value
        End Get
        Set(ByVal value As Double)
            _ValMinCOFINS_cfge = value
        End Set
    End Property

    Public Overridable Property ValMinCSLL_cfge() As Double
        Get
            Return _ValMinCSLL_cfge.Value
        End Get
        Set(ByVal value As Double)
            _ValMinCSLL_cfge = value
        End Set
    End Property

    Public Overridable Property ValMinISS_cfge() As Double
        Get
            Return _ValMinISS_cfge.Value
        End Get
        Set(ByVal value As Double)
            _ValMinISS_cfge = value
        End Set
    End Property

    Public Overridable Property ValMinCSRF_cfge() As Double
        Get
            Return _ValMinCSRF_cfge.Value
        End Get
        Set(ByVal value As Double)
            _ValMinCSRF_cfge = value
        End Set
    End Property

    Public Overridable Property Provisionamento_cfge() As Byte
        Get
            ' No .Value here: the field is a plain Byte, so this getter cannot throw.
            Return _Provisionamento_cfge
        End Get
        Set(ByVal value As Byte)
            _Provisionamento_cfge = value
        End Set
    End Property

    Public Overridable Property NumApiEntrada_cfge() As Short
        Get
            ' Each of the four NumApi getters throws while its field is Nothing. Setting one
            ' leaves the other three untouched.
            Return _NumApiEntrada_cfge.Value
        End Get
        Set(ByVal value As Short)
            _NumApiEntrada_cfge = value
        End Set
    End Property

    Public Overridable Property NumApiSaida_cfge() As Short
        Get
            Return _NumApiSaida_cfge.Value
        End Get
        Set(ByVal value As Short)
            _NumApiSaida_cfge = value
        End Set
    End Property

    Public Overridable Property NumApiEntradaServ_cfge() As Short
        Get
            Return _NumApiEntradaServ_cfge.Value
        End Get
        Set(ByVal value As Short)
            _NumApiEntradaServ_cfge = value
        End Set
    End Property

    Public Overridable Property NumApiSaidaServ_cfge() As Short
        Get
            Return _NumApiSaidaServ_cfge.Value
        End Get
        Set(ByVal value As Short)
            _NumApiSaidaServ_cfge = value
        End Set
    End Property

    Public Overridable Property TipoContribuinteICMS_cfge() As Byte
        Get
            ' The last nullable getter in the class; the two properties below it read plain
            ' fields.
            Return _TipoContribuinteICMS_cfge.Value
        End Get
        Set(ByVal value As Byte)
            _TipoContribuinteICMS_cfge = value
        End Set
    End Property

    Public Overridable Property CodigoArb_cfge() As String
        Get
            Return _CodigoArb_cfge
        End Get
        Set(ByVal value As String)
            _CodigoArb_cfge = value
        End Set
    End Property

    Public Overridable Property CalculoICMSDesonerado_cfge() As Byte
        Get
            Return _CalculoICMSDesonerado_cfge
        End Get
        Set(ByVal value As Byte)
            _CalculoICMSDesonerado_cfge = value
        End Set
    End Property

    ''' <summary>
    ''' Cache for ColumnNames. It stays Nothing until the first call, and each Info object keeps its
    ''' own.
    ''' </summary>
    Private _columnNames As _ConfigFiscalGrupoDeEmpresa.ConfigFiscalGrupoDeEmpresaColumnNames
    Public Function ColumnNames() As _ConfigFiscalGrupoDeEmpresa.ConfigFiscalGrupoDeEmpresaColumnNames
        ' Creates the column-name object on the first call only, and later calls on this instance
        ' return the same object.
        If (_columnNames Is Nothing) Then
            _columnNames = New _ConfigFiscalGrupoDeEmpresa.ConfigFiscalGrupoDeEmpresaColumnNames
        End If
        Return _columnNames
    End Function

    ''' <summary>
    ''' Provisioning of the group (Provisionamento_cfge), copied to each company as its
    ''' WProvisionamento setting: 0 by item, 1 by classification; Todos (2) is the by-instalment
    ''' mode that the readers of WProvisionamento take when the setting is absent, so it is removed.
    ''' </summary>
    Public Enum TipoProvisionamento As Byte
        ''' <summary>
        ''' Only the value 2 is named. Other Byte values remain legal for Provisionamento_cfge but
        ''' have no member here.
        ''' </summary>
        Todos = 2
    End Enum

End Class
