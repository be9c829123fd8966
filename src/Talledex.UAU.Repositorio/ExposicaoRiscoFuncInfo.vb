''' <summary>
''' Records one exposure period with a Short number, an Integer reference, a start date, an optional
''' end date, an optional Byte count and a change date and user. The end date and the Byte are
''' stored as Nullable but exposed as plain types, so they can be read only once assigned. The
''' seven-argument constructor requires both, so records built through it always carry an end date.
''' ColumnNames lazily creates and caches one column-name object per instance.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ExposicaoRiscoFuncInfo
    Inherits DAL.Info

    ''' <summary>
    ''' Short, limited to 32767; the related reference field below is an Integer.
    ''' </summary>
    Private _Num_ExpRFun As Short
    Public Overridable Property Num_ExpRFun() As Short
        Get
            Return _Num_ExpRFun
        End Get
        Set(ByVal Value As Short)
            _Num_ExpRFun = Value
        End Set
    End Property

    Private _NumCapRH_ExpRFun As Integer
    Public Overridable Property NumCapRH_ExpRFun() As Integer
        Get
            Return _NumCapRH_ExpRFun
        End Get
        Set(ByVal Value As Integer)
            _NumCapRH_ExpRFun = Value
        End Set
    End Property

    Private _DataInicio_ExpRFun As Date
    Public Overridable Property DataInicio_ExpRFun() As Date
        Get
            Return _DataInicio_ExpRFun
        End Get
        Set(ByVal Value As Date)
            _DataInicio_ExpRFun = Value
        End Set
    End Property

    ''' <summary>
    ''' The Nullable backing starts without a value; the setter wraps the Date, so the value cannot
    ''' be cleared afterwards through this class.
    ''' </summary>
    Private _DataTermino_ExpRFun As Nullable(Of Date)
    Public Overridable Property DataTermino_ExpRFun() As Date
        Get
            ' Reading before the setter runs throws InvalidOperationException, so check that the
            ' end date was assigned before reading it on instances from New().
            Return _DataTermino_ExpRFun.Value
        End Get
        Set(ByVal Value As Date)
            _DataTermino_ExpRFun = Value
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as the end date: Byte range 0 to 255, and the getter throws until a value is
    ''' set.
    ''' </summary>
    Private _Anexos_ExpRFun As Nullable(Of Byte)
    Public Overridable Property Anexos_ExpRFun() As Byte
        Get
            Return _Anexos_ExpRFun.Value
        End Get
        Set(ByVal Value As Byte)
            _Anexos_ExpRFun = Value
        End Set
    End Property

    Private _DataAlt_ExpRFun As Date
    Public Overridable Property DataAlt_ExpRFun() As Date
        Get
            Return _DataAlt_ExpRFun
        End Get
        Set(ByVal Value As Date)
            _DataAlt_ExpRFun = Value
        End Set
    End Property

    Private _UsrAlt_ExpRFun As String
    Public Overridable Property UsrAlt_ExpRFun() As String
        Get
            Return _UsrAlt_ExpRFun
        End Get
        Set(ByVal Value As String)
            _UsrAlt_ExpRFun = Value
        End Set
    End Property

    ''' <summary>
    ''' Leaves DataTermino and Anexos without values; both getters throw until their setters run.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Every parameter is non-nullable, so an open-ended period cannot be built through this
    ''' constructor; use New() and leave DataTermino unset.
    ''' </summary>
    Public Sub New(ByVal Num_ExpRFun As Short, ByVal NumCapRH_ExpRFun As Integer, ByVal DataInicio_ExpRFun As Date, ByVal DataTermino_ExpRFun As Date, ByVal Anexos_ExpRFun As Byte, ByVal DataAlt_ExpRFun As Date, ByVal UsrAlt_ExpRFun As String)
        MyBase.New()
        Me.Num_ExpRFun = Num_ExpRFun
        Me.NumCapRH_ExpRFun = NumCapRH_ExpRFun
        Me.DataInicio_ExpRFun = DataInicio_ExpRFun
        Me.DataTermino_ExpRFun = DataTermino_ExpRFun
        Me.Anexos_ExpRFun = Anexos_ExpRFun
        Me.DataAlt_ExpRFun = DataAlt_ExpRFun
        Me.UsrAlt_ExpRFun = UsrAlt_ExpRFun
    End Sub

    Private _ColumnNames As _ExposicaoRiscoFunc.ExposicaoRiscoFuncColumnNames
    ''' <summary>
    ''' Returns the cached column-name object, creating it on the first call only.
    ''' </summary>
    Public Function ColumnNames() As _ExposicaoRiscoFunc.ExposicaoRiscoFuncColumnNames
        If _ColumnNames Is Nothing Then _ColumnNames = New _ExposicaoRiscoFunc.ExposicaoRiscoFuncColumnNames
        Return _ColumnNames
    End Function

End Class
