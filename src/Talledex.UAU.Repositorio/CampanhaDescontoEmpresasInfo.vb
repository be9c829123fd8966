' Holds four values in protected, non-nullable backing fields behind Overridable properties with
' no logic, so every getter returns even before assignment. ColumnNames lazily builds one helper
' object per instance and reuses it, and AutoDual exposes the members to COM clients.
Option Strict On
Option Explicit On

Imports System
Imports Talledex.UAU.DAL


''' <summary>
''' Objetivo: Representar a tabela Campanha_DescontosEmObras_Empresas
''' </summary>

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CampanhaDescontoEmpresasInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Protected, so subclasses may set these directly, bypassing any overridden setter.
    ''' </summary>
    Protected _NumCd_cde As Integer
    Protected _Empresa_cde As Short
    Protected _DataCad_cde As DateTime
    Protected _UsrCad_cde As String


    Public Sub New()
    End Sub
    ''' <summary>
    ''' Me. picks the property over the parameter of the same name, and each assignment passes
    ''' through an Overridable setter.
    ''' </summary>
    Public Sub New(ByVal NumCd_cde As Integer, ByVal Empresa_cde As Short, ByVal DataCad_cde As DateTime, ByVal UsrCad_cde As String)

        Me.NumCd_cde = NumCd_cde
        Me.Empresa_cde = Empresa_cde
        Me.DataCad_cde = DataCad_cde
        Me.UsrCad_cde = UsrCad_cde
    End Sub

    Public Overridable Property NumCd_cde() As Integer
        Get
            Return _NumCd_cde
        End Get
        Set(ByVal Value As Integer)
            Me._NumCd_cde = Value
        End Set
    End Property

    Public Overridable Property Empresa_cde() As Short
        Get
            Return _Empresa_cde
        End Get
        Set(ByVal Value As Short)
            Me._Empresa_cde = Value
        End Set
    End Property

    Public Overridable Property DataCad_cde() As DateTime
        Get
            Return _DataCad_cde
        End Get
        Set(ByVal Value As DateTime)
            Me._DataCad_cde = Value
        End Set
    End Property

    Public Overridable Property UsrCad_cde() As String
        Get
            Return _UsrCad_cde
        End Get
        Set(ByVal Value As String)
            Me._UsrCad_cde = Value
        End Set
    End Property

    Private bde As _CampanhaDescontoEmpresas.CampanhaDescontoEmpresasColumnNames

    ''' <summary>
    ''' Returns the same cached object on every call after the first for this instance.
    ''' </summary>
    Public Function ColumnNames() As _CampanhaDescontoEmpresas.CampanhaDescontoEmpresasColumnNames
        If (bde Is Nothing) Then
            bde = New _CampanhaDescontoEmpresas.CampanhaDescontoEmpresasColumnNames
        End If
        Return bde
    End Function

End Class
