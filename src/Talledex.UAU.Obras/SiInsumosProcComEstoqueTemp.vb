''' <summary>
''' Holds one process input line linked to a planning line and adds two computed read-only values.
''' Total is quantity times price, and ChavePl is a text key built from four planning-line fields.
''' Both are recalculated on every read from the current property values, so they reflect the latest
''' assignments with no refresh step.
''' </summary>
Public Class SiInsumosProcComEstoqueTemp

#Region "Atributos"

    Private _empresa As Integer
    Private _obra As String
    Private _produto As Integer
    Private _contrato As Integer
    Private _itemPl As String
    Private _servico As String
    Private _insumoPl As String
    Private _insumoProc As String
    Private _numeroProc As Integer
    Private _mesPl As Date
    Private _g1g2 As Integer
    Private _unidInsPl As String
    Private _quantidade As Decimal
    Private _preco As Decimal

#End Region

#Region "Propriedades"

    Public Property Empresa As Integer
        Get
            Return _empresa
        End Get
        Set(value As Integer)
            _empresa = value
        End Set
    End Property

    Public Property Obra As String
        Get
            Return _obra
        End Get
        Set(value As String)
            _obra = value
        End Set
    End Property

    Public Property Produto As Integer
        Get
            Return _produto
        End Get
        Set(value As Integer)
            _produto = value
        End Set
    End Property

    Public Property Contrato As Integer
        Get
            Return _contrato
        End Get
        Set(value As Integer)
            _contrato = value
        End Set
    End Property

    Public Property ItemPl As String
        Get
            Return _itemPl
        End Get
        Set(value As String)
            _itemPl = value
        End Set
    End Property

    Public Property Servico As String
        Get
            Return _servico
        End Get
        Set(value As String)
            _servico = value
        End Set
    End Property

    Public Property InsumoPl As String
        Get
            Return _insumoPl
        End Get
        Set(value As String)
            _insumoPl = value
        End Set
    End Property

    Public Property InsumoProc As String
        Get
            Return _insumoProc
        End Get
        Set(value As String)
            _insumoProc = value
        End Set
    End Property

    ''' <summary>
    ''' The field _numeroProc is exposed as NumeroProcesso, not the NumeroProc name used in sibling
    ''' classes.
    ''' </summary>
    Public Property NumeroProcesso As Integer
        Get
            Return _numeroProc
        End Get
        Set(value As Integer)
            _numeroProc = value
        End Set
    End Property

    Public Property MesPl As Date
        Get
            Return _mesPl
        End Get
        Set(value As Date)
            _mesPl = value
        End Set
    End Property

    Public Property G1G2 As Integer
        Get
            Return _g1g2
        End Get
        Set(value As Integer)
            _g1g2 = value
        End Set
    End Property

    Public Property UnidInsPl As String
        Get
            Return _unidInsPl
        End Get
        Set(value As String)
            _unidInsPl = value
        End Set
    End Property

    Public Property Quantidade As Decimal
        Get
            Return _quantidade
        End Get
        Set(value As Decimal)
            _quantidade = value
        End Set
    End Property

    Public Property Preco As Decimal
        Get
            Return _preco
        End Get
        Set(value As Decimal)
            _preco = value
        End Set
    End Property

    ReadOnly Property Total As Decimal
        Get
            ' Multiplies as Decimal on each read, e.g. Quantidade 2.5 and Preco 10.00 give 25.000;
            ' a product beyond the Decimal range throws OverflowException.
            Return Quantidade * Preco
        End Get
    End Property

    ReadOnly Property ChavePl As String
        Get
            ' Joins Produto, Contrato, Servico and ItemPl as text in that order with no separator,
            ' and & turns Nothing strings into empty text. Produto 1, Contrato 23, Servico "A" and
            ' ItemPl "7" give "123A7", and Produto 12 with Contrato 3 gives the same key.
            Return Produto & Contrato & Servico & ItemPl
        End Get
    End Property

#End Region

End Class
