''' <summary>
''' Holds a two-field record: an Int32 Id_luapi and a String Log_luapi. ColumnNames creates a
''' LogUAUApiColumnNames on first use and returns that instance afterwards. AutoDual makes both
''' properties reachable from COM.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class LogUAUApiInfo
    Inherits UAU.DAL.Info
    Public Sub New()
    End Sub
    Public Sub New(ByVal Id_luapi As Int32, ByVal Log_luapi As String)
        Me.Id_luapi = Id_luapi
        Me.Log_luapi = Log_luapi
    End Sub
    Private _Id_luapi As Int32
    Public Overridable Property Id_luapi() As Int32
        Get
            Return _Id_luapi
        End Get
        Set(ByVal Value As Int32)
            _Id_luapi = Value
        End Set
    End Property
    ''' <summary>
    ''' Log_luapi is stored exactly as given: no length limit is imposed here, and Nothing stays
    ''' Nothing.
    ''' </summary>
    Private _Log_luapi As String
    Public Overridable Property Log_luapi() As String
        Get
            Return _Log_luapi
        End Get
        Set(ByVal Value As String)
            _Log_luapi = Value
        End Set
    End Property
    Private _columnNames As _LogUAUApi.LogUAUApiColumnNames
    Public Function ColumnNames() As _LogUAUApi.LogUAUApiColumnNames
        If (_columnNames Is Nothing) Then _columnNames = New _LogUAUApi.LogUAUApiColumnNames
        Return _columnNames
    End Function
End Class
