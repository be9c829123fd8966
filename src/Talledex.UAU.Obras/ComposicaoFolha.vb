''' <summary>
''' Holds one record of two integer keys, two text codes and a Double amount in private fields. Each
''' read/write property stores and returns its value unchanged, with no validation, so a new
''' instance reads zero for the numbers and Nothing for the strings until a caller sets them.
''' </summary>
Public Class ComposicaoFolha

    Private _produto As Integer
    Private _contrato As Integer
    Private _itemPl As String
    Private _composicao As String
    Private _valor As Double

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

    Public Property Composicao As String
        Get
            Return _composicao
        End Get
        Set(value As String)
            _composicao = value
        End Set
    End Property

    ''' <summary>
    ''' Any Double is accepted, including negative values, NaN and infinity, because the setter
    ''' checks nothing.
    ''' </summary>
    Public Property Valor As Double
        Get
            Return _valor
        End Get
        Set(value As Double)
            _valor = value
        End Set
    End Property

End Class
