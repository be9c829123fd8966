' Holds ten values, including a text property for XML content, a Byte and two Dates, with an empty
' constructor and one that sets all ten. Its fields are Private, so derived classes reach them
' only through the Overridable properties. ColumnNames returns a per-instance column-names object
' of the nested type under _EventoTotalizador, creating it on first use.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class EventoTotalizadorInfo
    Inherits Info

    ''' <summary>
    ''' Private rather than Protected, so a subclass overriding this property cannot touch the field
    ''' and must call MyBase to store a value.
    ''' </summary>
    Private _NumEvtCon_evtt As Long
    Public Overridable Property NumEvtCon_evtt() As Long
        Get
            Return _NumEvtCon_evtt
        End Get
        Set(ByVal Value As Long)
            _NumEvtCon_evtt = Value
        End Set
    End Property

    Private _CodEmp_evtt As Integer
    Public Overridable Property CodEmp_evtt() As Integer
        Get
            Return _CodEmp_evtt
        End Get
        Set(ByVal Value As Integer)
            _CodEmp_evtt = Value
        End Set
    End Property

    Private _TipoEvento_evtt As String
    Public Overridable Property TipoEvento_evtt() As String
        Get
            Return _TipoEvento_evtt
        End Get
        Set(ByVal Value As String)
            _TipoEvento_evtt = Value
        End Set
    End Property

    Private _NrRecArqBase_evtt As String
    Public Overridable Property NrRecArqBase_evtt() As String
        Get
            Return _NrRecArqBase_evtt
        End Get
        Set(ByVal Value As String)
            _NrRecArqBase_evtt = Value
        End Set
    End Property

    ''' <summary>
    ''' Byte range is 0 to 255. Under Option Strict Off, an Integer 256 passed in compiles and
    ''' throws OverflowException, and a negative value does likewise.
    ''' </summary>
    Private _IndApuracao_evtt As Byte
    Public Overridable Property IndApuracao_evtt() As Byte
        Get
            Return _IndApuracao_evtt
        End Get
        Set(ByVal Value As Byte)
            _IndApuracao_evtt = Value
        End Set
    End Property

    Private _DtFolha_evtt As Date
    Public Overridable Property DtFolha_evtt() As Date
        Get
            Return _DtFolha_evtt
        End Get
        Set(ByVal Value As Date)
            _DtFolha_evtt = Value
        End Set
    End Property

    ''' <summary>
    ''' Held as a plain String with no parsing or validation, so any text, well-formed XML or not,
    ''' is stored as given.
    ''' </summary>
    Private _XMLEvento_evtt As String
    Public Overridable Property XMLEvento_evtt() As String
        Get
            Return _XMLEvento_evtt
        End Get
        Set(ByVal Value As String)
            _XMLEvento_evtt = Value
        End Set
    End Property

    ''' <summary>
    ''' Neither date is nullable, so a value not supplied stays at the default Date. The full
    ''' constructor requires both.
    ''' </summary>
    Private _DtCadastro_evtt As Date
    Public Overridable Property DtCadastro_evtt() As Date
        Get
            Return _DtCadastro_evtt
        End Get
        Set(ByVal Value As Date)
            _DtCadastro_evtt = Value
        End Set
    End Property

    Private _UsrCadastro_evtt As String
    Public Overridable Property UsrCadastro_evtt() As String
        Get
            Return _UsrCadastro_evtt
        End Get
        Set(ByVal Value As String)
            _UsrCadastro_evtt = Value
        End Set
    End Property

    Private _Num_evtt As Long
    Public Overridable Property Num_evtt() As Long
        Get
            Return _Num_evtt
        End Get
        Set(ByVal Value As Long)
            _Num_evtt = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

    End Sub

    'Construtor que já inicializa os valores 
    Public Sub New( _
        ByVal NumEvtCon_evtt As Long, _
        ByVal CodEmp_evtt As Integer, _
        ByVal TipoEvento_evtt As String, _
        ByVal NrRecArqBase_evtt As String, _
        ByVal IndApuracao_evtt As Byte, _
        ByVal DtFolha_evtt As Date, _
        ByVal XMLEvento_evtt As String, _
        ByVal DtCadastro_evtt As Date, _
        ByVal UsrCadastro_evtt As String, _
        ByVal Num_evtt As Long)
        ' Parameter types match the properties exactly, so no implicit conversion occurs inside
        ' the constructor. Any conversion happens at the call site.
        MyBase.New()

        Me.NumEvtCon_evtt = NumEvtCon_evtt
        Me.CodEmp_evtt = CodEmp_evtt
        Me.TipoEvento_evtt = TipoEvento_evtt
        Me.NrRecArqBase_evtt = NrRecArqBase_evtt
        Me.IndApuracao_evtt = IndApuracao_evtt
        Me.DtFolha_evtt = DtFolha_evtt
        Me.XMLEvento_evtt = XMLEvento_evtt
        Me.DtCadastro_evtt = DtCadastro_evtt
        Me.UsrCadastro_evtt = UsrCadastro_evtt
        Me.Num_evtt = Num_evtt
    End Sub

    Private columnNames_M As _EventoTotalizador.EventoTotalizadorColumnNames

    ''' <summary>
    ''' Creates the object only when the cached field is Nothing, so the first call allocates and
    ''' each later call returns the same instance.
    ''' </summary>
    Public Function ColumnNames() As _EventoTotalizador.EventoTotalizadorColumnNames
        If columnNames_M Is Nothing Then
            columnNames_M = New _EventoTotalizador.EventoTotalizadorColumnNames
        End If

        Return columnNames_M
    End Function
End Class
