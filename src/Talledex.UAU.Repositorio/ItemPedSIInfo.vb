' Holds the values of one ItemPedSI record, and inherits Info. That record ties an order item,
' NumPedido_pedsi and ItemPed_pedsi, to company, Obra, insumo, contract, product, service, item
' and month fields, with a quantity and a linked contract item. Most fields sit behind Overridable
' properties. Qtde_pedsi and ItemContrato_PedSi are Nullable but exposed as plain types, so they
' must be set before they are read. Two extra non-Overridable auto-properties are not set by
' either constructor. ColumnNames returns a per-instance column-name object.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._ItemPedSI

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItemPedSIInfo
    Inherits Info

    Private _Empresa_pedsi As Short
    Private _Obra_pedsi As String
    Private _Insumo_pedsi As String
    Private _Contrato_pedsi As Integer
    Private _Produto_pedsi As Integer
    Private _Servico_pedsi As String
    Private _Item_pedsi As String
    ''' <summary>
    ''' PlMes_pedsi holds the default Date until set.
    ''' </summary>
    Private _PlMes_pedsi As Date
    Private _InsVinc_pedsi As String
    Private _NumPedido_pedsi As Integer
    Private _ItemPed_pedsi As Short
    ''' <summary>
    ''' Nullable but exposed as Double, so reading Qtde_pedsi before any set throws
    ''' InvalidOperationException.
    ''' </summary>
    Private _Qtde_pedsi As Nullable(Of Double)
    Private _Num_PedSi As Integer
    ''' <summary>
    ''' Same pattern for ItemContrato_PedSi: empty after the empty constructor, and the getter
    ''' throws until a value is given.
    ''' </summary>
    Private _ItemContrato_PedSi As Nullable(Of Short)

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Both Nullable fields get a value here because the parameters are plain Double and Short.
    ''' NumReq_pedsi and CapService_pedsi are not parameters, so they stay 0 and Nothing until set
    ''' afterwards.
    ''' </summary>
    Public Sub New(Empresa_pedsi As Short, Obra_pedsi As String, Insumo_pedsi As String, Contrato_pedsi As Integer, Produto_pedsi As Integer, Servico_pedsi As String, Item_pedsi As String, PlMes_pedsi As Date, InsVinc_pedsi As String, NumPedido_pedsi As Integer, ItemPed_pedsi As Short, Qtde_pedsi As Double, Num_PedSi As Integer, ItemContrato_PedSi As Short)
        MyBase.New()
        Me.Empresa_pedsi = Empresa_pedsi
        Me.Obra_pedsi = Obra_pedsi
        Me.Insumo_pedsi = Insumo_pedsi
        Me.Contrato_pedsi = Contrato_pedsi
        Me.Produto_pedsi = Produto_pedsi
        Me.Servico_pedsi = Servico_pedsi
        Me.Item_pedsi = Item_pedsi
        Me.PlMes_pedsi = PlMes_pedsi
        Me.InsVinc_pedsi = InsVinc_pedsi
        Me.NumPedido_pedsi = NumPedido_pedsi
        Me.ItemPed_pedsi = ItemPed_pedsi
        Me.Qtde_pedsi = Qtde_pedsi
        Me.Num_PedSi = Num_PedSi
        Me.ItemContrato_PedSi = ItemContrato_PedSi
    End Sub

    Public Overridable Property Empresa_pedsi() As Short
        Get
            Return _Empresa_pedsi
        End Get
        Set(value As Short)
            _Empresa_pedsi = value
        End Set
    End Property

    Public Overridable Property Obra_pedsi() As String
        Get
            Return _Obra_pedsi
        End Get
        Set(value As String)
            _Obra_pedsi = value
        End Set
    End Property

    Public Overridable Property Insumo_pedsi() As String
        Get
            Return _Insumo_pedsi
        End Get
        Set(value As String)
            _Insumo_pedsi = value
        End Set
    End Property

    Public Overridable Property Contrato_pedsi() As Integer
        Get
            Return _Contrato_pedsi
        End Get
        Set(value As Integer)
            _Contrato_pedsi = value
        End Set
    End Property

    Public Overridable Property Produto_pedsi() As Integer
        Get
            Return _Produto_pedsi
        End Get
        Set(value As Integer)
            _Produto_pedsi = value
        End Set
    End Property

    Public Overridable Property Servico_pedsi() As String
        Get
            Return _Servico_pedsi
        End Get
        Set(value As String)
            _Servico_pedsi = value
        End Set
    End Property

    Public Overridable Property Item_pedsi() As String
        Get
            Return _Item_pedsi
        End Get
        Set(value As String)
            _Item_pedsi = value
        End Set
    End Property

    Public Overridable Property PlMes_pedsi() As Date
        Get
            Return _PlMes_pedsi
        End Get
        Set(value As Date)
            _PlMes_pedsi = value
        End Set
    End Property

    Public Overridable Property InsVinc_pedsi() As String
        Get
            Return _InsVinc_pedsi
        End Get
        Set(value As String)
            _InsVinc_pedsi = value
        End Set
    End Property

    Public Overridable Property NumPedido_pedsi() As Integer
        Get
            Return _NumPedido_pedsi
        End Get
        Set(value As Integer)
            _NumPedido_pedsi = value
        End Set
    End Property

    Public Overridable Property ItemPed_pedsi() As Short
        Get
            Return _ItemPed_pedsi
        End Get
        Set(value As Short)
            _ItemPed_pedsi = value
        End Set
    End Property

    Public Overridable Property Qtde_pedsi() As Double
        Get
            ' .Value throws when the quantity was never set; a 0 quantity must be set explicitly
            ' to be readable.
            Return _Qtde_pedsi.Value
        End Get
        Set(value As Double)
            _Qtde_pedsi = New Nullable(Of Double)(value)
        End Set
    End Property

    ''' <summary>
    ''' Num_PedSi is a separate field from NumPedido_pedsi; the constructor takes both as distinct
    ''' parameters.
    ''' </summary>
    Public Overridable Property Num_PedSi() As Integer
        Get
            Return _Num_PedSi
        End Get
        Set(value As Integer)
            _Num_PedSi = value
        End Set
    End Property

    Public Overridable Property ItemContrato_PedSi() As Short
        Get
            Return _ItemContrato_PedSi.Value
        End Get
        Set(value As Short)
            ' Always wraps, so once ItemContrato_PedSi is set through the property it cannot be
            ' returned to no value that way.
            _ItemContrato_PedSi = New Nullable(Of Short)(value)
        End Set
    End Property

    ''' <summary>
    ''' The requisition the link was made for; held in memory only, ITEMPEDSI has no such column.
    ''' </summary>
    Public Property NumReq_pedsi() As Integer

    ''' <summary>
    ''' The Cap of the service item the link was made for; held in memory only, ITEMPEDSI has no
    ''' such column.
    ''' </summary>
    Public Property CapService_pedsi() As String

    ''' <summary>
    ''' The first call creates ItemPedSIColumnNames in a per-instance Static local, and later calls
    ''' on this object reuse it.
    ''' </summary>
    Function ColumnNames() As ItemPedSIColumnNames
        Static _Colunas As ItemPedSIColumnNames
        If _Colunas Is Nothing Then
            _Colunas = New ItemPedSIColumnNames
        End If
        Return _Colunas
    End Function
End Class
