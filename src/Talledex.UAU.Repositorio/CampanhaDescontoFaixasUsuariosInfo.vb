' Carries two numeric keys and a user string on a Talledex.UAU.DAL.Info subclass exposed to COM
' through an AutoDual class interface. Values arrive through the three-argument constructor or
' through property setters, and ColumnNames returns a cached per-instance column-names object.
Imports System
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CampanhaDescontoFaixasUsuariosInfo
    Inherits Talledex.UAU.DAL.Info

    Private _NumCd_cdfu As Int32
    Private _NumCdf_cdfu As Long
    ''' <summary>
    ''' Stays Nothing until assigned when the parameterless constructor is used.
    ''' </summary>
    Private _Usuario_cdfu As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Goes through the Overridable setters, so derived overrides take effect during construction.
    ''' </summary>
    Public Sub New(ByVal NumCd_cdfu As Int32, ByVal NumCdf_cdfu As Long, ByVal Usuario_cdfu As String)
        MyBase.New()
        Me.NumCd_cdfu = NumCd_cdfu
        Me.NumCdf_cdfu = NumCdf_cdfu
        Me.Usuario_cdfu = Usuario_cdfu
    End Sub

    Public Overridable Property NumCd_cdfu() As Int32
        Get
            Return _NumCd_cdfu
        End Get
        Set(ByVal Value As Int32)
            _NumCd_cdfu = Value
        End Set
    End Property

    Public Overridable Property NumCdf_cdfu() As Long
        Get
            Return _NumCdf_cdfu
        End Get
        Set(ByVal Value As Long)
            _NumCdf_cdfu = Value
        End Set
    End Property

    Public Overridable Property Usuario_cdfu() As String
        Get
            Return _Usuario_cdfu
        End Get
        Set(ByVal Value As String)
            _Usuario_cdfu = Value
        End Set
    End Property

    Private _columnNames As _CampanhaDescontoFaixasUsuarios.CampanhaDescontoFaixasUsuariosColumnNames
    Public Function ColumnNames() As _CampanhaDescontoFaixasUsuarios.CampanhaDescontoFaixasUsuariosColumnNames
        ' Built once on first use, then the same object is reused.
        If _columnNames Is Nothing Then _columnNames = New _CampanhaDescontoFaixasUsuarios.CampanhaDescontoFaixasUsuariosColumnNames
        Return _columnNames
    End Function

End Class
