' Holds eight values of one record behind overridable properties: two Longs, a Byte, a DateTime
' and four strings. The eight-argument constructor assigns them all through the properties, while
' the empty constructor leaves the numbers at 0, DataCad_oevtr at DateTime.MinValue and the
' strings as Nothing. No field is Nullable, so every getter returns a value even when nothing has
' been set. ColumnNames returns a column-names object that is created on first call and cached per
' instance.
Imports Talledex.UAU.DAL

''' <summary>
''' The COM dual interface comes from the public members in declaration order, so keep that order
''' when editing this class.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class OcorrenciaEventoREINFInfo
    Inherits Info
    ''' <summary>
    ''' Both identifiers are Long, giving a 64-bit range for each.
    ''' </summary>
    Private _Num_oevtr As Long
    Private _NumEvento_oevtr As Long
    Private _CodOcorrencia_oevtr As String
    Private _Descricao_oevtr As String
    ''' <summary>
    ''' Byte restricts this to 0 through 255.
    ''' </summary>
    Private _TipoOcorrencia_oevtr As Byte
    Private _Localizacao_oevtr As String
    Private _DataCad_oevtr As DateTime
    Private _UsrCad_oevtr As String


    Public Sub New()
    End Sub

    ''' <summary>
    ''' Arguments are positional and three strings come in a row, so swapping them compiles but
    ''' stores the wrong values; assignment runs through the overridable setters.
    ''' </summary>
    Public Sub New(ByVal Num_oevtr As Long, ByVal NumEvento_oevtr As Long, ByVal CodOcorrencia_oevtr As String, ByVal Descricao_oevtr As String, ByVal TipoOcorrencia_oevtr As Byte, ByVal Localizacao_oevtr As String, ByVal DataCad_oevtr As DateTime, ByVal UsrCad_oevtr As String)
        Me.Num_oevtr = Num_oevtr
        Me.NumEvento_oevtr = NumEvento_oevtr
        Me.CodOcorrencia_oevtr = CodOcorrencia_oevtr
        Me.Descricao_oevtr = Descricao_oevtr
        Me.TipoOcorrencia_oevtr = TipoOcorrencia_oevtr
        Me.Localizacao_oevtr = Localizacao_oevtr
        Me.DataCad_oevtr = DataCad_oevtr
        Me.UsrCad_oevtr = UsrCad_oevtr
    End Sub


    Public Overridable Property Num_oevtr() As Long
        Get
            Return _Num_oevtr
        End Get
        Set(ByVal Value As Long)
            _Num_oevtr = Value
        End Set
    End Property


    Public Overridable Property NumEvento_oevtr() As Long
        Get
            Return _NumEvento_oevtr
        End Get
        Set(ByVal Value As Long)
            _NumEvento_oevtr = Value
        End Set
    End Property


    Public Overridable Property CodOcorrencia_oevtr() As String
        Get
            Return _CodOcorrencia_oevtr
        End Get
        Set(ByVal Value As String)
            _CodOcorrencia_oevtr = Value
        End Set
    End Property


    Public Overridable Property Descricao_oevtr() As String
        Get
            Return _Descricao_oevtr
        End Get
        Set(ByVal Value As String)
            _Descricao_oevtr = Value
        End Set
    End Property


    Public Overridable Property TipoOcorrencia_oevtr() As Byte
        Get
            Return _TipoOcorrencia_oevtr
        End Get
        Set(ByVal Value As Byte)
            _TipoOcorrencia_oevtr = Value
        End Set
    End Property


    Public Overridable Property Localizacao_oevtr() As String
        Get
            Return _Localizacao_oevtr
        End Get
        Set(ByVal Value As String)
            _Localizacao_oevtr = Value
        End Set
    End Property


    Public Overridable Property DataCad_oevtr() As DateTime
        Get
            Return _DataCad_oevtr
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_oevtr = Value
        End Set
    End Property


    Public Overridable Property UsrCad_oevtr() As String
        Get
            Return _UsrCad_oevtr
        End Get
        Set(ByVal Value As String)
            _UsrCad_oevtr = Value
        End Set
    End Property

    ''' <summary>
    ''' Created only while _columnNames is Nothing and reused from then on, so one instance never
    ''' builds it twice.
    ''' </summary>
    Public Function ColumnNames() As _OcorrenciaEventoREINF.OcorrenciaEventoREINFColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _OcorrenciaEventoREINF.OcorrenciaEventoREINFColumnNames
        End If
        Return _columnNames
    End Function
    Private _columnNames As _OcorrenciaEventoREINF.OcorrenciaEventoREINFColumnNames
End Class
