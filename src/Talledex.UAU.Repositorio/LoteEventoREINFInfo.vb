' Carries the eleven values of one record, NumLote_loevtr through UsrCad_loevtr, as a data object
' derived from Info and exposed to COM through an AutoDual class interface. The full constructor
' routes each argument through its Overridable setter, while the parameterless constructor leaves
' every field at its default. Five values are held in Nullable fields whose getters throw until
' set. ColumnNames caches one column-names object per instance.
Imports Talledex.UAU.DAL


''' <summary>
''' AutoDual generates a dual COM interface from the public members, so changing them changes what
''' COM clients see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class LoteEventoREINFInfo
    Inherits Talledex.UAU.DAL.Info


    Public Sub New()
        ' After this constructor, the getters for DataEnvio_loevtr, DataRecepcao_loevtr,
        ' TempoProcessamento_loevtr, StatusEnvio_loevtr and StatusProcessamento_loevtr throw
        ' InvalidOperationException until each one is assigned.
        MyBase.New()
    End Sub


    ''' <summary>
    ''' Assigning through the Overridable properties lets derived overrides run during construction.
    ''' Every Nullable field ends up holding whatever was passed, zero included.
    ''' </summary>
    Public Sub New(ByVal NumLote_loevtr As Long, ByVal DataGeracao_loevtr As Date, ByVal DataEnvio_loevtr As Date, ByVal DataRecepcao_loevtr As Date, ByVal VerAplRec_loevtr As String, ByVal ProtocoloEnvio_loevtr As String, ByVal GrupoEvento_loevtr As Byte, ByVal TempoProcessamento_loevtr As Integer, ByVal StatusEnvio_loevtr As Integer, ByVal StatusProcessamento_loevtr As Integer, ByVal UsrCad_loevtr As String)
        Me.NumLote_loevtr = NumLote_loevtr
        Me.DataGeracao_loevtr = DataGeracao_loevtr
        Me.DataEnvio_loevtr = DataEnvio_loevtr
        Me.DataRecepcao_loevtr = DataRecepcao_loevtr
        Me.VerAplRec_loevtr = VerAplRec_loevtr
        Me.ProtocoloEnvio_loevtr = ProtocoloEnvio_loevtr
        Me.GrupoEvento_loevtr = GrupoEvento_loevtr
        Me.TempoProcessamento_loevtr = TempoProcessamento_loevtr
        Me.StatusEnvio_loevtr = StatusEnvio_loevtr
        Me.StatusProcessamento_loevtr = StatusProcessamento_loevtr
        Me.UsrCad_loevtr = UsrCad_loevtr
    End Sub


    ' Public Properties

    Private _NumLote_loevtr As Long
    ''' <summary>
    ''' Private backing fields: subclasses reach the values only through the properties.
    ''' </summary>
    Public Overridable Property NumLote_loevtr() As Long
        Get
            Return Me._NumLote_loevtr
        End Get
        Set(ByVal value As Long)
            Me._NumLote_loevtr = value
        End Set
    End Property

    Private _DataGeracao_loevtr As Date
    ''' <summary>
    ''' A plain Date, so an unset value is Date.MinValue rather than an exception.
    ''' </summary>
    Public Overridable Property DataGeracao_loevtr() As Date
        Get
            Return Me._DataGeracao_loevtr
        End Get
        Set(ByVal value As Date)
            Me._DataGeracao_loevtr = value
        End Set
    End Property

    Private _DataEnvio_loevtr As System.Nullable(Of Date)
    ''' <summary>
    ''' The getter reads .Value and throws while unset; the setter always wraps, so the field cannot
    ''' go back to empty through the property.
    ''' </summary>
    Public Overridable Property DataEnvio_loevtr() As Date
        Get
            Return Me._DataEnvio_loevtr.Value
        End Get
        Set(ByVal value As Date)
            Me._DataEnvio_loevtr = New System.Nullable(Of Date)(value)
        End Set
    End Property

    Private _DataRecepcao_loevtr As System.Nullable(Of Date)
    ''' <summary>
    ''' Same throw-until-set behaviour as DataEnvio_loevtr.
    ''' </summary>
    Public Overridable Property DataRecepcao_loevtr() As Date
        Get
            Return Me._DataRecepcao_loevtr.Value
        End Get
        Set(ByVal value As Date)
            Me._DataRecepcao_loevtr = New System.Nullable(Of Date)(value)
        End Set
    End Property

    Private _VerAplRec_loevtr As String
    Public Overridable Property VerAplRec_loevtr() As String
        Get
            Return Me._VerAplRec_loevtr
        End Get
        Set(ByVal value As String)
            Me._VerAplRec_loevtr = value
        End Set
    End Property

    Private _ProtocoloEnvio_loevtr As String
    Public Overridable Property ProtocoloEnvio_loevtr() As String
        Get
            Return Me._ProtocoloEnvio_loevtr
        End Get
        Set(ByVal value As String)
            Me._ProtocoloEnvio_loevtr = value
        End Set
    End Property

    Private _GrupoEvento_loevtr As Byte
    ''' <summary>
    ''' Byte keeps the value within 0 through 255.
    ''' </summary>
    Public Overridable Property GrupoEvento_loevtr() As Byte
        Get
            Return Me._GrupoEvento_loevtr
        End Get
        Set(ByVal value As Byte)
            Me._GrupoEvento_loevtr = value
        End Set
    End Property

    Private _TempoProcessamento_loevtr As System.Nullable(Of Integer)
    ''' <summary>
    ''' After TempoProcessamento_loevtr = 30 the getter returns 30; before any set it throws.
    ''' </summary>
    Public Overridable Property TempoProcessamento_loevtr() As Integer
        Get
            Return Me._TempoProcessamento_loevtr.Value
        End Get
        Set(ByVal value As Integer)
            Me._TempoProcessamento_loevtr = New System.Nullable(Of Integer)(value)
        End Set
    End Property

    Private _StatusEnvio_loevtr As System.Nullable(Of Integer)
    ''' <summary>
    ''' StatusEnvio_loevtr and StatusProcessamento_loevtr follow the same Nullable Integer pattern.
    ''' </summary>
    Public Overridable Property StatusEnvio_loevtr() As Integer
        Get
            Return Me._StatusEnvio_loevtr.Value
        End Get
        Set(ByVal value As Integer)
            Me._StatusEnvio_loevtr = New System.Nullable(Of Integer)(value)
        End Set
    End Property

    Private _StatusProcessamento_loevtr As System.Nullable(Of Integer)
    Public Overridable Property StatusProcessamento_loevtr() As Integer
        Get
            Return Me._StatusProcessamento_loevtr.Value
        End Get
        Set(ByVal value As Integer)
            Me._StatusProcessamento_loevtr = New System.Nullable(Of Integer)(value)
        End Set
    End Property

    Private _UsrCad_loevtr As String
    Public Overridable Property UsrCad_loevtr() As String
        Get
            Return Me._UsrCad_loevtr
        End Get
        Set(ByVal value As String)
            Me._UsrCad_loevtr = value
        End Set
    End Property


    ''' <summary>
    ''' Starts as Nothing until the first ColumnNames call fills it.
    ''' </summary>
    Private _LoteEventoREINF As _LoteEventoREINF.LoteEventoREINFColumnNames
    ''' <summary>
    ''' Obtém os nomes das colunas
    ''' </summary>
    Public Function ColumnNames() As _LoteEventoREINF.LoteEventoREINFColumnNames
        ' Created once per instance; later calls return the same reference.
        If _LoteEventoREINF Is Nothing Then
            _LoteEventoREINF = New _LoteEventoREINF.LoteEventoREINFColumnNames
        End If

        Return _LoteEventoREINF
    End Function

End Class
