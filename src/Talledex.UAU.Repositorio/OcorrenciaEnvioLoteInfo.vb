' Holds nine values of one record behind overridable properties: a Long key, an Integer, a Byte, a
' Boolean, a DateTime and four strings. The nine-argument constructor sets all of them through the
' properties, while the empty constructor leaves value types at their defaults (0, False,
' DateTime.MinValue) and strings as Nothing. None of the fields is Nullable, so every getter
' returns a value even when nothing has been set. ColumnNames returns a column-names object built
' on first call and reused for the life of the instance.
Imports Talledex.UAU.DAL

''' <summary>
''' The COM dual interface is laid out from the public members in the order declared here, so
''' adding, removing or reordering any of the nine properties or ColumnNames changes that interface
''' for early-bound COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class OcorrenciaEnvioLoteInfo
    Inherits Info
    ''' <summary>
    ''' Long gives a 64-bit range, wider than the Integer used by _NumOcorrencia_ocEvLt.
    ''' </summary>
    Private _NumRecLot_ocEvLt As Long
    Private _CodOcorrencia_ocEvLt As String
    Private _Descicao_ocEvLt As String
    ''' <summary>
    ''' Byte holds only 0 to 255, so a caller with a wider integer must convert it before passing it
    ''' in.
    ''' </summary>
    Private _TipoOcorrencia_ocEvLt As Byte
    Private _Localizacao_ocEvLt As String
    Private _NumOcorrencia_ocEvLt As Integer
    Private _DtAlteracao_ocEvLt As DateTime
    Private _UsrAlt_ocEvLt As String
    Private _OrigemOcorrencia_ocEvLt As Boolean


    Public Sub New()
    End Sub

    ''' <summary>
    ''' Arguments must be given in this exact positional order; three string arguments sit between
    ''' the numeric ones, so swapping two strings compiles but stores the values in the wrong
    ''' properties.
    ''' </summary>
    Public Sub New(ByVal NumRecLot_ocEvLt As Long, ByVal CodOcorrencia_ocEvLt As String, ByVal Descicao_ocEvLt As String, ByVal TipoOcorrencia_ocEvLt As Byte, ByVal Localizacao_ocEvLt As String, ByVal NumOcorrencia_ocEvLt As Integer, ByVal DtAlteracao_ocEvLt As DateTime, ByVal UsrAlt_ocEvLt As String, ByVal OrigemOcorrencia_ocEvLt As Boolean)
        Me.NumRecLot_ocEvLt = NumRecLot_ocEvLt
        Me.CodOcorrencia_ocEvLt = CodOcorrencia_ocEvLt
        Me.Descicao_ocEvLt = Descicao_ocEvLt
        Me.TipoOcorrencia_ocEvLt = TipoOcorrencia_ocEvLt
        Me.Localizacao_ocEvLt = Localizacao_ocEvLt
        Me.NumOcorrencia_ocEvLt = NumOcorrencia_ocEvLt
        Me.DtAlteracao_ocEvLt = DtAlteracao_ocEvLt
        Me.UsrAlt_ocEvLt = UsrAlt_ocEvLt
        Me.OrigemOcorrencia_ocEvLt = OrigemOcorrencia_ocEvLt
    End Sub


    Public Overridable Property NumRecLot_ocEvLt() As Long
        Get
            Return _NumRecLot_ocEvLt
        End Get
        Set(ByVal Value As Long)
            _NumRecLot_ocEvLt = Value
        End Set
    End Property


    Public Overridable Property CodOcorrencia_ocEvLt() As String
        Get
            Return _CodOcorrencia_ocEvLt
        End Get
        Set(ByVal Value As String)
            _CodOcorrencia_ocEvLt = Value
        End Set
    End Property


    Public Overridable Property Descicao_ocEvLt() As String
        Get
            Return _Descicao_ocEvLt
        End Get
        Set(ByVal Value As String)
            _Descicao_ocEvLt = Value
        End Set
    End Property


    Public Overridable Property TipoOcorrencia_ocEvLt() As Byte
        Get
            Return _TipoOcorrencia_ocEvLt
        End Get
        Set(ByVal Value As Byte)
            _TipoOcorrencia_ocEvLt = Value
        End Set
    End Property


    Public Overridable Property Localizacao_ocEvLt() As String
        Get
            Return _Localizacao_ocEvLt
        End Get
        Set(ByVal Value As String)
            _Localizacao_ocEvLt = Value
        End Set
    End Property


    Public Overridable Property NumOcorrencia_ocEvLt() As Integer
        Get
            Return _NumOcorrencia_ocEvLt
        End Get
        Set(ByVal Value As Integer)
            _NumOcorrencia_ocEvLt = Value
        End Set
    End Property


    Public Overridable Property DtAlteracao_ocEvLt() As DateTime
        Get
            Return _DtAlteracao_ocEvLt
        End Get
        Set(ByVal Value As DateTime)
            _DtAlteracao_ocEvLt = Value
        End Set
    End Property


    Public Overridable Property UsrAlt_ocEvLt() As String
        Get
            Return _UsrAlt_ocEvLt
        End Get
        Set(ByVal Value As String)
            _UsrAlt_ocEvLt = Value
        End Set
    End Property


    Public Overridable Property OrigemOcorrencia_ocEvLt() As Boolean
        Get
            Return _OrigemOcorrencia_ocEvLt
        End Get
        Set(ByVal Value As Boolean)
            _OrigemOcorrencia_ocEvLt = Value
        End Set
    End Property


    ''' <summary>
    ''' Creates the column-names object only while _columnNames is Nothing, then keeps returning
    ''' that same object for this instance.
    ''' </summary>
    Public Function ColumnNames() As _OcorrenciaEnvioLote.OcorrenciaEnvioLoteColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _OcorrenciaEnvioLote.OcorrenciaEnvioLoteColumnNames
        End If
        Return _columnNames
    End Function
    Private _columnNames As _OcorrenciaEnvioLote.OcorrenciaEnvioLoteColumnNames
End Class
