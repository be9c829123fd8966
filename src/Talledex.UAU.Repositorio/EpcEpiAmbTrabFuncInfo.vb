''' <summary>
''' Carries one record with several numeric references, an equipment code, a Byte type value, a
''' description, seven yes/no flags and a change date and user. The seven flags are stored as
''' Nullable(Of Boolean) but exposed as plain Boolean, so a backing field can be without a value
''' while callers only ever see True or False. The seventeen-argument constructor assigns every
''' property, so every flag has a value on that path. The parameterless constructor leaves all seven
''' without one. ColumnNames builds one column-name object per instance on first use and then caches
''' it.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class EpcEpiAmbTrabFuncInfo
    Inherits DAL.Info

    ''' <summary>
    ''' Num and NumCapRH are Integer while the two fields after them are Short; keep these widths in
    ''' mind when copying values between them.
    ''' </summary>
    Private _Num_EpiEpcF As Integer
    Public Overridable Property Num_EpiEpcF() As Integer
        Get
            Return _Num_EpiEpcF
        End Get
        Set(ByVal Value As Integer)
            _Num_EpiEpcF = Value
        End Set
    End Property

    Private _NumCapRH_EpiEpcF As Integer
    Public Overridable Property NumCapRH_EpiEpcF() As Integer
        Get
            Return _NumCapRH_EpiEpcF
        End Get
        Set(ByVal Value As Integer)
            _NumCapRH_EpiEpcF = Value
        End Set
    End Property

    ''' <summary>
    ''' Short, unlike the Integer fields around it: an Integer such as 40000 overflows when narrowed
    ''' into this property, because the range ends at 32767.
    ''' </summary>
    Private _NumExpRFun_EpiEpcF As Short
    Public Overridable Property NumExpRFun_EpiEpcF() As Short
        Get
            Return _NumExpRFun_EpiEpcF
        End Get
        Set(ByVal Value As Short)
            _NumExpRFun_EpiEpcF = Value
        End Set
    End Property

    Private _NumAmbTrF_EpiEpcF As Short
    Public Overridable Property NumAmbTrF_EpiEpcF() As Short
        Get
            Return _NumAmbTrF_EpiEpcF
        End Get
        Set(ByVal Value As Short)
            _NumAmbTrF_EpiEpcF = Value
        End Set
    End Property

    ''' <summary>
    ''' Integer again, so it accepts the full 32-bit range, unlike the two Short references just
    ''' above.
    ''' </summary>
    Private _NumRiscAmb_EpiEpcF As Integer
    Public Overridable Property NumRiscAmb_EpiEpcF() As Integer
        Get
            Return _NumRiscAmb_EpiEpcF
        End Get
        Set(ByVal Value As Integer)
            _NumRiscAmb_EpiEpcF = Value
        End Set
    End Property

    Private _CodEqiProtec_EpiEpcF As String
    Public Overridable Property CodEqiProtec_EpiEpcF() As String
        Get
            Return _CodEqiProtec_EpiEpcF
        End Get
        Set(ByVal Value As String)
            _CodEqiProtec_EpiEpcF = Value
        End Set
    End Property

    ''' <summary>
    ''' Byte covers only 0 to 255 and defaults to 0.
    ''' </summary>
    Private _TipoEquip_EpiEpcF As Byte
    Public Overridable Property TipoEquip_EpiEpcF() As Byte
        Get
            Return _TipoEquip_EpiEpcF
        End Get
        Set(ByVal Value As Byte)
            _TipoEquip_EpiEpcF = Value
        End Set
    End Property

    Private _DescEPC_EpiEpcF As String
    Public Overridable Property DescEPC_EpiEpcF() As String
        Get
            Return _DescEPC_EpiEpcF
        End Get
        Set(ByVal Value As String)
            _DescEPC_EpiEpcF = Value
        End Set
    End Property

    ''' <summary>
    ''' The Nullable backing starts with no value; the setter wraps the incoming Boolean, so
    ''' HasValue becomes True and no public member can return it to the no-value state.
    ''' </summary>
    Private _EficEpc_EpiEpcF As Nullable(Of Boolean)
    Public Overridable Property EficEpc_EpiEpcF() As Boolean
        Get
            ' Reading .Value on a Nullable with no value throws InvalidOperationException. This
            ' getter therefore must only be read after the setter or the full constructor has run.
            ' For example, New() followed directly by a read of EficEpc_EpiEpcF throws instead of
            ' returning False.
            Return _EficEpc_EpiEpcF.Value
        End Get
        Set(ByVal Value As Boolean)
            _EficEpc_EpiEpcF = Value
        End Set
    End Property

    ''' <summary>
    ''' The same precondition applies to this flag and to each flag through Higienizacao_EpiEpcF:
    ''' assign before reading, or the getter throws.
    ''' </summary>
    Private _EficEpi_EpiEpcF As Nullable(Of Boolean)
    Public Overridable Property EficEpi_EpiEpcF() As Boolean
        Get
            Return _EficEpi_EpiEpcF.Value
        End Get
        Set(ByVal Value As Boolean)
            _EficEpi_EpiEpcF = Value
        End Set
    End Property

    Private _MedProtecao_EpiEpcF As Nullable(Of Boolean)
    Public Overridable Property MedProtecao_EpiEpcF() As Boolean
        Get
            Return _MedProtecao_EpiEpcF.Value
        End Get
        Set(ByVal Value As Boolean)
            _MedProtecao_EpiEpcF = Value
        End Set
    End Property

    Private _CondFuncto_EpiEpcF As Nullable(Of Boolean)
    Public Overridable Property CondFuncto_EpiEpcF() As Boolean
        Get
            Return _CondFuncto_EpiEpcF.Value
        End Get
        Set(ByVal Value As Boolean)
            _CondFuncto_EpiEpcF = Value
        End Set
    End Property

    Private _PrzValid_EpiEpcF As Nullable(Of Boolean)
    Public Overridable Property PrzValid_EpiEpcF() As Boolean
        Get
            Return _PrzValid_EpiEpcF.Value
        End Get
        Set(ByVal Value As Boolean)
            _PrzValid_EpiEpcF = Value
        End Set
    End Property

    Private _PeriodicTroca_EpiEpcF As Nullable(Of Boolean)
    Public Overridable Property PeriodicTroca_EpiEpcF() As Boolean
        Get
            Return _PeriodicTroca_EpiEpcF.Value
        End Get
        Set(ByVal Value As Boolean)
            _PeriodicTroca_EpiEpcF = Value
        End Set
    End Property

    Private _Higienizacao_EpiEpcF As Nullable(Of Boolean)
    Public Overridable Property Higienizacao_EpiEpcF() As Boolean
        Get
            Return _Higienizacao_EpiEpcF.Value
        End Get
        Set(ByVal Value As Boolean)
            _Higienizacao_EpiEpcF = Value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the flags, this is a plain Date and reads as Date.MinValue when never assigned.
    ''' </summary>
    Private _DataAlt_EpiEpcF As Date
    Public Overridable Property DataAlt_EpiEpcF() As Date
        Get
            Return _DataAlt_EpiEpcF
        End Get
        Set(ByVal Value As Date)
            _DataAlt_EpiEpcF = Value
        End Set
    End Property

    Private _UsrAlt_EpiEpcF As String
    Public Overridable Property UsrAlt_EpiEpcF() As String
        Get
            Return _UsrAlt_EpiEpcF
        End Get
        Set(ByVal Value As String)
            _UsrAlt_EpiEpcF = Value
        End Set
    End Property

    ''' <summary>
    ''' Leaves all seven Nullable flags without a value, so each flag getter throws until that flag
    ''' is set individually.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Each flag parameter is a non-nullable Boolean, so this path cannot produce an unset flag. To
    ''' keep a flag without a value, use New() and skip that flag's setter.
    ''' </summary>
    Public Sub New(ByVal Num_EpiEpcF As Integer, ByVal NumCapRH_EpiEpcF As Integer, ByVal NumExpRFun_EpiEpcF As Short, ByVal NumAmbTrF_EpiEpcF As Short, ByVal NumRiscAmb_EpiEpcF As Integer, ByVal CodEqiProtec_EpiEpcF As String, ByVal TipoEquip_EpiEpcF As Byte, ByVal DescEPC_EpiEpcF As String, ByVal EficEpc_EpiEpcF As Boolean, ByVal EficEpi_EpiEpcF As Boolean, ByVal MedProtecao_EpiEpcF As Boolean, ByVal CondFuncto_EpiEpcF As Boolean, ByVal PrzValid_EpiEpcF As Boolean, ByVal PeriodicTroca_EpiEpcF As Boolean, ByVal Higienizacao_EpiEpcF As Boolean, ByVal DataAlt_EpiEpcF As Date, ByVal UsrAlt_EpiEpcF As String)
        MyBase.New()
        Me.Num_EpiEpcF = Num_EpiEpcF
        Me.NumCapRH_EpiEpcF = NumCapRH_EpiEpcF
        Me.NumExpRFun_EpiEpcF = NumExpRFun_EpiEpcF
        Me.NumAmbTrF_EpiEpcF = NumAmbTrF_EpiEpcF
        Me.NumRiscAmb_EpiEpcF = NumRiscAmb_EpiEpcF
        Me.CodEqiProtec_EpiEpcF = CodEqiProtec_EpiEpcF
        Me.TipoEquip_EpiEpcF = TipoEquip_EpiEpcF
        Me.DescEPC_EpiEpcF = DescEPC_EpiEpcF
        ' Each flag passes through its setter, which wraps the Boolean into a Nullable that has a
        ' value.
        Me.EficEpc_EpiEpcF = EficEpc_EpiEpcF
        Me.EficEpi_EpiEpcF = EficEpi_EpiEpcF
        Me.MedProtecao_EpiEpcF = MedProtecao_EpiEpcF
        Me.CondFuncto_EpiEpcF = CondFuncto_EpiEpcF
        Me.PrzValid_EpiEpcF = PrzValid_EpiEpcF
        Me.PeriodicTroca_EpiEpcF = PeriodicTroca_EpiEpcF
        Me.Higienizacao_EpiEpcF = Higienizacao_EpiEpcF
        Me.DataAlt_EpiEpcF = DataAlt_EpiEpcF
        Me.UsrAlt_EpiEpcF = UsrAlt_EpiEpcF
    End Sub
    ''' <summary>
    ''' Stays Nothing until ColumnNames is first called.
    ''' </summary>
    Private _ColumnNames As _EpcEpiAmbTrabFunc.EpcEpiAmbTrabFuncColumnNames
    Public Function ColumnNames() As _EpcEpiAmbTrabFunc.EpcEpiAmbTrabFuncColumnNames
        ' Creates the object only on the first call; later calls on this instance get the same
        ' cached reference.
        If _ColumnNames Is Nothing Then _ColumnNames = New _EpcEpiAmbTrabFunc.EpcEpiAmbTrabFuncColumnNames
        Return _ColumnNames
    End Function

End Class
