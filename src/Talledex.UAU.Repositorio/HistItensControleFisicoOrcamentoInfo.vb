' Holds the nineteen values of one HistItensControleFisicoOrcamento record in private fields, each
' exposed as an Overridable get/set property with no checks or derived values. None of the fields
' is nullable, so every getter returns its field directly and an unset value reads as 0, Nothing
' or Date.MinValue rather than failing. The five Double quantities are stored side by side, and
' nothing here relates them to one another. Instances come either from New() followed by property
' writes, or from the full constructor, which routes each value through its setter. ColumnNames
' returns a per-instance cached HistItensControleFisicoOrcamentoColumnNames.
Option Explicit On
Option Strict On

Imports Talledex.UAU.DAL
Imports System

''' <summary>
''' The COM dual interface is generated from these public members, so changing, adding or reordering
''' them alters the interface early-bound COM clients depend on.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class HistItensControleFisicoOrcamentoInfo
    Inherits DAL.Info

#Region "Variables"

    ''' <summary>
    ''' All nineteen fields are non-nullable value types or Strings, so no getter in this class can
    ''' throw on an unset field.
    ''' </summary>
    Private _Num_hicfo As Int32
    ''' <summary>
    ''' EmpresaOrc_hicfo is Int16, limited to -32768 to 32767. Larger numbers overflow when the
    ''' caller converts them.
    ''' </summary>
    Private _EmpresaOrc_hicfo As Int16
    Private _ObraOrc_hicfo As String
    Private _CodOrc_hicfo As Int32
    Private _CodInsCompra_hicfo As String
    Private _CodInsOrcado_hicfo As String
    Private _CategoriaCompra_hicfo As String
    Private _CategoriaOrcada_hicfo As String
    Private _TipoControle_hicfo As Byte
    ''' <summary>
    ''' Each quantity is a Double, so for example 0.1 plus 0.2 stored here reads back as
    ''' 0.30000000000000004. Compare quantities with a tolerance rather than with =.
    ''' </summary>
    Private _Quantidade_hicfo As Double
    ''' <summary>
    ''' The linked, ordered, purchased and contracted quantities are kept independently of
    ''' Quantidade_hicfo. Any limit between them has to be enforced by whoever sets them.
    ''' </summary>
    Private _QuantidadeVinculada_hicfo As Double
    Private _QuantidadeEmPedido_hicfo As Double
    Private _QuantidadeCompras_hicfo As Double
    Private _QuantidadeEmContrato_hicfo As Double
    ''' <summary>
    ''' Motivo_hicfo, like TipoControle_hicfo, is a Byte: only 0 to 255 fit, and no code here checks
    ''' which values are meaningful.
    ''' </summary>
    Private _Motivo_hicfo As Byte
    Private _Usuario_hicfo As String
    ''' <summary>
    ''' Data_hicfo is a plain Date and reads as Date.MinValue until set.
    ''' </summary>
    Private _Data_hicfo As Date
    Private _NumeroControle_hicfo As Int32
    Private _CodUnOrcada_hicfo As String

#End Region


    Public Sub New()
    End Sub

    ''' <summary>
    ''' Four adjacent String parameters (CodInsCompra, CodInsOrcado, CategoriaCompra,
    ''' CategoriaOrcada) can be swapped without a compile error. Named arguments keep a call matched
    ''' to this order.
    ''' </summary>
    Public Sub New(ByVal Num_hicfo As Int32, ByVal EmpresaOrc_hicfo As Int16, ByVal ObraOrc_hicfo As String, ByVal CodOrc_hicfo As Int32, ByVal CodInsCompra_hicfo As String, ByVal CodInsOrcado_hicfo As String, ByVal CategoriaCompra_hicfo As String, ByVal CategoriaOrcada_hicfo As String, ByVal TipoControle_hicfo As Byte, ByVal Quantidade_hicfo As Double, ByVal QuantidadeVinculada_hicfo As Double, ByVal QuantidadeEmPedido_hicfo As Double, ByVal QuantidadeCompras_hicfo As Double, ByVal QuantidadeEmContrato_hicfo As Double, ByVal Motivo_hicfo As Byte, ByVal Usuario_hicfo As String, ByVal Data_hicfo As Date, ByVal NumeroControle_hicfo As Int32, ByVal CodUnOrcada_hicfo As String)
        ' Assigns through the Overridable properties, so subclass setter overrides run here,
        ' before the subclass's own constructor body.
        Me.Num_hicfo = Num_hicfo
        Me.EmpresaOrc_hicfo = EmpresaOrc_hicfo
        Me.ObraOrc_hicfo = ObraOrc_hicfo
        Me.CodOrc_hicfo = CodOrc_hicfo
        Me.CodInsCompra_hicfo = CodInsCompra_hicfo
        Me.CodInsOrcado_hicfo = CodInsOrcado_hicfo
        Me.CategoriaCompra_hicfo = CategoriaCompra_hicfo
        Me.CategoriaOrcada_hicfo = CategoriaOrcada_hicfo
        ' Under Option Strict, an Integer argument must be narrowed to Byte by the caller, and
        ' CByte(300) throws OverflowException before this line runs.
        Me.TipoControle_hicfo = TipoControle_hicfo
        Me.Quantidade_hicfo = Quantidade_hicfo
        Me.QuantidadeVinculada_hicfo = QuantidadeVinculada_hicfo
        Me.QuantidadeEmPedido_hicfo = QuantidadeEmPedido_hicfo
        Me.QuantidadeCompras_hicfo = QuantidadeCompras_hicfo
        Me.QuantidadeEmContrato_hicfo = QuantidadeEmContrato_hicfo
        Me.Motivo_hicfo = Motivo_hicfo
        Me.Usuario_hicfo = Usuario_hicfo
        Me.Data_hicfo = Data_hicfo
        Me.NumeroControle_hicfo = NumeroControle_hicfo
        Me.CodUnOrcada_hicfo = CodUnOrcada_hicfo
    End Sub

#Region "Propriedades"

    Public Overridable Property Num_hicfo() As Int32
        Get
            Return _Num_hicfo
        End Get
        Set(ByVal Value As Int32)
            _Num_hicfo = Value
        End Set
    End Property

    Public Overridable Property EmpresaOrc_hicfo() As Int16
        Get
            Return _EmpresaOrc_hicfo
        End Get
        Set(ByVal Value As Int16)
            _EmpresaOrc_hicfo = Value
        End Set
    End Property

    Public Overridable Property ObraOrc_hicfo() As String
        Get
            Return _ObraOrc_hicfo
        End Get
        Set(ByVal Value As String)
            _ObraOrc_hicfo = Value
        End Set
    End Property

    Public Overridable Property CodOrc_hicfo() As Int32
        Get
            Return _CodOrc_hicfo
        End Get
        Set(ByVal Value As Int32)
            _CodOrc_hicfo = Value
        End Set
    End Property

    Public Overridable Property CodInsCompra_hicfo() As String
        Get
            Return _CodInsCompra_hicfo
        End Get
        Set(ByVal Value As String)
            _CodInsCompra_hicfo = Value
        End Set
    End Property

    Public Overridable Property CodInsOrcado_hicfo() As String
        Get
            Return _CodInsOrcado_hicfo
        End Get
        Set(ByVal Value As String)
            _CodInsOrcado_hicfo = Value
        End Set
    End Property

    Public Overridable Property CategoriaCompra_hicfo() As String
        Get
            Return _CategoriaCompra_hicfo
        End Get
        Set(ByVal Value As String)
            _CategoriaCompra_hicfo = Value
        End Set
    End Property

    Public Overridable Property CategoriaOrcada_hicfo() As String
        Get
            Return _CategoriaOrcada_hicfo
        End Get
        Set(ByVal Value As String)
            _CategoriaOrcada_hicfo = Value
        End Set
    End Property

    Public Overridable Property TipoControle_hicfo() As Byte
        Get
            Return _TipoControle_hicfo
        End Get
        Set(ByVal Value As Byte)
            _TipoControle_hicfo = Value
        End Set
    End Property

    Public Overridable Property Quantidade_hicfo() As Double
        Get
            Return _Quantidade_hicfo
        End Get
        Set(ByVal Value As Double)
            _Quantidade_hicfo = Value
        End Set
    End Property

    Public Overridable Property QuantidadeVinculada_hicfo() As Double
        Get
            Return _QuantidadeVinculada_hicfo
        End Get
        Set(ByVal Value As Double)
            _QuantidadeVinculada_hicfo = Value
        End Set
    End Property

    Public Overridable Property QuantidadeEmPedido_hicfo() As Double
        Get
            Return _QuantidadeEmPedido_hicfo
        End Get
        Set(ByVal Value As Double)
            _QuantidadeEmPedido_hicfo = Value
        End Set
    End Property

    Public Overridable Property QuantidadeCompras_hicfo() As Double
        Get
            Return _QuantidadeCompras_hicfo
        End Get
        Set(ByVal Value As Double)
            _QuantidadeCompras_hicfo = Value
        End Set
    End Property

    Public Overridable Property QuantidadeEmContrato_hicfo() As Double
        Get
            Return _QuantidadeEmContrato_hicfo
        End Get
        Set(ByVal Value As Double)
            _QuantidadeEmContrato_hicfo = Value
        End Set
    End Property

    Public Overridable Property Motivo_hicfo() As Byte
        Get
            Return _Motivo_hicfo
        End Get
        Set(ByVal Value As Byte)
            _Motivo_hicfo = Value
        End Set
    End Property

    Public Overridable Property Usuario_hicfo() As String
        Get
            Return _Usuario_hicfo
        End Get
        Set(ByVal Value As String)
            _Usuario_hicfo = Value
        End Set
    End Property

    Public Overridable Property Data_hicfo() As Date
        Get
            Return _Data_hicfo
        End Get
        Set(ByVal Value As Date)
            _Data_hicfo = Value
        End Set
    End Property

    Public Overridable Property NumeroControle_hicfo() As Int32
        Get
            Return _NumeroControle_hicfo
        End Get
        Set(ByVal Value As Int32)
            _NumeroControle_hicfo = Value
        End Set
    End Property

    Public Overridable Property CodUnOrcada_hicfo() As String
        Get
            Return _CodUnOrcada_hicfo
        End Get
        Set(ByVal Value As String)
            _CodUnOrcada_hicfo = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Shadows hides any inherited ColumnNames. The member called depends on the declared type of
    ''' the reference.
    ''' </summary>
    Shadows Function ColumnNames() As _HistItensControleFisicoOrcamento.HistItensControleFisicoOrcamentoColumnNames
        ' A Static local in an instance method is kept per object. One
        ' HistItensControleFisicoOrcamentoColumnNames is created on the first call and reused
        ' afterwards.
        Static columnNamesCache As _HistItensControleFisicoOrcamento.HistItensControleFisicoOrcamentoColumnNames
        If columnNamesCache Is Nothing Then
            columnNamesCache = New _HistItensControleFisicoOrcamento.HistItensControleFisicoOrcamentoColumnNames()
        End If
        Return columnNamesCache
    End Function


End Class
