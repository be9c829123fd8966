' Holds one pairing of an origin record and a destination record. Each side is described by obra,
' contrato, produto, item, serviço and insumo codes, with their descriptions, a unit and a G1G2
' byte, and the pairing also carries two flags. Every property reads or writes its own backing
' field with no validation, derivation or link between fields, so callers can fill both sides and
' the flags in any order. Nothing is computed here: an unset String reads back as Nothing, an
' unset number as 0 and an unset flag as False.
Option Strict Off
Option Explicit On

''' <summary>
''' ComClass exposes the public properties to COM clients through a generated class interface, so
''' renaming or removing a public member changes what those clients can call.
''' </summary>
<ComClass()> Public Class PlanejamentoOrigemDestino


    ''' <summary>
    ''' Empresa and DescEmpresa are held once and apply to both the origin side and the destination
    ''' side.
    ''' </summary>
    Private _empresa As Integer
    Private _descEmpresa As String
    ''' <summary>
    ''' The origin fields start here, and the destination block below repeats them name for name; no
    ''' code in this class keeps the two sides consistent with each other.
    ''' </summary>
    Private _obraOrigem As String
    Private _descObraOrigem As String
    Private _contratoOrigem As Integer
    Private _produtoOrigem As Integer
    Private _itemOrigem As String
    Private _servicoOrigem As String
    Private _descServicoOrigem As String
    Private _insumoOrigem As String
    Private _descInsumoOrigem As String
    Private _unidInsumoOrigem As String
    ''' <summary>
    ''' A Byte holds only 0 to 255; with Option Strict Off a wider value assigned through the
    ''' property is converted at run time and raises an OverflowException outside that range rather
    ''' than being truncated.
    ''' </summary>
    Private _G1G2InsumoOrigem As Byte

    Private _obraDestino As String
    Private _descObraDestino As String
    Private _contratoDestino As Integer
    Private _produtoDestino As Integer
    Private _itemDestino As String
    Private _servicoDestino As String
    Private _descServicoDestino As String
    Private _insumoDestino As String
    Private _descInsumoDestino As String
    Private _unidInsumoDestino As String
    Private _G1G2InsumoDestino As Byte


    ''' <summary>
    ''' These auto-implemented flags default to False and are never changed inside this class, so
    ''' they stay False unless a caller sets them.
    ''' </summary>
    Public Property VinculoProcessoJaUtilizado As Boolean
    Public Property VinculoContratoJaUtilizado As Boolean

    Public Property Empresa() As Integer
        Get
            Return _empresa
        End Get
        Set(ByVal value As Integer)
            _empresa = value
        End Set
    End Property

    Public Property DescEmpresa() As String
        Get
            Return Me._descEmpresa
        End Get
        Set(value As String)
            Me._descEmpresa = value
        End Set
    End Property

    Public Property ObraOrigem() As String
        Get
            Return _obraOrigem
        End Get
        Set(ByVal value As String)
            _obraOrigem = value
        End Set
    End Property

    Public Property DescObraOrigem() As String
        Get
            Return _descObraOrigem
        End Get
        Set(value As String)
            _descObraOrigem = value
        End Set
    End Property

    ''' <summary>
    ''' Because Option Strict is Off, a caller may assign a String such as "125" and it is converted
    ''' to 125 at run time, while non-numeric text throws an InvalidCastException; the same holds
    ''' for the other Integer and Byte properties.
    ''' </summary>
    Public Property ContratoOrigem() As Integer
        Get
            Return _contratoOrigem
        End Get
        Set(ByVal value As Integer)
            _contratoOrigem = value
        End Set
    End Property

    Public Property ProdutoOrigem() As Integer
        Get
            Return _produtoOrigem
        End Get
        Set(ByVal value As Integer)
            _produtoOrigem = value
        End Set
    End Property


    Public Property ItemOrigem() As String
        Get
            Return _itemOrigem
        End Get
        Set(ByVal value As String)
            _itemOrigem = value
        End Set
    End Property

    Public Property ServicoOrigem() As String
        Get
            Return _servicoOrigem
        End Get
        Set(ByVal value As String)
            _servicoOrigem = value
        End Set
    End Property

    Public Property DescServicoOrigem() As String
        Get
            Return Me._descServicoOrigem
        End Get
        Set(value As String)
            Me._descServicoOrigem = value
        End Set
    End Property

    Public Property InsumoOrigem() As String
        Get
            Return _insumoOrigem
        End Get
        Set(ByVal value As String)
            _insumoOrigem = value
        End Set
    End Property

    Public Property DescInsumoOrigem() As String
        Get
            Return Me._descInsumoOrigem
        End Get
        Set(value As String)
            Me._descInsumoOrigem = value
        End Set
    End Property

    Public Property UnidInsumoOrigem() As String
        Get
            Return _unidInsumoOrigem
        End Get
        Set(ByVal value As String)
            _unidInsumoOrigem = value
        End Set
    End Property

    Public Property G1G2InsumoOrigem() As Byte
        Get
            Return _G1G2InsumoOrigem
        End Get
        Set(ByVal value As Byte)
            _G1G2InsumoOrigem = value
        End Set
    End Property

    'Referente ao Material/Insumo Planejamento Orçamento - Destino

    Public Property ObraDestino() As String
        Get
            Return _obraDestino
        End Get
        Set(ByVal value As String)
            _obraDestino = value
        End Set
    End Property

    Public Property DescObraDestino() As String
        Get
            Return Me._descObraDestino
        End Get
        Set(value As String)
            Me._descObraDestino = value
        End Set
    End Property

    Public Property ContratoDestino() As Integer
        Get
            Return _contratoDestino
        End Get
        Set(ByVal value As Integer)
            _contratoDestino = value
        End Set
    End Property


    Public Property ProdutoDestino() As Integer
        Get
            Return _produtoDestino
        End Get
        Set(ByVal value As Integer)
            _produtoDestino = value
        End Set
    End Property


    Public Property ItemDestino() As String
        Get
            Return _itemDestino
        End Get
        Set(ByVal value As String)
            _itemDestino = value
        End Set
    End Property

    Public Property ServicoDestino() As String
        Get
            Return _servicoDestino
        End Get
        Set(ByVal value As String)
            _servicoDestino = value
        End Set
    End Property

    Public Property DescServicoDestino() As String
        Get
            Return Me._descServicoDestino
        End Get
        Set(value As String)
            Me._descServicoDestino = value
        End Set
    End Property

    ''' <summary>
    ''' Code strings are stored exactly as given, without trimming or padding, so any normalising
    ''' before comparing them with the origin codes is up to the caller.
    ''' </summary>
    Public Property InsumoDestino() As String
        Get
            Return _insumoDestino
        End Get
        Set(ByVal value As String)
            _insumoDestino = value
        End Set
    End Property

    Public Property DescInsumoDestino() As String
        Get
            Return Me._descInsumoDestino
        End Get
        Set(value As String)
            Me._descInsumoDestino = value
        End Set
    End Property


    Public Property UnidInsumoDestino() As String
        Get
            Return _unidInsumoDestino
        End Get
        Set(ByVal value As String)
            _unidInsumoDestino = value
        End Set
    End Property

    ''' <summary>
    ''' This is set independently of G1G2InsumoOrigem; nothing here requires the two sides to carry
    ''' the same value.
    ''' </summary>
    Public Property G1G2InsumoDestino() As Byte
        Get
            Return _G1G2InsumoDestino
        End Get
        Set(ByVal value As Byte)
            _G1G2InsumoDestino = value
        End Set
    End Property

End Class
