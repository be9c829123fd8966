''' <summary>
''' Carries the data for cancelling a quantity of one input on an order. It holds the company, site,
''' process, order number, quotation, supplier, process type and input code, plus the quantity to
''' cancel and the original quantity. Every property only stores and returns its field. Nothing is
''' validated or derived, so all consistency between the values is up to whoever fills and reads the
''' object.
''' </summary>
Public Class ItemEntregaCancelar
    Private _empresa As Integer
    ''' <summary>
    ''' Unlike the other key fields, obra is a string, and it starts as Nothing until set.
    ''' </summary>
    Private _obra As String
    Private _processo As Integer
    Private _numeroOC As Integer
    Private _cotacao As Integer
    Private _fornecedor As Integer
    ''' <summary>
    ''' Because it is a Byte, the process type only holds 0 to 255. A caller converting a larger
    ''' number gets an OverflowException before the setter runs.
    ''' </summary>
    Private _tipoProcesso As Byte
    Private _insumo As String
    ''' <summary>
    ''' Both quantities are Doubles stored exactly as given. The class itself does not compare them
    ''' or check for zero or negative values.
    ''' </summary>
    Private _quantidadeCancelar As Double
    Private _quantidadeOriginal As Double

    Public Property empresa() As Integer
        Get
            Return _empresa
        End Get
        Set(ByVal value As Integer)
            _empresa = value
        End Set
    End Property

    Public Property obra() As String
        Get
            Return _obra
        End Get
        Set(ByVal value As String)
            _obra = value
        End Set
    End Property

    Public Property processo() As Integer
        Get
            Return _processo
        End Get
        Set(ByVal value As Integer)
            _processo = value
        End Set
    End Property

    Public Property numeroOC() As Integer
        Get
            Return _numeroOC
        End Get
        Set(ByVal value As Integer)
            _numeroOC = value
        End Set
    End Property

    Public Property cotacao() As Integer
        Get
            Return _cotacao
        End Get
        Set(ByVal value As Integer)
            _cotacao = value
        End Set
    End Property

    Public Property fornecedor() As Integer
        Get
            Return _fornecedor
        End Get
        Set(ByVal value As Integer)
            _fornecedor = value
        End Set
    End Property

    Public Property tipoProcesso() As Byte
        Get
            Return _tipoProcesso
        End Get
        Set(ByVal value As Byte)
            _tipoProcesso = value
        End Set
    End Property

    Public Property insumo() As String
        Get
            Return _insumo
        End Get
        Set(ByVal value As String)
            _insumo = value
        End Set
    End Property

    Public Property quantidadeCancelar() As Double
        Get
            Return _quantidadeCancelar
        End Get
        Set(ByVal value As Double)
            _quantidadeCancelar = value
        End Set
    End Property

    Public Property quantidadeOriginal() As Double
        Get
            Return _quantidadeOriginal
        End Get
        Set(ByVal value As Double)
            _quantidadeOriginal = value
        End Set
    End Property
End Class
