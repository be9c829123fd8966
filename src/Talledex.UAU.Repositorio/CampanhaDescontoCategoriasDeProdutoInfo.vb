' Holds five values in private backing fields behind Overridable properties that only store and
' return them. None of the fields is Nullable, so every getter returns a value even on a
' parameterless instance: zero, DateTime.MinValue, or Nothing for the strings. ColumnNames lazily
' creates and caches one helper object per instance, and AutoDual exposes the members to COM
' clients.
Option Strict On
Option Explicit On

Imports System
Imports Talledex.UAU.DAL


''' <summary>
''' Objetivo: Representar a tabela Campanha_DescontosEmObras_CategoriasDeProduto
''' </summary>

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CampanhaDescontoCategoriasDeProdutoInfo
    Inherits Talledex.UAU.DAL.Info

    Private _Num_cdc As Integer
    Private _NumCd_cdc As Integer
    Private _CodigoCdp_cdc As String
    ''' <summary>
    ''' Non-nullable DateTime, reading DateTime.MinValue until assigned.
    ''' </summary>
    Private _DataCad_cdc As DateTime
    Private _UsrCad_cdc As String


    Public Sub New()
    End Sub
    ''' <summary>
    ''' Assigns through the Overridable properties in declaration order, so subclass overrides of
    ''' the setters run during construction. Strings are kept as passed, Nothing included.
    ''' </summary>
    Public Sub New(ByVal Num_cdc As Integer, ByVal NumCd_cdc As Integer, ByVal CodigoCdp_cdc As String, ByVal DataCad_cdc As DateTime, ByVal UsrCad_cdc As String)

        Me.Num_cdc = Num_cdc
        Me.NumCd_cdc = NumCd_cdc
        Me.CodigoCdp_cdc = CodigoCdp_cdc
        Me.DataCad_cdc = DataCad_cdc
        Me.UsrCad_cdc = UsrCad_cdc
    End Sub

    Public Overridable Property Num_cdc() As Integer
        Get
            Return _Num_cdc
        End Get
        Set(ByVal Value As Integer)
            Me._Num_cdc = Value
        End Set
    End Property

    Public Overridable Property NumCd_cdc() As Integer
        Get
            Return _NumCd_cdc
        End Get
        Set(ByVal Value As Integer)
            Me._NumCd_cdc = Value
        End Set
    End Property

    Public Overridable Property CodigoCdp_cdc() As String
        Get
            Return _CodigoCdp_cdc
        End Get
        Set(ByVal Value As String)
            Me._CodigoCdp_cdc = Value
        End Set
    End Property

    Public Overridable Property DataCad_cdc() As DateTime
        Get
            Return _DataCad_cdc
        End Get
        Set(ByVal Value As DateTime)
            Me._DataCad_cdc = Value
        End Set
    End Property

    Public Overridable Property UsrCad_cdc() As String
        Get
            Return _UsrCad_cdc
        End Get
        Set(ByVal Value As String)
            Me._UsrCad_cdc = Value
        End Set
    End Property

    Private bdd As _CampanhaDescontoCategoriasDeProduto.CampanhaDescontoCategoriasDeProdutoColumnNames

    ''' <summary>
    ''' The first call creates the
    ''' _CampanhaDescontoCategoriasDeProduto.CampanhaDescontoCategoriasDeProdutoColumnNames object,
    ''' and later calls return it unchanged.
    ''' </summary>
    Public Function ColumnNames() As _CampanhaDescontoCategoriasDeProduto.CampanhaDescontoCategoriasDeProdutoColumnNames
        If (bdd Is Nothing) Then
            bdd = New _CampanhaDescontoCategoriasDeProduto.CampanhaDescontoCategoriasDeProdutoColumnNames
        End If
        Return bdd
    End Function

End Class
