' Holds the values of one ItemPedSiTemp record, an order item with company, Obra, item, month,
' Comp_Tmp, product, contract, two insumo codes and a quantity, and inherits Info. Every field is
' a plain value type or string behind an Overridable property. None is Nullable, so unlike
' ItemPedSIInfo nothing throws when read before being set. ColumnNames returns a column-name
' object created once per instance.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._ItemPedSiTemp

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItemPedSiTempInfo
    Inherits Info

    ''' <summary>
    ''' Private fields: derived classes change them only through the Overridable properties.
    ''' </summary>
    Private _Empresa_Tmp As Short
    Private _Obra_Tmp As String
    Private _Item_Tmp As String
    ''' <summary>
    ''' Mes_Tmp holds the default Date until set.
    ''' </summary>
    Private _Mes_Tmp As Date
    Private _Comp_Tmp As String
    Private _Prod_Tmp As Integer
    Private _Contrato_Tmp As Integer
    Private _InsumoPl_Tmp As String
    Private _Insumo_Tmp As String
    Private _NumPedido_Tmp As Integer
    Private _ItemPed_Tmp As Short
    ''' <summary>
    ''' A plain Double, not Nullable as Qtde_pedsi is in ItemPedSIInfo. An unset quantity reads as
    ''' 0, so 0 and never-set cannot be told apart here.
    ''' </summary>
    Private _Qtde_Tmp As Double

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Runs Info's parameterless constructor, then assigns each of the twelve arguments through its
    ''' property, so overrides in derived classes run during construction.
    ''' </summary>
    Public Sub New(Empresa_Tmp As Short, Obra_Tmp As String, Item_Tmp As String, Mes_Tmp As Date, Comp_Tmp As String, Prod_Tmp As Integer, Contrato_Tmp As Integer, InsumoPl_Tmp As String, Insumo_Tmp As String, NumPedido_Tmp As Integer, ItemPed_Tmp As Short, Qtde_Tmp As Double)
        MyBase.New()
        Me.Empresa_Tmp = Empresa_Tmp
        Me.Obra_Tmp = Obra_Tmp
        Me.Item_Tmp = Item_Tmp
        Me.Mes_Tmp = Mes_Tmp
        Me.Comp_Tmp = Comp_Tmp
        Me.Prod_Tmp = Prod_Tmp
        Me.Contrato_Tmp = Contrato_Tmp
        Me.InsumoPl_Tmp = InsumoPl_Tmp
        Me.Insumo_Tmp = Insumo_Tmp
        Me.NumPedido_Tmp = NumPedido_Tmp
        Me.ItemPed_Tmp = ItemPed_Tmp
        Me.Qtde_Tmp = Qtde_Tmp
    End Sub

    Public Overridable Property Empresa_Tmp() As Short
        Get
            Return _Empresa_Tmp
        End Get
        Set(value As Short)
            _Empresa_Tmp = value
        End Set
    End Property

    Public Overridable Property Obra_Tmp() As String
        Get
            Return _Obra_Tmp
        End Get
        Set(value As String)
            _Obra_Tmp = value
        End Set
    End Property

    Public Overridable Property Item_Tmp() As String
        Get
            Return _Item_Tmp
        End Get
        Set(value As String)
            _Item_Tmp = value
        End Set
    End Property

    Public Overridable Property Mes_Tmp() As Date
        Get
            Return _Mes_Tmp
        End Get
        Set(value As Date)
            _Mes_Tmp = value
        End Set
    End Property

    Public Overridable Property Comp_Tmp() As String
        Get
            Return _Comp_Tmp
        End Get
        Set(value As String)
            _Comp_Tmp = value
        End Set
    End Property

    Public Overridable Property Prod_Tmp() As Integer
        Get
            Return _Prod_Tmp
        End Get
        Set(value As Integer)
            _Prod_Tmp = value
        End Set
    End Property

    Public Overridable Property Contrato_Tmp() As Integer
        Get
            Return _Contrato_Tmp
        End Get
        Set(value As Integer)
            _Contrato_Tmp = value
        End Set
    End Property

    Public Overridable Property InsumoPl_Tmp() As String
        Get
            Return _InsumoPl_Tmp
        End Get
        Set(value As String)
            _InsumoPl_Tmp = value
        End Set
    End Property

    Public Overridable Property Insumo_Tmp() As String
        Get
            Return _Insumo_Tmp
        End Get
        Set(value As String)
            _Insumo_Tmp = value
        End Set
    End Property

    Public Overridable Property NumPedido_Tmp() As Integer
        Get
            Return _NumPedido_Tmp
        End Get
        Set(value As Integer)
            _NumPedido_Tmp = value
        End Set
    End Property

    Public Overridable Property ItemPed_Tmp() As Short
        Get
            Return _ItemPed_Tmp
        End Get
        Set(value As Short)
            _ItemPed_Tmp = value
        End Set
    End Property

    Public Overridable Property Qtde_Tmp() As Double
        Get
            Return _Qtde_Tmp
        End Get
        Set(value As Double)
            _Qtde_Tmp = value
        End Set
    End Property

    ''' <summary>
    ''' The Static local is per instance: ItemPedSiTempColumnNames is created on the first call and
    ''' the same object is returned on later calls on this object.
    ''' </summary>
    Function ColumnNames() As ItemPedSiTempColumnNames
        Static _Colunas As ItemPedSiTempColumnNames
        If _Colunas Is Nothing Then
            _Colunas = New ItemPedSiTempColumnNames
        End If
        Return _Colunas
    End Function
End Class
