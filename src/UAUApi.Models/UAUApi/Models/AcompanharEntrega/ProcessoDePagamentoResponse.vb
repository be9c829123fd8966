' Holds the result of a payment process as a plain data object. Each public property reads and
' writes one private backing field with no checks or conversions, so values come back exactly as
' they were set. Itens nests the process's item lines as EstoqueProcessoResponse objects.
Namespace UAUApi.Models.AcompanharEntrega
Public Class ProcessoDePagamentoResponse

    Private _Cotacao As Integer
    Private _OrdemDeCompra As Integer
    Private _Processo As Integer
    Private _CodigoFornecedor As Integer
    Private _NomeFornecedor As String
    ''' <summary>
    ''' Subtotal, Desconto and Total are stored separately as Double, and nothing here derives Total
    ''' from the other two, so whoever fills the object must keep the three consistent.
    ''' </summary>
    Private _Subtotal As Double
    Private _Desconto As Double
    Private _Total As Double
    ''' <summary>
    ''' As a Byte, Tipo can hold only 0 to 255, and a value outside that range cannot be stored in
    ''' it.
    ''' </summary>
    Private _Tipo As Byte
    ''' <summary>
    ''' If it is never set, DataPrevista keeps Date's default value rather than Nothing, because
    ''' Date is a value type.
    ''' </summary>
    Private _DataPrevista As Date
    Private _Antecipado As String
    ''' <summary>
    ''' The class never creates this list, so Itens stays Nothing until a list is assigned, and
    ''' callers must check for that before iterating.
    ''' </summary>
    Private _Itens As List(Of EstoqueProcessoResponse)

    Public Property Cotacao() As Integer
        Get
            Return _Cotacao
        End Get

        Set(ByVal value As Integer)
            _Cotacao = value
        End Set
    End Property

    Public Property OrdemDeCompra() As Integer
        Get
            Return _OrdemDeCompra
        End Get
        Set(ByVal value As Integer)
            _OrdemDeCompra = value
        End Set
    End Property

    Public Property Processo() As Integer
        Get
            Return _Processo
        End Get
        Set(ByVal value As Integer)
            _Processo = value
        End Set
    End Property

    Public Property CodigoFornecedor() As Integer
        Get
            Return _CodigoFornecedor
        End Get
        Set(ByVal value As Integer)
            _CodigoFornecedor = value
        End Set
    End Property

    Public Property NomeFornecedor() As String
        Get
            Return _NomeFornecedor
        End Get
        Set(ByVal value As String)
            _NomeFornecedor = value
        End Set
    End Property

    Public Property Subtotal() As Double
        Get
            Return _Subtotal
        End Get
        Set(ByVal value As Double)
            _Subtotal = value
        End Set
    End Property

    Public Property Desconto() As Double
        Get
            Return _Desconto
        End Get
        Set(ByVal value As Double)
            _Desconto = value
        End Set
    End Property

    Public Property Total() As Double
        Get
            Return _Total
        End Get
        Set(ByVal value As Double)
            _Total = value
        End Set
    End Property

    Public Property Tipo() As Byte
        Get
            Return _Tipo
        End Get
        Set(ByVal value As Byte)
            _Tipo = value
        End Set
    End Property

    Public Property DataPrevista() As Date
        Get
            Return _DataPrevista
        End Get
        Set(ByVal value As Date)
            _DataPrevista = value
        End Set
    End Property

    Public Property Antecipado() As String
        Get
            Return _Antecipado
        End Get
        Set(ByVal value As String)
            _Antecipado = value
        End Set
    End Property

    Public Property Itens() As List(Of EstoqueProcessoResponse)
        Get
            Return _Itens
        End Get
        Set(ByVal value As List(Of EstoqueProcessoResponse))
            _Itens = value
        End Set
    End Property

End Class
End Namespace
