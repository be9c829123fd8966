' Holds eight values, six text and two date-times, with a parameterless constructor and one that
' assigns all eight. The two date-time properties sit over Nullable fields: they accept plain
' values and store them as set, but reading one that was never assigned throws
' InvalidOperationException. An object built empty must therefore have both set before they are
' read. ColumnNames creates a column-names object of the nested type under _Eventos on first use
' and caches it.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class EventosInfo
    Inherits Info

    Protected _Chave_ev As String
    Public Overridable Property Chave_ev() As String
        Get
            Return _Chave_ev
        End Get
        Set(ByVal Value As String)
            _Chave_ev = Value
        End Set
    End Property

    Protected _Objeto_ev As String
    Public Overridable Property Objeto_ev() As String
        Get
            Return _Objeto_ev
        End Get
        Set(ByVal Value As String)
            _Objeto_ev = Value
        End Set
    End Property

    ''' <summary>
    ''' Assigning Nothing through this property stores the default DateTime with HasValue True, not
    ''' an empty value, because VB converts Nothing to the parameter type's default.
    ''' </summary>
    Protected _Data_ev As Nullable(Of DateTime)
    Public Overridable Property Data_ev() As DateTime
        Get
            ' .Value throws InvalidOperationException while HasValue is False, which is the state
            ' left by the parameterless constructor.
            Return _Data_ev.Value
        End Get
        Set(ByVal Value As DateTime)
            _Data_ev = New Nullable(Of DateTime)(Value)
        End Set
    End Property

    ''' <summary>
    ''' Kept separate from Data_ev, each as a full DateTime; nothing here combines them or strips
    ''' the date or time part.
    ''' </summary>
    Protected _Hora_ev As Nullable(Of DateTime)
    Public Overridable Property Hora_ev() As DateTime
        Get
            Return _Hora_ev.Value
        End Get
        Set(ByVal Value As DateTime)
            _Hora_ev = New Nullable(Of DateTime)(Value)
        End Set
    End Property
    Protected _Evento_ev As String
    Public Overridable Property Evento_ev() As String
        Get
            Return _Evento_ev
        End Get
        Set(ByVal Value As String)
            _Evento_ev = Value
        End Set
    End Property
    Protected _Usuario_ev As String
    Public Overridable Property Usuario_ev() As String
        Get
            Return _Usuario_ev
        End Get
        Set(ByVal Value As String)
            _Usuario_ev = Value
        End Set
    End Property

    Protected _Origem_ev As String
    Public Overridable Property Origem_ev() As String
        Get
            Return _Origem_ev
        End Get
        Set(ByVal Value As String)
            _Origem_ev = Value
        End Set
    End Property

    Protected _Descricao_ev As String
    Public Overridable Property Descricao_ev() As String
        Get
            Return _Descricao_ev
        End Get
        Set(ByVal Value As String)
            _Descricao_ev = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

    End Sub

    'Construtor que já inicializa os valores 
    Public Sub New( _
        ByVal Chave_ev As String, _
        ByVal Objeto_ev As String, _
        ByVal Data_ev As DateTime, _
        ByVal Hora_ev As DateTime, _
        ByVal Evento_ev As String, _
        ByVal Usuario_ev As String, _
        ByVal Origem_ev As String, _
        ByVal Descricao_ev As String)
        MyBase.New()

        Me.Chave_ev = Chave_ev
        Me.Objeto_ev = Objeto_ev
        ' After these two lines both Nullable fields have values, so the full constructor yields
        ' an object whose date-time getters do not throw.
        Me.Data_ev = Data_ev
        Me.Hora_ev = Hora_ev
        Me.Evento_ev = Evento_ev
        Me.Usuario_ev = Usuario_ev
        Me.Origem_ev = Origem_ev
        Me.Descricao_ev = Descricao_ev
    End Sub

    Private columnNames_M As _Eventos.EventosColumnNames

    Public Function ColumnNames() As _Eventos.EventosColumnNames
        If columnNames_M Is Nothing Then
            columnNames_M = New _Eventos.EventosColumnNames
        End If

        Return columnNames_M
    End Function
End Class
