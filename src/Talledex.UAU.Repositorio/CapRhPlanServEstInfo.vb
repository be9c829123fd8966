' Holds one record of ten columns behind get/set properties, filled field by field or through the
' ten-argument constructor, and exposed to COM through an AutoDual interface. Every column is
' stored as a plain value except the quantity, which is Nullable so an instance from the empty
' constructor can carry no quantity at all. Reading that quantity before it is assigned throws,
' while the other properties return their defaults. ColumnNames gives a per-instance, lazily built
' column-names object.
Imports System
Imports Talledex.UAU.DAL


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CapRhPlanServEstInfo
    Inherits Info

    ''' <summary>
    ''' The fields are Private, so subclasses must go through the Overridable properties to read or
    ''' change them.
    ''' </summary>
    Private _NumRhServ_RhServEst As Int32
    Private _Empresa_RhServEst As Int16
    Private _Obra_RhServEst As String
    Private _Item_RhServEst As String
    Private _MesPl_RhServEst As System.DateTime
    Private _Serv_RhServEst As String
    Private _Prod_RhServEst As Int32
    Private _Contrato_RhServEst As Int32
    Private _Sequencia_RhServEst As String
    ''' <summary>
    ''' This is the only Nullable field in this class. It has no value until the setter or the full
    ''' constructor runs.
    ''' </summary>
    Private _Qtde_RhServEst As System.Nullable(Of Double)

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Qtde_RhServEst is taken as a plain Double, so this constructor always leaves the quantity
    ''' with a value. For example, passing 0 stores a real 0 rather than empty.
    ''' </summary>
    Public Sub New(ByVal NumRhServ_RhServEst As Int32, ByVal Empresa_RhServEst As Int16, ByVal Obra_RhServEst As String, ByVal Item_RhServEst As String, ByVal MesPl_RhServEst As System.DateTime, ByVal Serv_RhServEst As String, ByVal Prod_RhServEst As Int32, ByVal Contrato_RhServEst As Int32, ByVal Sequencia_RhServEst As String, ByVal Qtde_RhServEst As Double)
        MyBase.New()
        ' The assignments run through the Overridable properties, so a subclass override of any
        ' setter is invoked during base construction.
        Me.NumRhServ_RhServEst = NumRhServ_RhServEst
        Me.Empresa_RhServEst = Empresa_RhServEst
        Me.Obra_RhServEst = Obra_RhServEst
        Me.Item_RhServEst = Item_RhServEst
        Me.MesPl_RhServEst = MesPl_RhServEst
        Me.Serv_RhServEst = Serv_RhServEst
        Me.Prod_RhServEst = Prod_RhServEst
        Me.Contrato_RhServEst = Contrato_RhServEst
        Me.Sequencia_RhServEst = Sequencia_RhServEst
        Me.Qtde_RhServEst = Qtde_RhServEst
    End Sub

    Public Overridable Property NumRhServ_RhServEst() As Int32
        Get
            Return _NumRhServ_RhServEst
        End Get
        Set(ByVal value As Int32)
            _NumRhServ_RhServEst = value
        End Set
    End Property

    Public Overridable Property Empresa_RhServEst() As Int16
        Get
            Return _Empresa_RhServEst
        End Get
        Set(ByVal value As Int16)
            _Empresa_RhServEst = value
        End Set
    End Property

    Public Overridable Property Obra_RhServEst() As String
        Get
            Return _Obra_RhServEst
        End Get
        Set(ByVal value As String)
            _Obra_RhServEst = value
        End Set
    End Property

    Public Overridable Property Item_RhServEst() As String
        Get
            Return _Item_RhServEst
        End Get
        Set(ByVal value As String)
            _Item_RhServEst = value
        End Set
    End Property

    Public Overridable Property MesPl_RhServEst() As System.DateTime
        Get
            Return _MesPl_RhServEst
        End Get
        Set(ByVal value As System.DateTime)
            _MesPl_RhServEst = value
        End Set
    End Property

    Public Overridable Property Serv_RhServEst() As String
        Get
            Return _Serv_RhServEst
        End Get
        Set(ByVal value As String)
            _Serv_RhServEst = value
        End Set
    End Property

    Public Overridable Property Prod_RhServEst() As Int32
        Get
            Return _Prod_RhServEst
        End Get
        Set(ByVal value As Int32)
            _Prod_RhServEst = value
        End Set
    End Property

    Public Overridable Property Contrato_RhServEst() As Int32
        Get
            Return _Contrato_RhServEst
        End Get
        Set(ByVal value As Int32)
            _Contrato_RhServEst = value
        End Set
    End Property

    Public Overridable Property Sequencia_RhServEst() As String
        Get
            Return _Sequencia_RhServEst
        End Get
        Set(ByVal value As String)
            _Sequencia_RhServEst = value
        End Set
    End Property

    Public Overridable Property Qtde_RhServEst() As Double
        Get
            ' Reads .Value unguarded: after New() with no assignment this throws
            ' InvalidOperationException, and after Qtde_RhServEst = 2.5 it returns 2.5.
            Return _Qtde_RhServEst.Value
        End Get
        Set(ByVal value As Double)
            ' The Double widens to Nullable(Of Double) with HasValue True. This property offers no
            ' way to return the quantity to the empty state.
            _Qtde_RhServEst = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the same column-names object on every call for this instance; the DAL type is
    ''' constructed only on the first call.
    ''' </summary>
    Public Function ColumnNames() As _CapRhPlanServEst.CapRhPlanServEstColumnNames
        ' A Static local in an instance method is kept per instance in VB, so each object builds
        ' its column-names object once and keeps it.
        Static oColumnNames As _CapRhPlanServEst.CapRhPlanServEstColumnNames
        If oColumnNames Is Nothing Then
            oColumnNames = New _CapRhPlanServEst.CapRhPlanServEstColumnNames()
        End If
        Return oColumnNames
    End Function

End Class
