' Holds one record of the VendaCarteiraParcela column set on top of Info. Every field is a plain
' non-nullable value, so no property getter here can throw. The full constructor assigns through
' the Overridable properties, and ColumnNames hands out one column-names object created on first
' use and cached for the instance.
Option Strict On
Option Explicit On 

Imports System
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes the public members to COM, so changing or reordering them changes the interface
''' that early-bound COM callers see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VendaCarteiraParcelaInfo
    Inherits Info

#Region "Atributos Internos"
    Protected _Id_vcp As Int32
    Protected _Idvc_vcp As Int32
    Protected _Parcela_vcp As String
    Protected _UsrCad_vcp As String
    Protected _DataCad_vcp As Date
#End Region

#Region "Construtores"
    ''' <summary>
    ''' Leaves the Int32 fields at 0, the strings at Nothing and DataCad_vcp at Date.MinValue.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub New(ByVal Id_vcp As Int32, _
                   ByVal Idvc_vcp As Int32, _
                   ByVal Parcela_vcp As String, _
                   ByVal UsrCad_vcp As String, _
                   ByVal DataCad_vcp As Date)

        MyBase.New()

        ' Assigns through the Overridable properties, so subclass setter overrides run during
        ' construction, before the subclass constructor body.
        Me.Id_vcp = Id_vcp
        Me.Idvc_vcp = Idvc_vcp
        Me.Parcela_vcp = Parcela_vcp
        Me.UsrCad_vcp = UsrCad_vcp
        Me.DataCad_vcp = DataCad_vcp

    End Sub

#End Region

#Region "Interface C# (Properties)"

    Public Overridable Property Id_vcp() As Int32
        Get
            Return _Id_vcp
        End Get
        Set(ByVal value As Int32)
            _Id_vcp = value
        End Set
    End Property

    Public Overridable Property Idvc_vcp() As Int32
        Get
            Return _Idvc_vcp
        End Get
        Set(ByVal value As Int32)
            _Idvc_vcp = value
        End Set
    End Property

    Public Overridable Property Parcela_vcp() As String
        Get
            Return _Parcela_vcp
        End Get
        Set(ByVal value As String)
            _Parcela_vcp = value
        End Set
    End Property

    Public Overridable Property UsrCad_vcp() As String
        Get
            Return _UsrCad_vcp
        End Get
        Set(ByVal value As String)
            _UsrCad_vcp = value
        End Set
    End Property

    Public Overridable Property DataCad_vcp() As Date
        Get
            Return _DataCad_vcp
        End Get
        Set(ByVal value As Date)
            _DataCad_vcp = value
        End Set
    End Property

#End Region

#Region "ColumnNames"

    Private csp As _VendaCarteiraParcela.VendaCarteiraParcelaColumnNames
    'Summary:Retorna os nomes das colunas 
    Public Function ColumnNames() As _VendaCarteiraParcela.VendaCarteiraParcelaColumnNames
        ' Created on the first call and returned unchanged by every later call on this instance.
        If csp Is Nothing Then csp = New _VendaCarteiraParcela.VendaCarteiraParcelaColumnNames
        Return csp
    End Function

#End Region

End Class
