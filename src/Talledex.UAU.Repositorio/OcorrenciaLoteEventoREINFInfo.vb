' Holds eight values of one record behind overridable properties: an Integer, a Long, a Byte, a
' DateTime and four strings. The eight-argument constructor sets them all through the properties;
' after the empty constructor, numbers read 0, DataCad_oloevtr reads DateTime.MinValue and strings
' are Nothing. Because no field is Nullable, no getter fails on an unset instance. ColumnNames
' provides one column-names object per instance, made on first use.
Imports Talledex.UAU.DAL

''' <summary>
''' The dual COM interface generated by AutoDual follows the declared order of public members, so
''' reordering or changing them breaks early-bound COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class OcorrenciaLoteEventoREINFInfo
    Inherits Info
    ''' <summary>
    ''' _Num_oloevtr is a 32-bit Integer while _NumLote_oloevtr is a 64-bit Long, so the two cannot
    ''' be exchanged without a conversion.
    ''' </summary>
    Private _Num_oloevtr As Integer
    Private _NumLote_oloevtr As Long
    Private _CodOcorrencia_oloevtr As String
    Private _Descricao_oloevtr As String
    ''' <summary>
    ''' Byte range is 0 to 255.
    ''' </summary>
    Private _TipoOcorrencia_oloevtr As Byte
    Private _Localizacao_oloevtr As String
    Private _DataCad_oloevtr As DateTime
    Private _UsrCad_oloevtr As String


    Public Sub New()
    End Sub

    ''' <summary>
    ''' The argument list is positional, with consecutive strings that compile even when swapped;
    ''' every value is routed through its overridable setter.
    ''' </summary>
    Public Sub New(ByVal Num_oloevtr As Integer, ByVal NumLote_oloevtr As Long, ByVal CodOcorrencia_oloevtr As String, ByVal Descricao_oloevtr As String, ByVal TipoOcorrencia_oloevtr As Byte, ByVal Localizacao_oloevtr As String, ByVal DataCad_oloevtr As DateTime, ByVal UsrCad_oloevtr As String)
        Me.Num_oloevtr = Num_oloevtr
        Me.NumLote_oloevtr = NumLote_oloevtr
        Me.CodOcorrencia_oloevtr = CodOcorrencia_oloevtr
        Me.Descricao_oloevtr = Descricao_oloevtr
        Me.TipoOcorrencia_oloevtr = TipoOcorrencia_oloevtr
        Me.Localizacao_oloevtr = Localizacao_oloevtr
        Me.DataCad_oloevtr = DataCad_oloevtr
        Me.UsrCad_oloevtr = UsrCad_oloevtr
    End Sub


    Public Overridable Property Num_oloevtr() As Integer
        Get
            Return _Num_oloevtr
        End Get
        Set(ByVal Value As Integer)
            _Num_oloevtr = Value
        End Set
    End Property


    Public Overridable Property NumLote_oloevtr() As Long
        Get
            Return _NumLote_oloevtr
        End Get
        Set(ByVal Value As Long)
            _NumLote_oloevtr = Value
        End Set
    End Property


    Public Overridable Property CodOcorrencia_oloevtr() As String
        Get
            Return _CodOcorrencia_oloevtr
        End Get
        Set(ByVal Value As String)
            _CodOcorrencia_oloevtr = Value
        End Set
    End Property


    Public Overridable Property Descricao_oloevtr() As String
        Get
            Return _Descricao_oloevtr
        End Get
        Set(ByVal Value As String)
            _Descricao_oloevtr = Value
        End Set
    End Property


    Public Overridable Property TipoOcorrencia_oloevtr() As Byte
        Get
            Return _TipoOcorrencia_oloevtr
        End Get
        Set(ByVal Value As Byte)
            _TipoOcorrencia_oloevtr = Value
        End Set
    End Property


    Public Overridable Property Localizacao_oloevtr() As String
        Get
            Return _Localizacao_oloevtr
        End Get
        Set(ByVal Value As String)
            _Localizacao_oloevtr = Value
        End Set
    End Property


    Public Overridable Property DataCad_oloevtr() As DateTime
        Get
            Return _DataCad_oloevtr
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_oloevtr = Value
        End Set
    End Property


    Public Overridable Property UsrCad_oloevtr() As String
        Get
            Return _UsrCad_oloevtr
        End Get
        Set(ByVal Value As String)
            _UsrCad_oloevtr = Value
        End Set
    End Property

    ''' <summary>
    ''' The object is created on the first call and the cached one is returned on every later call.
    ''' </summary>
    Public Function ColumnNames() As _OcorrenciaLoteEventoREINF.OcorrenciaLoteEventoREINFColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _OcorrenciaLoteEventoREINF.OcorrenciaLoteEventoREINFColumnNames
        End If
        Return _columnNames
    End Function
    Private _columnNames As _OcorrenciaLoteEventoREINF.OcorrenciaLoteEventoREINFColumnNames
End Class
