''' <summary>
''' Holds one record of string codes, two Short values, an equipment code, six Boolean flags and a
''' change user and date as properties over private fields. It matches the shape of
''' EPIAmbTrabalhoInfo and adds CodObr_epa and EmpObr_epa. All flags are plain Boolean, so every
''' property reads without error even on an instance from the parameterless constructor. The
''' fourteen-argument constructor assigns each property through its setter. ColumnNames lazily
''' creates and caches one column-name object per instance.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class EquipProtecaoAmbTrabInfo
    Inherits DAL.Info

    Private _CodAmbTr_epa As String
    Public Overridable Property CodAmbTr_epa() As String
        Get
            Return _CodAmbTr_epa
        End Get
        Set(ByVal Value As String)
            _CodAmbTr_epa = Value
        End Set
    End Property

    Private _CodTes_epa As String
    Public Overridable Property CodTes_epa() As String
        Get
            Return _CodTes_epa
        End Get
        Set(ByVal Value As String)
            _CodTes_epa = Value
        End Set
    End Property

    ''' <summary>
    ''' Short, defaulting to 0, so an unassigned value cannot be told apart from an explicit 0.
    ''' </summary>
    Private _TipoTabTes_epa As Short
    Public Overridable Property TipoTabTes_epa() As Short
        Get
            Return _TipoTabTes_epa
        End Get
        Set(ByVal Value As Short)
            _TipoTabTes_epa = Value
        End Set
    End Property


    ''' <summary>
    ''' CodObr_epa is a string while EmpObr_epa below is a Short; the two are set independently, and
    ''' nothing here checks that they agree.
    ''' </summary>
    Private _CodObr_epa As String
    Public Overridable Property CodObr_epa() As String
        Get
            Return _CodObr_epa
        End Get
        Set(ByVal Value As String)
            _CodObr_epa = Value
        End Set
    End Property

    ''' <summary>
    ''' Short range is -32768 to 32767; larger numbers overflow when narrowed into it.
    ''' </summary>
    Private _EmpObr_epa As Short
    Public Overridable Property EmpObr_epa() As Short
        Get
            Return _EmpObr_epa
        End Get
        Set(ByVal Value As Short)
            _EmpObr_epa = Value
        End Set
    End Property

    Private _CodEqiProtec_epa As String
    Public Overridable Property CodEqiProtec_epa() As String
        Get
            Return _CodEqiProtec_epa
        End Get
        Set(ByVal Value As String)
            _CodEqiProtec_epa = Value
        End Set
    End Property

    ''' <summary>
    ''' The six flags default to False when the parameterless constructor is used.
    ''' </summary>
    Private _EficaciaEpi_epa As Boolean
    Public Overridable Property EficaciaEpi_epa() As Boolean
        Get
            Return _EficaciaEpi_epa
        End Get
        Set(ByVal Value As Boolean)
            _EficaciaEpi_epa = Value
        End Set
    End Property

    Private _MedProtecao_epa As Boolean
    Public Overridable Property MedProtecao_epa() As Boolean
        Get
            Return _MedProtecao_epa
        End Get
        Set(ByVal Value As Boolean)
            _MedProtecao_epa = Value
        End Set
    End Property

    Private _CondFuncto_epa As Boolean
    Public Overridable Property CondFuncto_epa() As Boolean
        Get
            Return _CondFuncto_epa
        End Get
        Set(ByVal Value As Boolean)
            _CondFuncto_epa = Value
        End Set
    End Property

    Private _PrzValid_epa As Boolean
    Public Overridable Property PrzValid_epa() As Boolean
        Get
            Return _PrzValid_epa
        End Get
        Set(ByVal Value As Boolean)
            _PrzValid_epa = Value
        End Set
    End Property

    Private _PeriodicTroca_epa As Boolean
    Public Overridable Property PeriodicTroca_epa() As Boolean
        Get
            Return _PeriodicTroca_epa
        End Get
        Set(ByVal Value As Boolean)
            _PeriodicTroca_epa = Value
        End Set
    End Property

    Private _Higienizacao_epa As Boolean
    Public Overridable Property Higienizacao_epa() As Boolean
        Get
            Return _Higienizacao_epa
        End Get
        Set(ByVal Value As Boolean)
            _Higienizacao_epa = Value
        End Set
    End Property

    ''' <summary>
    ''' UsrAlt is declared before DataAlt here, and the constructor keeps that order, unlike
    ''' EPIAmbTrabalhoInfo where the date comes first.
    ''' </summary>
    Private _UsrAlt_epa As String
    Public Overridable Property UsrAlt_epa() As String
        Get
            Return _UsrAlt_epa
        End Get
        Set(ByVal Value As String)
            _UsrAlt_epa = Value
        End Set
    End Property

    ''' <summary>
    ''' Left unassigned, this reads as Date.MinValue.
    ''' </summary>
    Private _DataAlt_epa As Date
    Public Overridable Property DataAlt_epa() As Date
        Get
            Return _DataAlt_epa
        End Get
        Set(ByVal Value As Date)
            _DataAlt_epa = Value
        End Set
    End Property

    ''' <summary>
    ''' Every field keeps its default: strings Nothing, Shorts 0, flags False, date Date.MinValue.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The last two parameters are the user then the date. A caller written against the
    ''' date-then-user order of the sibling classes fails to compile here, because a String and a
    ''' Date do not convert implicitly in either direction under strict typing.
    ''' </summary>
    Public Sub New(ByVal CodAmbTr_epa As String, ByVal CodTes_epa As String, ByVal TipoTabTes_epa As Short, ByVal CodObr_epa As String, ByVal EmpObr_epa As Short, ByVal CodEqiProtec_epa As String, ByVal EficaciaEpi_epa As Boolean, ByVal MedProtecao_epa As Boolean, ByVal CondFuncto_epa As Boolean, ByVal PrzValid_epa As Boolean, ByVal PeriodicTroca_epa As Boolean, ByVal Higienizacao_epa As Boolean, ByVal UsrAlt_epa As String, ByVal DataAlt_epa As Date)
        MyBase.New()
        ' Values go through the Overridable properties, so a subclass override of a setter runs
        ' during construction.
        Me.CodAmbTr_epa = CodAmbTr_epa
        Me.CodTes_epa = CodTes_epa
        Me.TipoTabTes_epa = TipoTabTes_epa
        Me.CodObr_epa = CodObr_epa
        Me.EmpObr_epa = EmpObr_epa
        Me.CodEqiProtec_epa = CodEqiProtec_epa
        Me.EficaciaEpi_epa = EficaciaEpi_epa
        Me.MedProtecao_epa = MedProtecao_epa
        Me.CondFuncto_epa = CondFuncto_epa
        Me.PrzValid_epa = PrzValid_epa
        Me.PeriodicTroca_epa = PeriodicTroca_epa
        Me.Higienizacao_epa = Higienizacao_epa
        Me.UsrAlt_epa = UsrAlt_epa
        Me.DataAlt_epa = DataAlt_epa
    End Sub

    ''' <summary>
    ''' Stays Nothing until ColumnNames is first requested.
    ''' </summary>
    Private _ColumnNames As _EquipProtecaoAmbTrab.EquipProtecaoAmbTrabColumnNames
    Public Function ColumnNames() As _EquipProtecaoAmbTrab.EquipProtecaoAmbTrabColumnNames
        ' First call builds and stores the object; later calls return that stored reference.
        If _ColumnNames Is Nothing Then _ColumnNames = New _EquipProtecaoAmbTrab.EquipProtecaoAmbTrabColumnNames
        Return _ColumnNames
    End Function

End Class
