' Carries five values of one record (a string code, a description, a DateTime, a user string and a
' Boolean flag) in a COM-visible object derived from Info, with a column-name object from the data
' layer cached per instance.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual makes COM generate a dual class interface from the public members. Adding, removing or
''' reordering public properties changes what COM clients bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>  _
Public Class TipoCombustivelInfo
    Inherits Info


    Public Sub New()
    End Sub

    ''' <summary>
    ''' Sets each value through its Overridable property, so any overriding setter in a subclass
    ''' runs for these arguments too.
    ''' </summary>
    Public Sub New(ByVal Codigo_TComb As String,ByVal Descricao_TComb As String,ByVal DataAlt_TComb As DateTime,ByVal UsrAlt_TComb As String,ByVal AtInat_TComb As Boolean)
        Me.Codigo_TComb = Codigo_TComb
        Me.Descricao_TComb = Descricao_TComb
        Me.DataAlt_TComb = DataAlt_TComb
        Me.UsrAlt_TComb = UsrAlt_TComb
        Me.AtInat_TComb = AtInat_TComb
    End Sub

    Private _Codigo_TComb As String
    Public Overridable Property Codigo_TComb() As String
        Get
            Return _Codigo_TComb
        End Get
        Set(ByVal Value As String)
            _Codigo_TComb = Value
        End Set
    End Property

    Private _Descricao_TComb As String
    Public Overridable Property Descricao_TComb() As String
        Get
            Return _Descricao_TComb
        End Get
        Set(ByVal Value As String)
            _Descricao_TComb = Value
        End Set
    End Property

    ''' <summary>
    ''' The field is not nullable. Without assignment it holds DateTime.MinValue, and the Boolean
    ''' below holds False rather than an absent value.
    ''' </summary>
    Private _DataAlt_TComb As DateTime
    Public Overridable Property DataAlt_TComb() As DateTime
        Get
            Return _DataAlt_TComb
        End Get
        Set(ByVal Value As DateTime)
            _DataAlt_TComb = Value
        End Set
    End Property

    Private _UsrAlt_TComb As String
    Public Overridable Property UsrAlt_TComb() As String
        Get
            Return _UsrAlt_TComb
        End Get
        Set(ByVal Value As String)
            _UsrAlt_TComb = Value
        End Set
    End Property

    Private _AtInat_TComb As Boolean
    Public Overridable Property AtInat_TComb() As Boolean
        Get
            Return _AtInat_TComb
        End Get
        Set(ByVal Value As Boolean)
            _AtInat_TComb = Value
        End Set
    End Property

    Private _ColumnNames As _TipoCombustivel.TipoCombustivelColumnNames

    ''' <summary>
    ''' Created only when first asked for, then kept in _ColumnNames and returned unchanged for the
    ''' life of this object.
    ''' </summary>
    Public Function ColumnNames() As _TipoCombustivel.TipoCombustivelColumnNames

        If _ColumnNames Is Nothing Then
            _ColumnNames = New _TipoCombustivel.TipoCombustivelColumnNames
        End If

        Return _ColumnNames

    End Function

End Class
