''' <summary>
''' Holds one planning input balance handled by quantity: pending quantity, coefficient, price,
''' closing month and input type.
''' </summary>
Public Class InsumosQuantidadeSaldoPL

    ''' <summary>
    ''' Empresa, Produto and Contrato are plain Integers with no validation. An instance that was
    ''' never assigned reads them as 0, so a real 0 cannot be told apart from an unset value.
    ''' </summary>
    Private _empresa As Integer
    Public Property Empresa As Integer
        Get
            Return _empresa
        End Get
        Set(value As Integer)
            _empresa = value
        End Set
    End Property

    ''' <summary>
    ''' Obra and the other String fields start as Nothing, not as an empty string. Each setter
    ''' stores whatever reference it is given, Nothing included, so readers should allow for
    ''' Nothing.
    ''' </summary>
    Private _obra As String
    Public Property Obra As String
        Get
            Return _obra
        End Get
        Set(value As String)
            _obra = value
        End Set
    End Property

    Private _produto As Integer
    Public Property Produto As Integer
        Get
            Return _produto
        End Get
        Set(value As Integer)
            _produto = value
        End Set
    End Property

    Private _contrato As Integer
    Public Property Contrato As Integer
        Get
            Return _contrato
        End Get
        Set(value As Integer)
            _contrato = value
        End Set
    End Property

    ''' <summary>
    ''' ItemPl, Servico and InsumoPl are held as strings, so any formatting in the assigned value is
    ''' kept unchanged. Comparisons on them are text comparisons, not numeric ones.
    ''' </summary>
    Private _itemPl As String
    Public Property ItemPl As String
        Get
            Return _itemPl
        End Get
        Set(value As String)
            _itemPl = value
        End Set
    End Property

    Private _servico As String
    Public Property Servico As String
        Get
            Return _servico
        End Get
        Set(value As String)
            _servico = value
        End Set
    End Property

    ''' <summary>
    ''' DescServico and DescInsumoPl are stored apart from their codes, and nothing here keeps a
    ''' description in step when Servico or InsumoPl changes.
    ''' </summary>
    Private _descServico As String
    Public Property DescServico As String
        Get
            Return _descServico
        End Get
        Set(value As String)
            _descServico = value
        End Set
    End Property

    Private _insumoPl As String
    Public Property InsumoPl As String
        Get
            Return _insumoPl
        End Get
        Set(value As String)
            _insumoPl = value
        End Set
    End Property

    Private _descInsumoPl As String
    Public Property DescInsumoPl As String
        Get
            Return _descInsumoPl
        End Get
        Set(value As String)
            _descInsumoPl = value
        End Set
    End Property

    Private _quantidadePendente As Double
    ''' <summary>
    ''' QuantidadePendente, Coeficiente and Preco are stored separately. No value is derived here,
    ''' so any product of them is left to the caller.
    ''' </summary>
    Public Property QuantidadePendente As Double
        Get
            Return _quantidadePendente
        End Get
        Set(value As Double)
            _quantidadePendente = value
        End Set
    End Property

    ''' <summary>
    ''' Coeficiente accepts any Double, including negative values, zero, NaN or infinity. For
    ''' example, a caller multiplying QuantidadePendente 10 by Coeficiente 0 and Preco 5 gets 0.
    ''' </summary>
    Private _coeficiente As Double
    Public Property Coeficiente As Double
        Get
            Return _coeficiente
        End Get
        Set(value As Double)
            _coeficiente = value
        End Set
    End Property

    ''' <summary>
    ''' Preco is a Double, so sums of prices can carry binary rounding: 0.1 + 0.2 gives
    ''' 0.30000000000000004, not 0.3.
    ''' </summary>
    Private _preco As Double
    Public Property Preco As Double
        Get
            Return _preco
        End Get
        Set(value As Double)
            _preco = value
        End Set
    End Property

    Private _mesFechamento As Date
    ''' <summary>
    ''' MesFechamento reads as Date.MinValue when never set.
    ''' </summary>
    Public Property MesFechamento As Date
        Get
            Return _mesFechamento
        End Get
        Set(value As Date)
            ' The setter keeps the full Date as given, day and time included, and nothing trims it
            ' to the first day of the month. Two values in the same month can therefore still
            ' compare unequal.
            _mesFechamento = value
        End Set
    End Property

    Private _tipoInsumo As Byte
    ''' <summary>
    ''' TipoInsumo is a Byte, limited to 0 to 255.
    ''' </summary>
    Public Property TipoInsumo As Byte
        Get
            Return _tipoInsumo
        End Get
        Set(value As Byte)
            ' Values arrive already as Byte. Under VB's default overflow checking, a caller
            ' converting an Integer such as 256 gets an OverflowException at that conversion,
            ' before this setter runs.
            _tipoInsumo = value
        End Set
    End Property
End Class
