' Holds four values of one record (a string code, a description, a Byte and a Boolean) in a
' COM-visible object derived from Info, with a column-name object from the data layer cached per
' instance. The Byte and Boolean use nullable fields, so they must be assigned before they are
' read.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>  _
Public Class TipologiaProducaoInfo
    Inherits Info


    Public Sub New()
    End Sub

    ''' <summary>
    ''' Setting all four values here also fills the two nullable fields, so their getters work on
    ''' objects made by this constructor.
    ''' </summary>
    Public Sub New(ByVal Codigo_tipprod As String,ByVal Descricao_tipprod As String,ByVal Anexos_tipprod As Byte,ByVal AtInat_tipprod As Boolean)
        Me.Codigo_tipprod = Codigo_tipprod
        Me.Descricao_tipprod = Descricao_tipprod
        Me.Anexos_tipprod = Anexos_tipprod
        Me.AtInat_tipprod = AtInat_tipprod
    End Sub

    Private _Codigo_tipprod As String
    Public Overridable Property Codigo_tipprod() As String
        Get
            Return _Codigo_tipprod
        End Get
        Set(ByVal Value As String)
            _Codigo_tipprod = Value
        End Set
    End Property

    Private _Descricao_tipprod As String
    Public Overridable Property Descricao_tipprod() As String
        Get
            Return _Descricao_tipprod
        End Get
        Set(ByVal Value As String)
            _Descricao_tipprod = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter reads .Value of a Nullable(Of Byte). Before any assignment it throws
    ''' InvalidOperationException instead of returning 0.
    ''' </summary>
    Private _Anexos_tipprod As Nullable(Of Byte)
    Public Overridable Property Anexos_tipprod() As Byte
        Get
            Return _Anexos_tipprod.Value
        End Get
        Set(ByVal Value As Byte)
            _Anexos_tipprod = Value
        End Set
    End Property

    ''' <summary>
    ''' Backed by Nullable(Of Boolean), unlike the plain Boolean AtInat_TComb, so an unset value
    ''' throws on read rather than reading False.
    ''' </summary>
    Private _AtInat_tipprod As Nullable(Of Boolean)
    Public Overridable Property AtInat_tipprod() As Boolean
        Get
            Return _AtInat_tipprod.Value
        End Get
        Set(ByVal Value As Boolean)
            _AtInat_tipprod = Value
        End Set
    End Property

    Private _ColumnNames As _TipologiaProducao.TipologiaProducaoColumnNames

    ''' <summary>
    ''' Builds the column-name object once on the first call and returns that same instance
    ''' afterwards.
    ''' </summary>
    Public Function ColumnNames() As _TipologiaProducao.TipologiaProducaoColumnNames

        If _ColumnNames Is Nothing Then
            _ColumnNames = New _TipologiaProducao.TipologiaProducaoColumnNames
        End If

        Return _ColumnNames

    End Function

End Class
