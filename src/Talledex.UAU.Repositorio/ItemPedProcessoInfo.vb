' Holds the values of one ItemPedProcesso record, linking an order item to NumProc_ItemProc, and
' inherits Info. The order item is given by company, Obra, insumo, order number and item number.
' All six fields are plain value types or strings behind Overridable properties, so no getter can
' throw. ColumnNames returns a lazily created per-instance column-name object.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._ItemPedProcesso

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItemPedProcessoInfo
    Inherits Info

    ''' <summary>
    ''' None of these fields is Nullable: after the empty constructor the numbers read as 0 and the
    ''' strings as Nothing, never as missing.
    ''' </summary>
    Private _Empresa_ItemProc As Short
    Private _Obra_ItemProc As String
    Private _Insumo_ItemProc As String
    Private _NumPedido_ItemProc As Integer
    Private _ItemPed_ItemProc As Short
    Private _NumProc_ItemProc As Integer

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Calls Info's parameterless constructor first, then routes each argument through its
    ''' Overridable property.
    ''' </summary>
    Public Sub New(Empresa_ItemProc As Short, Obra_ItemProc As String, Insumo_ItemProc As String, NumPedido_ItemProc As Integer, ItemPed_ItemProc As Short, NumProc_ItemProc As Integer)
        MyBase.New()
        Me.Empresa_ItemProc = Empresa_ItemProc
        Me.Obra_ItemProc = Obra_ItemProc
        Me.Insumo_ItemProc = Insumo_ItemProc
        Me.NumPedido_ItemProc = NumPedido_ItemProc
        ' ItemPed_ItemProc is a Short, so values above 32767 cannot be passed here.
        Me.ItemPed_ItemProc = ItemPed_ItemProc
        Me.NumProc_ItemProc = NumProc_ItemProc
    End Sub

    Public Overridable Property Empresa_ItemProc() As Short
        Get
            Return _Empresa_ItemProc
        End Get
        Set(value As Short)
            _Empresa_ItemProc = value
        End Set
    End Property

    Public Overridable Property Obra_ItemProc() As String
        Get
            Return _Obra_ItemProc
        End Get
        Set(value As String)
            _Obra_ItemProc = value
        End Set
    End Property

    Public Overridable Property Insumo_ItemProc() As String
        Get
            Return _Insumo_ItemProc
        End Get
        Set(value As String)
            _Insumo_ItemProc = value
        End Set
    End Property

    Public Overridable Property NumPedido_ItemProc() As Integer
        Get
            Return _NumPedido_ItemProc
        End Get
        Set(value As Integer)
            _NumPedido_ItemProc = value
        End Set
    End Property

    Public Overridable Property ItemPed_ItemProc() As Short
        Get
            Return _ItemPed_ItemProc
        End Get
        Set(value As Short)
            _ItemPed_ItemProc = value
        End Set
    End Property

    Public Overridable Property NumProc_ItemProc() As Integer
        Get
            Return _NumProc_ItemProc
        End Get
        Set(value As Integer)
            _NumProc_ItemProc = value
        End Set
    End Property

    ''' <summary>
    ''' Kept in a Static local, which is per instance, so each object builds its
    ''' ItemPedProcessoColumnNames once, on first call.
    ''' </summary>
    Function ColumnNames() As ItemPedProcessoColumnNames
        Static _Colunas As ItemPedProcessoColumnNames
        If _Colunas Is Nothing Then
            _Colunas = New ItemPedProcessoColumnNames
        End If
        Return _Colunas
    End Function
End Class
