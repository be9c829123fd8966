''' <summary>
''' Holds a nine-field record made of an Int32 number, a Byte, an Int16, a DateTime and five
''' strings. The values are filled by the full constructor through the Overridable properties, or
''' set individually after the parameterless constructor. ColumnNames creates one
''' LogPermissaoColumnNames on first call and reuses it. AutoDual also exposes every public member
''' to COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class LogPermissaoInfo
    Inherits UAU.DAL.Info
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Empresa_LogPerm is taken as a plain Int16, so a record built here always has it set and its
    ''' getter cannot throw. Only the parameterless path leaves it empty.
    ''' </summary>
    Public Sub New(ByVal Num_LogPerm As Int32, ByVal Atrib_LogPerm As Byte, ByVal UsrCad_LogPerm As String, ByVal DataCad_LogPerm As DateTime, ByVal Empresa_LogPerm As Int16, ByVal Obra_LogPerm As String, ByVal Prog_LogPerm As String, ByVal UsrPerm_LogPerm As String, ByVal Grupo_LogPerm As String)
        Me.Num_LogPerm = Num_LogPerm
        Me.Atrib_LogPerm = Atrib_LogPerm
        Me.UsrCad_LogPerm = UsrCad_LogPerm
        Me.DataCad_LogPerm = DataCad_LogPerm
        Me.Empresa_LogPerm = Empresa_LogPerm
        Me.Obra_LogPerm = Obra_LogPerm
        Me.Prog_LogPerm = Prog_LogPerm
        Me.UsrPerm_LogPerm = UsrPerm_LogPerm
        Me.Grupo_LogPerm = Grupo_LogPerm
    End Sub
    Private _Num_LogPerm As Int32
    Public Overridable Property Num_LogPerm() As Int32
        Get
            Return _Num_LogPerm
        End Get
        Set(ByVal Value As Int32)
            _Num_LogPerm = Value
        End Set
    End Property
    ''' <summary>
    ''' Byte keeps Atrib_LogPerm within 0 to 255. For example, a caller converting 256 gets an
    ''' OverflowException rather than a wrapped 0.
    ''' </summary>
    Private _Atrib_LogPerm As Byte
    Public Overridable Property Atrib_LogPerm() As Byte
        Get
            Return _Atrib_LogPerm
        End Get
        Set(ByVal Value As Byte)
            _Atrib_LogPerm = Value
        End Set
    End Property
    Private _UsrCad_LogPerm As String
    Public Overridable Property UsrCad_LogPerm() As String
        Get
            Return _UsrCad_LogPerm
        End Get
        Set(ByVal Value As String)
            _UsrCad_LogPerm = Value
        End Set
    End Property
    Private _DataCad_LogPerm As DateTime
    Public Overridable Property DataCad_LogPerm() As DateTime
        Get
            Return _DataCad_LogPerm
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_LogPerm = Value
        End Set
    End Property
    ''' <summary>
    ''' This Int16? field is the only nullable one in this class. After the parameterless
    ''' constructor, with no later assignment, reading Empresa_LogPerm throws
    ''' InvalidOperationException. Num_LogPerm and Atrib_LogPerm instead read 0.
    ''' </summary>
    Private _Empresa_LogPerm As Int16?
    Public Overridable Property Empresa_LogPerm() As Int16
        Get
            Return _Empresa_LogPerm.Value
        End Get
        Set(ByVal Value As Int16)
            _Empresa_LogPerm = Value
        End Set
    End Property
    Private _Obra_LogPerm As String
    Public Overridable Property Obra_LogPerm() As String
        Get
            Return _Obra_LogPerm
        End Get
        Set(ByVal Value As String)
            _Obra_LogPerm = Value
        End Set
    End Property
    Private _Prog_LogPerm As String
    Public Overridable Property Prog_LogPerm() As String
        Get
            Return _Prog_LogPerm
        End Get
        Set(ByVal Value As String)
            _Prog_LogPerm = Value
        End Set
    End Property
    Private _UsrPerm_LogPerm As String
    Public Overridable Property UsrPerm_LogPerm() As String
        Get
            Return _UsrPerm_LogPerm
        End Get
        Set(ByVal Value As String)
            _UsrPerm_LogPerm = Value
        End Set
    End Property
    Private _Grupo_LogPerm As String
    Public Overridable Property Grupo_LogPerm() As String
        Get
            Return _Grupo_LogPerm
        End Get
        Set(ByVal Value As String)
            _Grupo_LogPerm = Value
        End Set
    End Property
    ''' <summary>
    ''' ColumnNames builds this object on its first call and returns the same instance afterwards
    ''' for this record.
    ''' </summary>
    Private _columnNames As _LogPermissao.LogPermissaoColumnNames
    Public Function ColumnNames() As _LogPermissao.LogPermissaoColumnNames
        If (_columnNames Is Nothing) Then _columnNames = New _LogPermissao.LogPermissaoColumnNames
        Return _columnNames
    End Function
End Class
