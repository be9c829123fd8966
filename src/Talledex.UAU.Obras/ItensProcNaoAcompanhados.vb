''' <summary>
''' Serves both as a record for one process item tied to a planning line (quantities, prices,
''' discounts, surcharges, excluded and unapplied amounts, flags) and as an enumerator over an array
''' of such records. The array arrives through the constructor that takes it or through the public
''' _ItensNaoAC field, and a private cursor walks it. The cursor starts at -1; MoveNext advances it
''' and reports whether it still points inside the array, Current reads the element there, and Reset
''' sets it back to -1. A caller must call MoveNext before the first read of Current, and the record
''' properties of the enumerating instance are unrelated to the elements it returns.
''' </summary>
Public Class ItensProcNaoAcompanhados
    Implements IEnumerator

    ''' <summary>
    ''' Public and settable from outside, so replacing the array mid-loop makes the next MoveNext
    ''' and Current use the new array at the same cursor position.
    ''' </summary>
    Public _ItensNaoAC() As ItensProcNaoAcompanhados
    Private _obra As String
    Private _produto As Integer
    Private _contrato As Integer
    Private _itemPl As String
    Private _servico As String
    Private _insumoPl As String
    Private _mesPl As Date
    Private _unidadeInsPl As String
    Private _insumoProc As String
    Private _numeroProc As Integer
    Private _quantidade As Decimal
    Private _preco As Decimal
    Private _g1g2 As Integer
    Private _tipoSI As Integer
    ''' <summary>
    ''' Total and Percentual are stored values, not computed from Quantidade and Preco, and keep
    ''' whatever the caller wrote.
    ''' </summary>
    Private _total As Decimal
    Private _percentual As Decimal
    Private _qtdeEstoque As Decimal
    Private _precoEstoque As Decimal
    Private _valorDesconto As Decimal
    Private _valorAcrescimo As Decimal
    Private _valorParcExcluida As Decimal
    Private _qtdeSINaoAplicada As Decimal
    Private _valorSINaoAplicada As Decimal
    Private _antecipado As Integer
    Private _tipoProcesso As Integer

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

    Public Property MesPl As Date
        Get
            Return _mesPl
        End Get
        Set(value As Date)
            _mesPl = value
        End Set
    End Property

    Public Property UnidadeInsPl As String
        Get
            Return _unidadeInsPl
        End Get
        Set(value As String)
            _unidadeInsPl = value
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

    Public Property NumeroProc As Integer
        Get
            Return _numeroProc
        End Get
        Set(value As Integer)
            _numeroProc = value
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

    Public Property G1G2 As Integer
        Get
            Return _g1g2
        End Get
        Set(value As Integer)
            _g1g2 = value
        End Set
    End Property

    Public Property TipoSI As Integer
        Get
            Return _tipoSI
        End Get
        Set(value As Integer)
            _tipoSI = value
        End Set
    End Property

    Public Property Total As Decimal
        Get
            Return _total
        End Get
        Set(value As Decimal)
            _total = value
        End Set
    End Property

    Public Property Percentual As Decimal
        Get
            Return _percentual
        End Get
        Set(value As Decimal)
            _percentual = value
        End Set
    End Property

    Public Property QtdeEstoque As Decimal
        Get
            Return _qtdeEstoque
        End Get
        Set(value As Decimal)
            _qtdeEstoque = value
        End Set
    End Property

    Public Property PrecoEstoque As Decimal
        Get
            Return _precoEstoque
        End Get
        Set(value As Decimal)
            _precoEstoque = value
        End Set
    End Property

    Public Property ValorDesconto As Decimal
        Get
            Return _valorDesconto
        End Get
        Set(value As Decimal)
            _valorDesconto = value
        End Set
    End Property

    Public Property ValorAcrescimo As Decimal
        Get
            Return _valorAcrescimo
        End Get
        Set(value As Decimal)
            _valorAcrescimo = value
        End Set
    End Property

    Public Property ValorParcExcluida As Decimal
        Get
            Return _valorParcExcluida
        End Get
        Set(value As Decimal)
            _valorParcExcluida = value
        End Set
    End Property

    Public Property QtdeSINaoAplicada As Decimal
        Get
            Return _qtdeSINaoAplicada
        End Get
        Set(value As Decimal)
            _qtdeSINaoAplicada = value
        End Set
    End Property

    Public Property ValorSINaoAplicada As Decimal
        Get
            Return _valorSINaoAplicada
        End Get
        Set(value As Decimal)
            _valorSINaoAplicada = value
        End Set
    End Property

    Public Property Antecipado As Integer
        Get
            Return _antecipado
        End Get
        Set(value As Integer)
            _antecipado = value
        End Set
    End Property

    Public Property TipoProcesso As Integer
        Get
            Return _tipoProcesso
        End Get
        Set(value As Integer)
            _tipoProcesso = value
        End Set
    End Property

    ''' <summary>
    ''' Keeps the caller's array reference rather than a copy, so later edits to that array show up
    ''' during enumeration.
    ''' </summary>
    Public Sub New(ByVal lista() As ItensProcNaoAcompanhados)
        _ItensNaoAC = lista
    End Sub

    ''' <summary>
    ''' Leaves _ItensNaoAC as Nothing, so MoveNext and Current throw NullReferenceException until an
    ''' array is assigned to the field.
    ''' </summary>
    Public Sub New()
    End Sub

    Public ReadOnly Property Current() As Object Implements IEnumerator.Current
        Get
            ' Reading before the first MoveNext (cursor -1) or after MoveNext has returned False
            ' (cursor at Length or beyond) indexes outside the array. The IndexOutOfRangeException
            ' is turned into InvalidOperationException, the exception IEnumerator.Current raises
            ' in those states.
            Try
                Return (_ItensNaoAC(posicao))
            Catch ex As IndexOutOfRangeException
                Throw New InvalidOperationException
            End Try
        End Get
    End Property
    ''' <summary>
    ''' Initialised to -1 at construction even though it is declared after Current, so a new
    ''' instance is positioned before the first element.
    ''' </summary>
    Private posicao As Integer = -1

    Public Sub Reset() Implements IEnumerator.Reset
        posicao = -1
    End Sub

    Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
        ' Advances first, then tests. With a two-element array, successive calls return True
        ' (cursor 0), True (1) and False (2), and further calls keep returning False while the
        ' cursor keeps growing.
        posicao += 1
        Return (posicao < _ItensNaoAC.Length)
    End Function
End Class
