''' <summary>
''' Holds one record made of two string codes, a Short, an equipment code string, six Boolean flags
''' and a change date and user, each as a property over a private backing field. An instance comes
''' either empty from the parameterless constructor, with every field at its .NET default, or filled
''' from the twelve-argument constructor, which passes each value through the matching property
''' setter. ColumnNames hands out one column-name object per instance, created on first request. The
''' AutoDual attribute makes COM generate a dual class interface, so every public member here is
''' also reachable from COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class EPIAmbTrabalhoInfo
    Inherits DAL.Info

    ''' <summary>
    ''' String fields hold Nothing until a setter or the full constructor assigns them, so readers
    ''' of an instance built with New() must allow for Nothing.
    ''' </summary>
    Private _CodAmbTr_epiAmbTrab As String
    Public Overridable Property CodAmbTr_epiAmbTrab() As String
        Get
            Return _CodAmbTr_epiAmbTrab
        End Get
        Set(ByVal Value As String)
            _CodAmbTr_epiAmbTrab = Value
        End Set
    End Property

    Private _CodTes_epiAmbTrab As String
    Public Overridable Property CodTes_epiAmbTrab() As String
        Get
            Return _CodTes_epiAmbTrab
        End Get
        Set(ByVal Value As String)
            _CodTes_epiAmbTrab = Value
        End Set
    End Property

    ''' <summary>
    ''' Short spans -32768 to 32767 and defaults to 0, so an unassigned record reads the same as one
    ''' explicitly set to 0.
    ''' </summary>
    Private _TipoTabTes_epiAmbTrab As Short
    Public Overridable Property TipoTabTes_epiAmbTrab() As Short
        Get
            Return _TipoTabTes_epiAmbTrab
        End Get
        Set(ByVal Value As Short)
            _TipoTabTes_epiAmbTrab = Value
        End Set
    End Property

    Private _CodEqiProtec_epiAmbTrab As String
    Public Overridable Property CodEqiProtec_epiAmbTrab() As String
        Get
            Return _CodEqiProtec_epiAmbTrab
        End Get
        Set(ByVal Value As String)
            _CodEqiProtec_epiAmbTrab = Value
        End Set
    End Property

    ''' <summary>
    ''' All six Boolean flags default to False, so an instance from New() reports False for each one
    ''' rather than an unknown state.
    ''' </summary>
    Private _EficaciaEpi_epiAmbTrab As Boolean
    Public Overridable Property EficaciaEpi_epiAmbTrab() As Boolean
        Get
            Return _EficaciaEpi_epiAmbTrab
        End Get
        Set(ByVal Value As Boolean)
            _EficaciaEpi_epiAmbTrab = Value
        End Set
    End Property

    Private _MedProtecao_epiAmbTrab As Boolean
    Public Overridable Property MedProtecao_epiAmbTrab() As Boolean
        Get
            Return _MedProtecao_epiAmbTrab
        End Get
        Set(ByVal Value As Boolean)
            _MedProtecao_epiAmbTrab = Value
        End Set
    End Property

    Private _CondFuncto_epiAmbTrab As Boolean
    Public Overridable Property CondFuncto_epiAmbTrab() As Boolean
        Get
            Return _CondFuncto_epiAmbTrab
        End Get
        Set(ByVal Value As Boolean)
            _CondFuncto_epiAmbTrab = Value
        End Set
    End Property

    Private _PrzValid_epiAmbTrab As Boolean
    Public Overridable Property PrzValid_epiAmbTrab() As Boolean
        Get
            Return _PrzValid_epiAmbTrab
        End Get
        Set(ByVal Value As Boolean)
            _PrzValid_epiAmbTrab = Value
        End Set
    End Property

    Private _PeriodicTroca_epiAmbTrab As Boolean
    Public Overridable Property PeriodicTroca_epiAmbTrab() As Boolean
        Get
            Return _PeriodicTroca_epiAmbTrab
        End Get
        Set(ByVal Value As Boolean)
            _PeriodicTroca_epiAmbTrab = Value
        End Set
    End Property

    Private _Higienizacao_epiAmbTrab As Boolean
    Public Overridable Property Higienizacao_epiAmbTrab() As Boolean
        Get
            Return _Higienizacao_epiAmbTrab
        End Get
        Set(ByVal Value As Boolean)
            _Higienizacao_epiAmbTrab = Value
        End Set
    End Property

    ''' <summary>
    ''' A Date left unassigned reads as Date.MinValue.
    ''' </summary>
    Private _DataAlt_epiAmbTrab As Date
    Public Overridable Property DataAlt_epiAmbTrab() As Date
        Get
            Return _DataAlt_epiAmbTrab
        End Get
        Set(ByVal Value As Date)
            _DataAlt_epiAmbTrab = Value
        End Set
    End Property

    Private _UsrAlt_epiAmbTrab As String
    Public Overridable Property UsrAlt_epiAmbTrab() As String
        Get
            Return _UsrAlt_epiAmbTrab
        End Get
        Set(ByVal Value As String)
            _UsrAlt_epiAmbTrab = Value
        End Set
    End Property

    ''' <summary>
    ''' Leaves every field at its default; callers are expected to fill the properties one by one
    ''' afterwards.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Arguments are positional and several share a type, so swapping two string codes or two
    ''' Booleans still compiles and silently stores them in the wrong properties.
    ''' </summary>
    Public Sub New(ByVal CodAmbTr_epiAmbTrab As String, ByVal CodTes_epiAmbTrab As String, ByVal TipoTabTes_epiAmbTrab As Short, ByVal CodEqiProtec_epiAmbTrab As String, ByVal EficaciaEpi_epiAmbTrab As Boolean, ByVal MedProtecao_epiAmbTrab As Boolean, ByVal CondFuncto_epiAmbTrab As Boolean, ByVal PrzValid_epiAmbTrab As Boolean, ByVal PeriodicTroca_epiAmbTrab As Boolean, ByVal Higienizacao_epiAmbTrab As Boolean, ByVal DataAlt_epiAmbTrab As Date, ByVal UsrAlt_epiAmbTrab As String)
        MyBase.New()
        ' Assigning through Me.Property instead of the backing field means that any subclass
        ' override of these Overridable setters runs here, during base construction.
        Me.CodAmbTr_epiAmbTrab = CodAmbTr_epiAmbTrab
        Me.CodTes_epiAmbTrab = CodTes_epiAmbTrab
        Me.TipoTabTes_epiAmbTrab = TipoTabTes_epiAmbTrab
        Me.CodEqiProtec_epiAmbTrab = CodEqiProtec_epiAmbTrab
        Me.EficaciaEpi_epiAmbTrab = EficaciaEpi_epiAmbTrab
        Me.MedProtecao_epiAmbTrab = MedProtecao_epiAmbTrab
        Me.CondFuncto_epiAmbTrab = CondFuncto_epiAmbTrab
        Me.PrzValid_epiAmbTrab = PrzValid_epiAmbTrab
        Me.PeriodicTroca_epiAmbTrab = PeriodicTroca_epiAmbTrab
        Me.Higienizacao_epiAmbTrab = Higienizacao_epiAmbTrab
        Me.DataAlt_epiAmbTrab = DataAlt_epiAmbTrab
        Me.UsrAlt_epiAmbTrab = UsrAlt_epiAmbTrab
    End Sub

    ''' <summary>
    ''' Stays Nothing until ColumnNames is first called on this instance.
    ''' </summary>
    Private _ColumnNames As _EPIAmbTrabalho.EPIAmbTrabalhoColumnNames
    Public Function ColumnNames() As _EPIAmbTrabalho.EPIAmbTrabalhoColumnNames
        ' The first call creates the object and caches it, and every later call on the same
        ' instance returns that same reference instead of building a new one.
        If _ColumnNames Is Nothing Then _ColumnNames = New _EPIAmbTrabalho.EPIAmbTrabalhoColumnNames
        Return _ColumnNames
    End Function

End Class
