''' <summary>
''' Holds a seven-field record of strings, a DateTime, an Int16 count and a Boolean. The values are
''' set together by the constructor or separately through Overridable properties. ColumnNames lazily
''' builds and reuses one LogUsoSistemaColumnNames per record. AutoDual exposes the public members
''' to COM.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class LogUsoSistemaInfo
    Inherits UAU.DAL.Info
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Takes BancoTipoProducao_lus as a plain Boolean, so on this path that field always holds a
    ''' value and its getter cannot throw.
    ''' </summary>
    Public Sub New(ByVal Modulo_lus As String, ByVal Usuario_lus As String, ByVal Data_lus As DateTime, ByVal Telarecurso_lus As String, ByVal Detalhe_lus As String, ByVal Qtdeuso_lus As Int16, ByVal BancoTipoProducao_lus As Boolean)
        Me.Modulo_lus = Modulo_lus
        Me.Usuario_lus = Usuario_lus
        Me.Data_lus = Data_lus
        Me.Telarecurso_lus = Telarecurso_lus
        Me.Detalhe_lus = Detalhe_lus
        Me.Qtdeuso_lus = Qtdeuso_lus
        Me.BancoTipoProducao_lus = BancoTipoProducao_lus
    End Sub
    Private _Modulo_lus As String
    Public Overridable Property Modulo_lus() As String
        Get
            Return _Modulo_lus
        End Get
        Set(ByVal Value As String)
            _Modulo_lus = Value
        End Set
    End Property
    Private _Usuario_lus As String
    Public Overridable Property Usuario_lus() As String
        Get
            Return _Usuario_lus
        End Get
        Set(ByVal Value As String)
            _Usuario_lus = Value
        End Set
    End Property
    Private _Data_lus As DateTime
    Public Overridable Property Data_lus() As DateTime
        Get
            Return _Data_lus
        End Get
        Set(ByVal Value As DateTime)
            _Data_lus = Value
        End Set
    End Property
    Private _Telarecurso_lus As String
    Public Overridable Property Telarecurso_lus() As String
        Get
            Return _Telarecurso_lus
        End Get
        Set(ByVal Value As String)
            _Telarecurso_lus = Value
        End Set
    End Property
    Private _Detalhe_lus As String
    Public Overridable Property Detalhe_lus() As String
        Get
            Return _Detalhe_lus
        End Get
        Set(ByVal Value As String)
            _Detalhe_lus = Value
        End Set
    End Property
    ''' <summary>
    ''' Qtdeuso_lus is Int16, so it holds at most 32767. Converting or incrementing past that in VB
    ''' with overflow checks on throws OverflowException.
    ''' </summary>
    Private _Qtdeuso_lus As Int16
    Public Overridable Property Qtdeuso_lus() As Int16
        Get
            Return _Qtdeuso_lus
        End Get
        Set(ByVal Value As Int16)
            _Qtdeuso_lus = Value
        End Set
    End Property
    ''' <summary>
    ''' Boolean? backing field: after the parameterless constructor it holds no value, so reading
    ''' BancoTipoProducao_lus throws InvalidOperationException until a value is assigned, even
    ''' False.
    ''' </summary>
    Private _BancoTipoProducao_lus As Boolean?
    Public Overridable Property BancoTipoProducao_lus() As Boolean
        Get
            Return _BancoTipoProducao_lus.Value
        End Get
        Set(ByVal Value As Boolean)
            _BancoTipoProducao_lus = Value
        End Set
    End Property
    Private _columnNames As _LogUsoSistema.LogUsoSistemaColumnNames
    Public Function ColumnNames() As _LogUsoSistema.LogUsoSistemaColumnNames
        If (_columnNames Is Nothing) Then _columnNames = New _LogUsoSistema.LogUsoSistemaColumnNames
        Return _columnNames
    End Function
End Class
