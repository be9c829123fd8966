' Holds four values in private, non-nullable backing fields behind Overridable properties that
' only store and return them, so a fresh instance reads 0 and Nothing rather than throwing.
' ColumnNames lazily creates and caches one helper object per instance, and AutoDual exposes the
' members to COM clients.
Option Strict On
Option Explicit On

Imports System
Imports Talledex.UAU.DAL


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CampanhaDescontoFaixasInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Num_cdf is a 64-bit Long, while NumCd_cdf is a 32-bit Integer. Under Option Strict,
    ''' assigning a Long to NumCd_cdf needs an explicit CInt, which throws OverflowException above
    ''' 2147483647.
    ''' </summary>
    Private _Num_cdf As Long
    Private _NumCd_cdf As Integer
    Private _Descricao_cdf As String
    Private _UtilizaUsuario_cdf As Byte


    Public Sub New()
    End Sub
    Public Sub New(ByVal Num_cdf As Long, ByVal NumCd_cdf As Integer, ByVal Descricao_cdf As String, ByVal UtilizaUsuario_cdf As Byte)

        Me.Num_cdf = Num_cdf
        Me.NumCd_cdf = NumCd_cdf
        Me.Descricao_cdf = Descricao_cdf
        Me.UtilizaUsuario_cdf = UtilizaUsuario_cdf
    End Sub

    Public Overridable Property Num_cdf() As Long
        Get
            Return _Num_cdf
        End Get
        Set(ByVal Value As Long)
            Me._Num_cdf = Value
        End Set
    End Property

    Public Overridable Property NumCd_cdf() As Integer
        Get
            Return _NumCd_cdf
        End Get
        Set(ByVal Value As Integer)
            Me._NumCd_cdf = Value
        End Set
    End Property

    Public Overridable Property Descricao_cdf() As String
        Get
            Return _Descricao_cdf
        End Get
        Set(ByVal Value As String)
            Me._Descricao_cdf = Value
        End Set
    End Property

    ''' <summary>
    ''' The Byte type limits values to 0 through 255, and no further check is made on which values
    ''' are stored.
    ''' </summary>
    Public Overridable Property UtilizaUsuario_cdf() As Byte
        Get
            Return _UtilizaUsuario_cdf
        End Get
        Set(ByVal Value As Byte)
            Me._UtilizaUsuario_cdf = Value
        End Set
    End Property

    Private bdf As _CampanhaDescontoFaixas.CampanhaDescontoFaixasColumnNames

    ''' <summary>
    ''' Builds the object on the first call and hands back the same reference on every call after
    ''' that.
    ''' </summary>
    Public Function ColumnNames() As _CampanhaDescontoFaixas.CampanhaDescontoFaixasColumnNames
        If (bdf Is Nothing) Then
            bdf = New _CampanhaDescontoFaixas.CampanhaDescontoFaixasColumnNames
        End If
        Return bdf
    End Function

End Class
