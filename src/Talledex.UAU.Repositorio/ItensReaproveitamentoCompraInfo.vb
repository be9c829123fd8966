' Carries the values of one ItensReaproveitamentoCompra record as a property bag on the DAL Info
' base class. The eleven-argument constructor and the setters both write the private fields that
' the getters read, and ColumnNames hands out the matching column-name object, built on first use.
' The origin order number is stored as a nullable integer but reached only through a plain Integer
' property, so callers can neither pass nor receive Nothing for it.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes every public member below on a generated COM dual interface, so any change to
''' member order or signatures changes what COM clients see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ItensReaproveitamentoCompraInfo
    Inherits Talledex.UAU.DAL.Info

    Private _Empresa_irc As Short
    ''' <summary>
    ''' String fields start as Nothing under the parameterless constructor; only the numeric fields
    ''' get a default of 0.
    ''' </summary>
    Private _Obra_irc As String
    Private _Cotacao_irc As Integer
    Private _NumSimulacao_irc As Short
    Private _CodInsumo_irc As String
    Private _CodFornecedor_irc As Integer
    ''' <summary>
    ''' A Byte holds only 0 through 255, so an implicit conversion of 256 from an Integer raises
    ''' OverflowException instead of wrapping to 0; TipoReaprov_irc has the same limit.
    ''' </summary>
    Private _Condicao_irc As Byte
    Private _NumPedido_irc As Integer
    Private _ItemPed_irc As Short
    Private _TipoReaprov_irc As Byte
    ''' <summary>
    ''' The backing field is nullable, but the only writers are the constructor and the Integer
    ''' setter, and both store a concrete value in it.
    ''' </summary>
    Private _NumPedidoOrigem_irc As Nullable(Of Integer)
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Parameters are positional and follow the field order, so callers must supply all eleven in
    ''' this order; each one goes through its Overridable property, so any subclass overrides run
    ''' here.
    ''' </summary>
    Public Sub New(Empresa_irc As Short, Obra_irc As String, Cotacao_irc As Integer, NumSimulacao_irc As Short, CodInsumo_irc As String, CodFornecedor_irc As Integer, Condicao_irc As Byte, NumPedido_irc As Integer, ItemPed_irc As Short, TipoReaprov_irc As Byte, NumPedidoOrigem_irc As Integer)
        MyBase.New()
        Me.Empresa_irc = Empresa_irc
        Me.Obra_irc = Obra_irc
        Me.Cotacao_irc = Cotacao_irc
        Me.NumSimulacao_irc = NumSimulacao_irc
        Me.CodInsumo_irc = CodInsumo_irc
        Me.CodFornecedor_irc = CodFornecedor_irc
        Me.Condicao_irc = Condicao_irc
        Me.NumPedido_irc = NumPedido_irc
        Me.ItemPed_irc = ItemPed_irc
        Me.TipoReaprov_irc = TipoReaprov_irc
        Me.NumPedidoOrigem_irc = NumPedidoOrigem_irc
    End Sub
    Public Overridable Property Empresa_irc As Short
        Get
            Return Me._Empresa_irc
        End Get
        Set(ByVal value As Short)
            Me._Empresa_irc = value
        End Set
    End Property
    Public Overridable Property Obra_irc As String
        Get
            Return Me._Obra_irc
        End Get
        Set(ByVal value As String)
            Me._Obra_irc = value
        End Set
    End Property
    Public Overridable Property Cotacao_irc As Integer
        Get
            Return Me._Cotacao_irc
        End Get
        Set(ByVal value As Integer)
            Me._Cotacao_irc = value
        End Set
    End Property
    Public Overridable Property NumSimulacao_irc As Short
        Get
            Return Me._NumSimulacao_irc
        End Get
        Set(ByVal value As Short)
            Me._NumSimulacao_irc = value
        End Set
    End Property
    Public Overridable Property CodInsumo_irc As String
        Get
            Return Me._CodInsumo_irc
        End Get
        Set(ByVal value As String)
            Me._CodInsumo_irc = value
        End Set
    End Property
    Public Overridable Property CodFornecedor_irc As Integer
        Get
            Return Me._CodFornecedor_irc
        End Get
        Set(ByVal value As Integer)
            Me._CodFornecedor_irc = value
        End Set
    End Property
    Public Overridable Property Condicao_irc As Byte
        Get
            Return Me._Condicao_irc
        End Get
        Set(ByVal value As Byte)
            Me._Condicao_irc = value
        End Set
    End Property
    Public Overridable Property NumPedido_irc As Integer
        Get
            Return Me._NumPedido_irc
        End Get
        Set(ByVal value As Integer)
            Me._NumPedido_irc = value
        End Set
    End Property
    Public Overridable Property ItemPed_irc As Short
        Get
            Return Me._ItemPed_irc
        End Get
        Set(ByVal value As Short)
            Me._ItemPed_irc = value
        End Set
    End Property
    Public Overridable Property TipoReaprov_irc As Byte
        Get
            Return Me._TipoReaprov_irc
        End Get
        Set(ByVal value As Byte)
            Me._TipoReaprov_irc = value
        End Set
    End Property
    ''' <summary>
    ''' The getter narrows the nullable field to Integer and the setter wraps the incoming Integer,
    ''' which keeps the public type non-nullable for .NET and COM callers alike.
    ''' </summary>
    Public Overridable Property NumPedidoOrigem_irc As Integer
        Get
            Return Me._NumPedidoOrigem_irc
        End Get
        Set(ByVal value As Integer)
            Me._NumPedidoOrigem_irc = value
        End Set
    End Property
    Private _columnNames As _ItensReaproveitamentoCompra.ItensReaproveitamentoCompraColumnNames
    Public Function ColumnNames() As _ItensReaproveitamentoCompra.ItensReaproveitamentoCompraColumnNames
        ' Built lazily and then reused, so repeated calls on one instance return the same
        ' column-name object.
        If _columnNames Is Nothing Then _columnNames = New _ItensReaproveitamentoCompra.ItensReaproveitamentoCompraColumnNames
        Return _columnNames
    End Function
End Class
