''' <summary>
''' Holds one assignment record linking an Integer number, a Short exposure reference, an Integer
''' reference and a responsible code to a start date, an optional end date, a string identifier and
''' a change date and user. Only the end date is Nullable, exposed as a plain Date, so it can be
''' read only once assigned. The nine-argument constructor sets every property. The parameterless
''' one leaves the end date empty and everything else at its defaults. ColumnNames lazily builds and
''' caches one column-name object per instance.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RespAmbTrabInfo
    Inherits DAL.Info

    ''' <summary>
    ''' Integer key field; defaults to 0 when not assigned.
    ''' </summary>
    Private _Num_ResAmbTr As Integer
    Public Overridable Property Num_ResAmbTr() As Integer
        Get
            Return _Num_ResAmbTr
        End Get
        Set(ByVal Value As Integer)
            _Num_ResAmbTr = Value
        End Set
    End Property

    ''' <summary>
    ''' Short, so the reference is limited to -32768 to 32767, matching the Short Num_ExpRFun in
    ''' ExposicaoRiscoFuncInfo.
    ''' </summary>
    Private _NumExpRFun_ResAmbTr As Short
    Public Overridable Property NumExpRFun_ResAmbTr() As Short
        Get
            Return _NumExpRFun_ResAmbTr
        End Get
        Set(ByVal Value As Short)
            _NumExpRFun_ResAmbTr = Value
        End Set
    End Property

    Private _NumCapRH_ResAmbTr As Integer
    Public Overridable Property NumCapRH_ResAmbTr() As Integer
        Get
            Return _NumCapRH_ResAmbTr
        End Get
        Set(ByVal Value As Integer)
            _NumCapRH_ResAmbTr = Value
        End Set
    End Property

    ''' <summary>
    ''' Integer, default 0 when constructed empty.
    ''' </summary>
    Private _CodResp_ResAmbTr As Integer
    Public Overridable Property CodResp_ResAmbTr() As Integer
        Get
            Return _CodResp_ResAmbTr
        End Get
        Set(ByVal Value As Integer)
            _CodResp_ResAmbTr = Value
        End Set
    End Property

    Private _DataInicio_ResAmbTr As Date
    Public Overridable Property DataInicio_ResAmbTr() As Date
        Get
            Return _DataInicio_ResAmbTr
        End Get
        Set(ByVal Value As Date)
            _DataInicio_ResAmbTr = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable so an open period can exist on instances built with New(); the setter always gives
    ''' it a value.
    ''' </summary>
    Private _DataTermino_ResAmbTr As Nullable(Of Date)
    Public Overridable Property DataTermino_ResAmbTr() As Date
        Get
            ' Throws InvalidOperationException when no end date has been set, so callers must
            ' assign it before reading on instances from New().
            Return _DataTermino_ResAmbTr.Value
        End Get
        Set(ByVal Value As Date)
            _DataTermino_ResAmbTr = Value
        End Set
    End Property

    ''' <summary>
    ''' Kept as a string, so any leading characters of the value are preserved exactly as passed in;
    ''' defaults to Nothing.
    ''' </summary>
    Private _NisResp_ResAmbTr As String
    Public Overridable Property NisResp_ResAmbTr() As String
        Get
            Return _NisResp_ResAmbTr
        End Get
        Set(ByVal Value As String)
            _NisResp_ResAmbTr = Value
        End Set
    End Property

    Private _DataAlt_ResAmbTr As Date
    Public Overridable Property DataAlt_ResAmbTr() As Date
        Get
            Return _DataAlt_ResAmbTr
        End Get
        Set(ByVal Value As Date)
            _DataAlt_ResAmbTr = Value
        End Set
    End Property

    Private _UsrAlt_ResAmbTr As String
    Public Overridable Property UsrAlt_ResAmbTr() As String
        Get
            Return _UsrAlt_ResAmbTr
        End Get
        Set(ByVal Value As String)
            _UsrAlt_ResAmbTr = Value
        End Set
    End Property


    ''' <summary>
    ''' Every field takes its default, and DataTermino_ResAmbTr stays without a value until set.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' DataTermino is a required plain Date here, so every record built through this constructor
    ''' has an end date; values are stored as given, and nothing compares it with the start date.
    ''' </summary>
    Public Sub New(ByVal Num_ResAmbTr As Integer, ByVal NumExpRFun_ResAmbTr As Short, ByVal NumCapRH_ResAmbTr As Integer, ByVal CodResp_ResAmbTr As Integer, ByVal DataInicio_ResAmbTr As Date, ByVal DataTermino_ResAmbTr As Date, ByVal NisResp_ResAmbTr As String, ByVal DataAlt_ResAmbTr As Date, ByVal UsrAlt_ResAmbTr As String)
        MyBase.New()
        Me.Num_ResAmbTr = Num_ResAmbTr
        Me.NumExpRFun_ResAmbTr = NumExpRFun_ResAmbTr
        Me.NumCapRH_ResAmbTr = NumCapRH_ResAmbTr
        Me.CodResp_ResAmbTr = CodResp_ResAmbTr
        Me.DataInicio_ResAmbTr = DataInicio_ResAmbTr
        Me.DataTermino_ResAmbTr = DataTermino_ResAmbTr
        Me.NisResp_ResAmbTr = NisResp_ResAmbTr
        Me.DataAlt_ResAmbTr = DataAlt_ResAmbTr
        Me.UsrAlt_ResAmbTr = UsrAlt_ResAmbTr
    End Sub

    Private _ColumnNames As _RespAmbTrab.RespAmbTrabColumnNames
    Public Function ColumnNames() As _RespAmbTrab.RespAmbTrabColumnNames
        ' Creates the column-name object on the first call and returns that same cached reference
        ' on later calls.
        If _ColumnNames Is Nothing Then _ColumnNames = New _RespAmbTrab.RespAmbTrabColumnNames
        Return _ColumnNames
    End Function

End Class
