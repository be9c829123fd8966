' Holds one record of fourteen columns behind get/set properties, filled field by field or through
' the fourteen-argument constructor, and exposed to COM through an AutoDual interface. Every
' column is a plain value except NumMovF_RhServ, which is Nullable. After the empty constructor
' every property reads its default except that one, which throws until assigned. ColumnNames
' supplies a column-names object that is built on first use and then reused by the same instance.
Imports System
Imports Talledex.UAU.DAL


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CapRhPlanServInfo
    Inherits Info

    ''' <summary>
    ''' The fields are Private, so a subclass reaches them only through the Overridable properties
    ''' below.
    ''' </summary>
    Private _Num_RhServ As Int32
    Private _MesFolha_RhServ As System.DateTime
    Private _Empresa_RhServ As Int16
    Private _Obra_RhServ As String
    Private _Item_RhServ As String
    Private _NumCapRH_RhServ As Int32
    Private _MesPl_RhServ As System.DateTime
    Private _Serv_RhServ As String
    Private _Prod_RhServ As Int32
    Private _Contrato_RhServ As Int32
    ''' <summary>
    ''' This quantity is a plain Double, unlike Qtde_RhServEst in CapRhPlanServEstInfo. Here an
    ''' unset quantity reads as 0 instead of throwing.
    ''' </summary>
    Private _Qtde_RhServ As Double
    Private _DataAlt_RhServ As System.DateTime
    Private _UsrAlt_RhServ As String
    ''' <summary>
    ''' This is the only Nullable field in this class. HasValue stays False until the setter or the
    ''' full constructor assigns it, so code built on the empty constructor must set NumMovF_RhServ
    ''' before reading it.
    ''' </summary>
    Private _NumMovF_RhServ As System.Nullable(Of Int32)

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' NumMovF_RhServ is taken as a plain Int32, so after this constructor it always holds a value.
    ''' For example, passing 0 stores a real 0 rather than leaving the field empty.
    ''' </summary>
    Public Sub New(ByVal Num_RhServ As Int32, ByVal MesFolha_RhServ As System.DateTime, ByVal Empresa_RhServ As Int16, ByVal Obra_RhServ As String, ByVal Item_RhServ As String, ByVal NumCapRH_RhServ As Int32, ByVal MesPl_RhServ As System.DateTime, ByVal Serv_RhServ As String, ByVal Prod_RhServ As Int32, ByVal Contrato_RhServ As Int32, ByVal Qtde_RhServ As Double, ByVal DataAlt_RhServ As System.DateTime, ByVal UsrAlt_RhServ As String, ByVal NumMovF_RhServ As Int32)
        MyBase.New()
        ' Every assignment goes through an Overridable property, so a subclass override of a
        ' setter runs during construction, before the subclass constructor body.
        Me.Num_RhServ = Num_RhServ
        Me.MesFolha_RhServ = MesFolha_RhServ
        Me.Empresa_RhServ = Empresa_RhServ
        Me.Obra_RhServ = Obra_RhServ
        Me.Item_RhServ = Item_RhServ
        Me.NumCapRH_RhServ = NumCapRH_RhServ
        Me.MesPl_RhServ = MesPl_RhServ
        Me.Serv_RhServ = Serv_RhServ
        Me.Prod_RhServ = Prod_RhServ
        Me.Contrato_RhServ = Contrato_RhServ
        Me.Qtde_RhServ = Qtde_RhServ
        Me.DataAlt_RhServ = DataAlt_RhServ
        Me.UsrAlt_RhServ = UsrAlt_RhServ
        Me.NumMovF_RhServ = NumMovF_RhServ
    End Sub

    Public Overridable Property Num_RhServ() As Int32
        Get
            Return _Num_RhServ
        End Get
        Set(ByVal value As Int32)
            _Num_RhServ = value
        End Set
    End Property

    Public Overridable Property MesFolha_RhServ() As System.DateTime
        Get
            Return _MesFolha_RhServ
        End Get
        Set(ByVal value As System.DateTime)
            _MesFolha_RhServ = value
        End Set
    End Property

    Public Overridable Property Empresa_RhServ() As Int16
        Get
            Return _Empresa_RhServ
        End Get
        Set(ByVal value As Int16)
            _Empresa_RhServ = value
        End Set
    End Property

    Public Overridable Property Obra_RhServ() As String
        Get
            Return _Obra_RhServ
        End Get
        Set(ByVal value As String)
            _Obra_RhServ = value
        End Set
    End Property

    Public Overridable Property Item_RhServ() As String
        Get
            Return _Item_RhServ
        End Get
        Set(ByVal value As String)
            _Item_RhServ = value
        End Set
    End Property

    Public Overridable Property NumCapRH_RhServ() As Int32
        Get
            Return _NumCapRH_RhServ
        End Get
        Set(ByVal value As Int32)
            _NumCapRH_RhServ = value
        End Set
    End Property

    Public Overridable Property MesPl_RhServ() As System.DateTime
        Get
            Return _MesPl_RhServ
        End Get
        Set(ByVal value As System.DateTime)
            _MesPl_RhServ = value
        End Set
    End Property

    Public Overridable Property Serv_RhServ() As String
        Get
            Return _Serv_RhServ
        End Get
        Set(ByVal value As String)
            _Serv_RhServ = value
        End Set
    End Property

    Public Overridable Property Prod_RhServ() As Int32
        Get
            Return _Prod_RhServ
        End Get
        Set(ByVal value As Int32)
            _Prod_RhServ = value
        End Set
    End Property

    Public Overridable Property Contrato_RhServ() As Int32
        Get
            Return _Contrato_RhServ
        End Get
        Set(ByVal value As Int32)
            _Contrato_RhServ = value
        End Set
    End Property

    Public Overridable Property Qtde_RhServ() As Double
        Get
            Return _Qtde_RhServ
        End Get
        Set(ByVal value As Double)
            _Qtde_RhServ = value
        End Set
    End Property

    Public Overridable Property DataAlt_RhServ() As System.DateTime
        Get
            Return _DataAlt_RhServ
        End Get
        Set(ByVal value As System.DateTime)
            _DataAlt_RhServ = value
        End Set
    End Property

    Public Overridable Property UsrAlt_RhServ() As String
        Get
            Return _UsrAlt_RhServ
        End Get
        Set(ByVal value As String)
            _UsrAlt_RhServ = value
        End Set
    End Property

    Public Overridable Property NumMovF_RhServ() As Int32
        Get
            ' Reads .Value without a HasValue check. After New() with no assignment this throws
            ' InvalidOperationException; after NumMovF_RhServ = 12 it returns 12.
            Return _NumMovF_RhServ.Value
        End Get
        Set(ByVal value As Int32)
            ' The Int32 widens to Nullable(Of Int32) with HasValue True. Once set, the field
            ' cannot be returned to the empty state through this property.
            _NumMovF_RhServ = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the same column-names object on every call for this instance; the DAL type is
    ''' constructed only once.
    ''' </summary>
    Public Function ColumnNames() As _CapRhPlanServ.CapRhPlanServColumnNames
        Static oColumnNames As _CapRhPlanServ.CapRhPlanServColumnNames
        ' The Is Nothing test succeeds only on the first call for this instance; every later call
        ' returns the object already stored in the Static local.
        If oColumnNames Is Nothing Then
            oColumnNames = New _CapRhPlanServ.CapRhPlanServColumnNames()
        End If
        Return oColumnNames
    End Function

End Class
