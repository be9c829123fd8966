''' <summary>
''' Holds one period record with an Integer number, a start date, an optional end date, an optional
''' Byte, two Byte classification values and a change date and user. The end date and the first Byte
''' are kept in Nullable fields behind plain-typed properties, so each can be read only after it has
''' been set. The eight-argument constructor assigns every property, which leaves no field unset on
''' that path. ColumnNames builds one column-name object per instance on demand.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class InsalubAposentFuncInfo
    Inherits DAL.Info

    Private _Num_InsApFunc As Integer
    Public Overridable Property Num_InsApFunc() As Integer
        Get
            Return _Num_InsApFunc
        End Get
        Set(ByVal Value As Integer)
            _Num_InsApFunc = Value
        End Set
    End Property

    Private _DataInicio_InsApFunc As Date
    Public Overridable Property DataInicio_InsApFunc() As Date
        Get
            Return _DataInicio_InsApFunc
        End Get
        Set(ByVal Value As Date)
            _DataInicio_InsApFunc = Value
        End Set
    End Property

    ''' <summary>
    ''' The backing field can hold no value, but the property type is a plain Date, so the no-value
    ''' state cannot be passed in through the setter.
    ''' </summary>
    Private _DataTermino_InsApFunc As Nullable(Of Date)
    Public Overridable Property DataTermino_InsApFunc() As Date
        Get
            ' Throws InvalidOperationException when no end date has been assigned, for example
            ' after New() alone.
            Return _DataTermino_InsApFunc.Value
        End Get
        Set(ByVal Value As Date)
            _DataTermino_InsApFunc = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable Byte behind a Byte property: range 0 to 255, and the getter throws until it is set.
    ''' </summary>
    Private _Anexos_InsApFunc As Nullable(Of Byte)
    Public Overridable Property Anexos_InsApFunc() As Byte
        Get
            Return _Anexos_InsApFunc.Value
        End Get
        Set(ByVal Value As Byte)
            _Anexos_InsApFunc = Value
        End Set
    End Property

    ''' <summary>
    ''' Plain Byte, so unlike Anexos it reads 0 when never assigned rather than throwing.
    ''' </summary>
    Private _InsalPeric_InsApFunc As Byte
    Public Overridable Property InsalPeric_InsApFunc() As Byte
        Get
            Return _InsalPeric_InsApFunc
        End Get
        Set(ByVal Value As Byte)
            _InsalPeric_InsApFunc = Value
        End Set
    End Property

    Private _AposentEsp_InsApFunc As Byte
    Public Overridable Property AposentEsp_InsApFunc() As Byte
        Get
            Return _AposentEsp_InsApFunc
        End Get
        Set(ByVal Value As Byte)
            _AposentEsp_InsApFunc = Value
        End Set
    End Property

    Private _DataAlt_InsApFunc As Date
    Public Overridable Property DataAlt_InsApFunc() As Date
        Get
            Return _DataAlt_InsApFunc
        End Get
        Set(ByVal Value As Date)
            _DataAlt_InsApFunc = Value
        End Set
    End Property

    Private _UsrAlt_InsApFunc As String
    Public Overridable Property UsrAlt_InsApFunc() As String
        Get
            Return _UsrAlt_InsApFunc
        End Get
        Set(ByVal Value As String)
            _UsrAlt_InsApFunc = Value
        End Set
    End Property

    ''' <summary>
    ''' Only DataTermino and Anexos are left readable-unsafe here; every other property returns its
    ''' type's default.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Both Nullable-backed properties receive non-nullable arguments, so instances from this
    ''' constructor always have them set.
    ''' </summary>
    Public Sub New(ByVal Num_InsApFunc As Integer, ByVal DataInicio_InsApFunc As Date, ByVal DataTermino_InsApFunc As Date, ByVal Anexos_InsApFunc As Byte, ByVal InsalPeric_InsApFunc As Byte, ByVal AposentEsp_InsApFunc As Byte, ByVal DataAlt_InsApFunc As Date, ByVal UsrAlt_InsApFunc As String)
        MyBase.New()
        Me.Num_InsApFunc = Num_InsApFunc
        Me.DataInicio_InsApFunc = DataInicio_InsApFunc
        Me.DataTermino_InsApFunc = DataTermino_InsApFunc
        Me.Anexos_InsApFunc = Anexos_InsApFunc
        Me.InsalPeric_InsApFunc = InsalPeric_InsApFunc
        Me.AposentEsp_InsApFunc = AposentEsp_InsApFunc
        Me.DataAlt_InsApFunc = DataAlt_InsApFunc
        Me.UsrAlt_InsApFunc = UsrAlt_InsApFunc
    End Sub

    Private _ColumnNames As _InsalubAposentFunc.InsalubAposentFuncColumnNames
    Public Function ColumnNames() As _InsalubAposentFunc.InsalubAposentFuncColumnNames
        ' Lazy creation: the object is built on the first call and the same reference is returned
        ' afterwards.
        If _ColumnNames Is Nothing Then _ColumnNames = New _InsalubAposentFunc.InsalubAposentFuncColumnNames
        Return _ColumnNames
    End Function

End Class
