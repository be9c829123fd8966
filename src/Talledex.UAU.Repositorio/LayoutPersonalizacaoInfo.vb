' Carries six values in private fields behind Overridable properties, filled by the empty
' constructor plus setters or by the six-argument constructor, which assigns through those
' setters. No field is Nullable, so no getter can throw: unset numbers read 0 and unset strings
' read Nothing. ColumnNames caches one companion object per instance.
Option Strict Off
Option Explicit On

Imports System
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes the public members, inherited ones included, as a COM dual interface in member
''' order, so reordering members changes what early-bound COM clients see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class LayoutPersonalizacaoInfo
    Inherits Info


    Private _Empresa_lyp As Short

    Private _NumProd_lyp As Integer

    Private _Campo_lyp As String

    Private _Tipo_Lyp As Byte

    Private _Desc_Lyp As String

    ''' <summary>
    ''' A Short, limited to -32,768 through 32,767. It reads 0 when unset, the same as an explicit
    ''' 0.
    ''' </summary>
    Private _Ordem_lyp As Short


    Public Sub New()

    End Sub


    ''' <summary>
    ''' Each parameter shadows the property of the same name, so Me. selects the property.
    ''' Assignments pass through the Overridable setters, so a subclass's override runs before the
    ''' subclass's own constructor body.
    ''' </summary>
    Public Sub New(ByVal Empresa_lyp As Short, ByVal NumProd_lyp As Integer, ByVal Campo_lyp As String, ByVal Tipo_Lyp As Byte, ByVal Desc_Lyp As String, ByVal Ordem_lyp As Short)
        Me.Empresa_lyp = Empresa_lyp
        Me.NumProd_lyp = NumProd_lyp
        Me.Campo_lyp = Campo_lyp
        Me.Tipo_Lyp = Tipo_Lyp
        Me.Desc_Lyp = Desc_Lyp
        Me.Ordem_lyp = Ordem_lyp
    End Sub


    Public  Overridable Property Empresa_lyp As Short
        Get
            Return _Empresa_lyp
        End Get
        Set(ByVal Value As Short)
            _Empresa_lyp = Value
        End Set
    End Property


    Public  Overridable Property NumProd_lyp As Integer
        Get
            Return _NumProd_lyp
        End Get
        Set(ByVal Value As Integer)
            _NumProd_lyp = Value
        End Set
    End Property


    Public  Overridable Property Campo_lyp As String
        Get
            Return _Campo_lyp
        End Get
        Set(ByVal Value As String)
            _Campo_lyp = Value
        End Set
    End Property


    Public  Overridable Property Tipo_Lyp As Byte
        Get
            Return _Tipo_Lyp
        End Get
        Set(ByVal Value As Byte)
            _Tipo_Lyp = Value
        End Set
    End Property


    Public  Overridable Property Desc_Lyp As String
        Get
            Return _Desc_Lyp
        End Get
        Set(ByVal Value As String)
            _Desc_Lyp = Value
        End Set
    End Property


    Public  Overridable Property Ordem_lyp As Short
        Get
            Return _Ordem_lyp
        End Get
        Set(ByVal Value As Short)
            _Ordem_lyp = Value
        End Set
    End Property


    Private _ColumnNames As _LayoutPersonalizacao.LayoutPersonalizacaoColumnNames
    ''' <summary>
    ''' Builds the object on the first call only. Every later call on this instance returns the one
    ''' already stored.
    ''' </summary>
    Public Function ColumnNames() As _LayoutPersonalizacao.LayoutPersonalizacaoColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _LayoutPersonalizacao.LayoutPersonalizacaoColumnNames
        End If
        Return _ColumnNames
    End Function
End Class
