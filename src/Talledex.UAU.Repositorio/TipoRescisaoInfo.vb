' Holds three strings of one record in a COM-visible object derived from Info, and returns a
' column-name object from the data layer, created on first use.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>  _
Public Class TipoRescisaoInfo
    Inherits Info


    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties, so a subclass setter override also runs for
    ''' these arguments.
    ''' </summary>
    Public Sub New(ByVal Codigo_Tres As String,ByVal Descricao_Tres As String,ByVal CodSefip_Tres As String)
        Me.Codigo_Tres = Codigo_Tres
        Me.Descricao_Tres = Descricao_Tres
        Me.CodSefip_Tres = CodSefip_Tres
    End Sub

    Private _Codigo_Tres As String
    Public Overridable Property Codigo_Tres() As String
        Get
            Return _Codigo_Tres
        End Get
        Set(ByVal Value As String)
            _Codigo_Tres = Value
        End Set
    End Property

    Private _Descricao_Tres As String
    Public Overridable Property Descricao_Tres() As String
        Get
            Return _Descricao_Tres
        End Get
        Set(ByVal Value As String)
            _Descricao_Tres = Value
        End Set
    End Property

    ''' <summary>
    ''' A plain String field, so an unset object reads Nothing here, as with the other two strings.
    ''' </summary>
    Private _CodSefip_Tres As String
    Public Overridable Property CodSefip_Tres() As String
        Get
            Return _CodSefip_Tres
        End Get
        Set(ByVal Value As String)
            _CodSefip_Tres = Value
        End Set
    End Property

    Private _ColumnNames As _TipoRescisao.TipoRescisaoColumnNames

    ''' <summary>
    ''' Returns the cached column-name instance, creating it only on the first call.
    ''' </summary>
    Public Function ColumnNames() As _TipoRescisao.TipoRescisaoColumnNames

        If _ColumnNames Is Nothing Then
            _ColumnNames = New _TipoRescisao.TipoRescisaoColumnNames
        End If

        Return _ColumnNames

    End Function

End Class
