' Holds one record of nine values as overridable properties over private fields. It is filled
' either property by property after the empty constructor, or all at once through the full
' constructor. The last two fields are Nullable behind plain Double properties, so their getters
' throw until a value has been assigned. ColumnNames returns a column-name object created on first
' use and kept for the instance.
Option Strict On
Option Explicit On

Imports Talledex.UAU.DAL

''' <summary>
''' The AutoDual COM interface follows the order of the public members, so reordering them changes
''' what COM clients see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DiferencaICMSCotacaoInfo
    Inherits Info
    
    Private _Empresa_dic As Short
    Private _NumCot_dic As Integer
    Private _CodIns_dic As String
    Private _CondPag_dic As Byte
    Private _CodForn_dic As Integer
    Private _CodNacao_dic As String
    Private _DescUF_dic As String
    ''' <summary>
    ''' Empty after New(). PorcDifICMS_dic reads .Value, so it throws InvalidOperationException
    ''' until it is set, while an assigned 0.0 is stored and read back as 0.0.
    ''' </summary>
    Private _PorcDifICMS_dic As Nullable(Of Double)
    ''' <summary>
    ''' Same rule as PorcDifICMS_dic: ValorDifICMS_dic throws on read until it has been assigned.
    ''' </summary>
    Private _ValorDifICMS_dic As Nullable(Of Double)

    ''' <summary>
    ''' Leaves the numbers at 0, the strings at Nothing and both Nullable fields empty.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Fills every field, including both Nullable ones, so a record built here never throws on
    ''' read.
    ''' </summary>
    Public Sub New(
                ByVal Empresa_dic As Short,
                ByVal NumCot_dic As Integer,
                ByVal CodIns_dic As String,
                ByVal CondPag_dic As Byte,
                ByVal CodForn_dic As Integer,
                ByVal CodNacao_dic As String,
                ByVal DescUF_dic As String,
                ByVal PorcDifICMS_dic As Double,
                ByVal ValorDifICMS_dic As Double)
        ' Goes through the Overridable setters, so any override in a derived class runs during
        ' construction.
        Me.Empresa_dic = Empresa_dic
        Me.NumCot_dic = NumCot_dic
        Me.CodIns_dic = CodIns_dic
        Me.CondPag_dic = CondPag_dic
        Me.CodForn_dic = CodForn_dic
        Me.CodNacao_dic = CodNacao_dic
        Me.DescUF_dic = DescUF_dic
        Me.PorcDifICMS_dic = PorcDifICMS_dic
        Me.ValorDifICMS_dic = ValorDifICMS_dic
    End Sub
    
    Public Overridable Property Empresa_dic() As Short
        Get
            Return Me._Empresa_dic
        End Get
        Set(ByVal Value As Short)
            Me._Empresa_dic = Value
        End Set
    End Property
    
    Public Overridable Property NumCot_dic() As Integer
        Get
            Return Me._NumCot_dic
        End Get
        Set(ByVal Value As Integer)
            Me._NumCot_dic = Value
        End Set
    End Property
    
    Public Overridable Property CodIns_dic() As String
        Get
            Return Me._CodIns_dic
        End Get
        Set(ByVal Value As String)
            Me._CodIns_dic = Value
        End Set
    End Property
    
    Public Overridable Property CondPag_dic() As Byte
        Get
            Return Me._CondPag_dic
        End Get
        Set(ByVal Value As Byte)
            Me._CondPag_dic = Value
        End Set
    End Property
    
    Public Overridable Property CodForn_dic() As Integer
        Get
            Return Me._CodForn_dic
        End Get
        Set(ByVal Value As Integer)
            Me._CodForn_dic = Value
        End Set
    End Property
    
    Public Overridable Property CodNacao_dic() As String
        Get
            Return Me._CodNacao_dic
        End Get
        Set(ByVal Value As String)
            Me._CodNacao_dic = Value
        End Set
    End Property
    
    Public Overridable Property DescUF_dic() As String
        Get
            Return Me._DescUF_dic
        End Get
        Set(ByVal Value As String)
            Me._DescUF_dic = Value
        End Set
    End Property
    
    Public Overridable Property PorcDifICMS_dic() As Double
        Get
            Return Me._PorcDifICMS_dic.Value
        End Get
        Set(ByVal Value As Double)
            ' Always stores a value, so this property cannot empty the field again.
            Me._PorcDifICMS_dic = Value
        End Set
    End Property
    
    Public Overridable Property ValorDifICMS_dic() As Double
        Get
            Return Me._ValorDifICMS_dic.Value
        End Get
        Set(ByVal Value As Double)
            Me._ValorDifICMS_dic = Value
        End Set
    End Property
    
    Private _ColumnNames As _
        _DiferencaICMSCotacao.DiferencaICMSCotacaoColumnNames
    ''' <summary>
    ''' Creates the column-name object on the first call and returns the cached one afterwards.
    ''' </summary>
    Public Function ColumnNames() As _
        _DiferencaICMSCotacao.DiferencaICMSCotacaoColumnNames
        If (_ColumnNames Is Nothing) Then
            _ColumnNames = New _
                _DiferencaICMSCotacao.DiferencaICMSCotacaoColumnNames()
        End If
        Return _ColumnNames
    End Function
End Class
