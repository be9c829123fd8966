''' <summary>
''' Holds a nine-field record: an Int32 number, a Byte, a user string, a DateTime, two Booleans, a
''' Double and two more strings. The values are set by the full constructor or individually. The
''' backing fields are Protected rather than Private, which opens them to subclasses. ColumnNames
''' lazily creates and reuses one LogSqlColumnNames. AutoDual exposes the public members to COM.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class LogSqlInfo
    Inherits UAU.DAL.Info
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Writes each argument through its Overridable property, so subclass setter overrides run
    ''' here, before the subclass constructor body.
    ''' </summary>
    Public Sub New(ByVal Num_LogSQL As Int32, ByVal NumModulo_LogSQL As Byte, ByVal UsuarioUAU_LogSQL As String, ByVal DataHora_LogSQL As DateTime, ByVal ExecutouSucesso_LogSQL As Boolean, ByVal Assincrono_LogSQL As Boolean, ByVal Duracao_LogSQL As Double, ByVal SQL_LogSQL As String, ByVal Origem_LogSQL As String)
        Me.Num_LogSQL = Num_LogSQL
        Me.NumModulo_LogSQL = NumModulo_LogSQL
        Me.UsuarioUAU_LogSQL = UsuarioUAU_LogSQL
        Me.DataHora_LogSQL = DataHora_LogSQL
        Me.ExecutouSucesso_LogSQL = ExecutouSucesso_LogSQL
        Me.Assincrono_LogSQL = Assincrono_LogSQL
        Me.Duracao_LogSQL = Duracao_LogSQL
        Me.SQL_LogSQL = SQL_LogSQL
        Me.Origem_LogSQL = Origem_LogSQL
    End Sub
    ''' <summary>
    ''' Backing fields here are Protected, so a subclass can write _Num_LogSQL and the others
    ''' directly and bypass any override of the matching setter. Writes through the property still
    ''' go through the override.
    ''' </summary>
    Protected _Num_LogSQL As Int32
    Public Overridable Property Num_LogSQL() As Int32
        Get
            Return _Num_LogSQL
        End Get
        Set(ByVal Value As Int32)
            _Num_LogSQL = Value
        End Set
    End Property
    Protected _NumModulo_LogSQL As Byte
    Public Overridable Property NumModulo_LogSQL() As Byte
        Get
            Return _NumModulo_LogSQL
        End Get
        Set(ByVal Value As Byte)
            _NumModulo_LogSQL = Value
        End Set
    End Property
    Protected _UsuarioUAU_LogSQL As String
    Public Overridable Property UsuarioUAU_LogSQL() As String
        Get
            Return _UsuarioUAU_LogSQL
        End Get
        Set(ByVal Value As String)
            _UsuarioUAU_LogSQL = Value
        End Set
    End Property
    Protected _DataHora_LogSQL As DateTime
    Public Overridable Property DataHora_LogSQL() As DateTime
        Get
            Return _DataHora_LogSQL
        End Get
        Set(ByVal Value As DateTime)
            _DataHora_LogSQL = Value
        End Set
    End Property
    ''' <summary>
    ''' ExecutouSucesso_LogSQL and Assincrono_LogSQL are plain Booleans and read False when never
    ''' set.
    ''' </summary>
    Protected _ExecutouSucesso_LogSQL As Boolean
    Public Overridable Property ExecutouSucesso_LogSQL() As Boolean
        Get
            Return _ExecutouSucesso_LogSQL
        End Get
        Set(ByVal Value As Boolean)
            _ExecutouSucesso_LogSQL = Value
        End Set
    End Property
    Protected _Assincrono_LogSQL As Boolean
    Public Overridable Property Assincrono_LogSQL() As Boolean
        Get
            Return _Assincrono_LogSQL
        End Get
        Set(ByVal Value As Boolean)
            _Assincrono_LogSQL = Value
        End Set
    End Property
    ''' <summary>
    ''' Duracao_LogSQL is a Double stored as given. The class applies no unit, rounding or range
    ''' check, so negative, NaN or infinite values are kept.
    ''' </summary>
    Protected _Duracao_LogSQL As Double
    Public Overridable Property Duracao_LogSQL() As Double
        Get
            Return _Duracao_LogSQL
        End Get
        Set(ByVal Value As Double)
            _Duracao_LogSQL = Value
        End Set
    End Property
    Protected _SQL_LogSQL As String
    Public Overridable Property SQL_LogSQL() As String
        Get
            Return _SQL_LogSQL
        End Get
        Set(ByVal Value As String)
            _SQL_LogSQL = Value
        End Set
    End Property
    Protected _Origem_LogSQL As String
    Public Overridable Property Origem_LogSQL() As String
        Get
            Return _Origem_LogSQL
        End Get
        Set(ByVal Value As String)
            _Origem_LogSQL = Value
        End Set
    End Property
    Private _columnNames As _LogSql.LogSqlColumnNames
    Public Function ColumnNames() As _LogSql.LogSqlColumnNames
        If (_columnNames Is Nothing) Then _columnNames = New _LogSql.LogSqlColumnNames
        Return _columnNames
    End Function
End Class
