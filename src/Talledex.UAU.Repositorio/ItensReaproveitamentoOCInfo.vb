' Stores the values of one ItensReaproveitamentoOC record in a property bag derived from the DAL
' Info base class. The eight-argument constructor routes every value through the matching
' property, each property reads and writes a single private field, and ColumnNames returns a
' per-instance column-name object that is created on first request.
Imports Talledex.UAU.DAL

''' <summary>
''' The generated dual COM interface mirrors the public members, so changing their order or types
''' alters it for COM consumers.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ItensReaproveitamentoOCInfo
    Inherits Talledex.UAU.DAL.Info

    Private _Empresa_iroc As Short
    Private _Obra_iroc As String
    Private _NumeroOC_iroc As Integer
    Private _ItemOc_iroc As Integer
    Private _CodInsumo_iroc As String
    Private _NumPedido_iroc As Integer
    ''' <summary>
    ''' Short caps this item number at 32767, while the OC item number above uses the wider Integer
    ''' range.
    ''' </summary>
    Private _ItemPed_iroc As Short
    ''' <summary>
    ''' Nullable storage that stays without a value until the constructor or the setter assigns an
    ''' Integer to it.
    ''' </summary>
    Private _NumPedidoOrigem_iroc As Nullable(Of Integer)
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Assigning through the Overridable properties means any derived-class setter override takes
    ''' part in construction; the final Integer argument is wrapped into the nullable field.
    ''' </summary>
    Public Sub New(Empresa_iroc As Short, Obra_iroc As String, NumeroOC_iroc As Integer, ItemOc_iroc As Integer, CodInsumo_iroc As String, NumPedido_iroc As Integer, ItemPed_iroc As Short, NumPedidoOrigem_iroc As Integer)
        MyBase.New()
        Me.Empresa_iroc = Empresa_iroc
        Me.Obra_iroc = Obra_iroc
        Me.NumeroOC_iroc = NumeroOC_iroc
        Me.ItemOc_iroc = ItemOc_iroc
        Me.CodInsumo_iroc = CodInsumo_iroc
        Me.NumPedido_iroc = NumPedido_iroc
        Me.ItemPed_iroc = ItemPed_iroc
        Me.NumPedidoOrigem_iroc = NumPedidoOrigem_iroc
    End Sub
    Public Overridable Property Empresa_iroc As Short
        Get
            Return Me._Empresa_iroc
        End Get
        Set(ByVal value As Short)
            Me._Empresa_iroc = value
        End Set
    End Property
    Public Overridable Property Obra_iroc As String
        Get
            Return Me._Obra_iroc
        End Get
        Set(ByVal value As String)
            Me._Obra_iroc = value
        End Set
    End Property
    Public Overridable Property NumeroOC_iroc As Integer
        Get
            Return Me._NumeroOC_iroc
        End Get
        Set(ByVal value As Integer)
            Me._NumeroOC_iroc = value
        End Set
    End Property
    Public Overridable Property ItemOc_iroc As Integer
        Get
            Return Me._ItemOc_iroc
        End Get
        Set(ByVal value As Integer)
            Me._ItemOc_iroc = value
        End Set
    End Property
    Public Overridable Property CodInsumo_iroc As String
        Get
            Return Me._CodInsumo_iroc
        End Get
        Set(ByVal value As String)
            Me._CodInsumo_iroc = value
        End Set
    End Property
    Public Overridable Property NumPedido_iroc As Integer
        Get
            Return Me._NumPedido_iroc
        End Get
        Set(ByVal value As Integer)
            Me._NumPedido_iroc = value
        End Set
    End Property
    Public Overridable Property ItemPed_iroc As Short
        Get
            Return Me._ItemPed_iroc
        End Get
        Set(ByVal value As Short)
            Me._ItemPed_iroc = value
        End Set
    End Property
    ''' <summary>
    ''' The public type is a plain Integer even though the field is nullable, so the conversion
    ''' happens inside the getter and setter rather than at the caller.
    ''' </summary>
    Public Overridable Property NumPedidoOrigem_iroc As Integer
        Get
            Return Me._NumPedidoOrigem_iroc
        End Get
        Set(ByVal value As Integer)
            Me._NumPedidoOrigem_iroc = value
        End Set
    End Property
    Private _columnNames As _ItensReaproveitamentoOC.ItensReaproveitamentoOCColumnNames
    Public Function ColumnNames() As _ItensReaproveitamentoOC.ItensReaproveitamentoOCColumnNames
        ' The column-name object is instantiated once per instance on first use and returned
        ' unchanged afterwards.
        If _columnNames Is Nothing Then _columnNames = New _ItensReaproveitamentoOC.ItensReaproveitamentoOCColumnNames
        Return _columnNames
    End Function
End Class
