''' <summary>
''' Holds one sale item: a product code and description, a customization number, an identifier
''' string and a quantity. Each one is a plain property over a private field, with no checks.
''' Because quantity is a Double, fractional amounts are kept as given. It implements IDisposable,
''' but Dispose only sets a flag and releases nothing.
''' </summary>
Public Class DTOItemVenda
    Implements IDisposable

#Region " Propriedades "

    Private _codigoProduto As Integer
    Public Property codigoProduto() As Integer
        Get
            Return _codigoProduto
        End Get
        Set(ByVal value As Integer)
            _codigoProduto = value
        End Set
    End Property

    Private _descricaoProduto As String
    Public Property descricaoProduto() As String
        Get
            Return _descricaoProduto
        End Get
        Set(ByVal value As String)
            _descricaoProduto = value
        End Set
    End Property

    Private _numeroPersonalizacao As Integer
    Public Property numeroPersonalizacao() As Integer
        Get
            Return _numeroPersonalizacao
        End Get
        Set(ByVal value As Integer)
            _numeroPersonalizacao = value
        End Set
    End Property

    Private _identificador As String
    Public Property identificador() As String
        Get
            Return _identificador
        End Get
        Set(ByVal value As String)
            _identificador = value
        End Set
    End Property

    Private _quantidade As Double
    Public Property quantidade() As Double
        Get
            Return _quantidade
        End Get
        Set(ByVal value As Double)
            _quantidade = value
        End Set
    End Property

#End Region

#Region "IDisposable Support"
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ''' <summary>
    ''' Sets disposedValue to True on every call, whatever disposing is. The If block is empty, so
    ''' no resource is released.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
#End Region

End Class
