''' <summary>
''' Carries one parcel row of a sale model, filled in one step through the constructor and
''' afterwards readable and writable property by property. The constructor copies its sixteen
''' arguments into the backing fields, narrowing fixarDataInicio to Byte and turning the two
''' nullable second-rate values into plain values. ValorTotal and DtFixada are not constructor
''' arguments, so they stay at 0 and Nothing until a caller assigns them. Because a Sub New with
''' parameters is declared, the class has no parameterless constructor, and every instance needs all
''' sixteen values.
''' </summary>
Public Class ModeloVendaPlanej

    ''' <summary>
    ''' Takes one row of the sale model's parcels (VendaPlanejParametro) in column order; an empty
    ''' second rate date or percentage reads as Date.MinValue or 0.
    ''' </summary>
    Public Sub New(numVpp As Integer, numParcela As Integer, tipo As String, dataInicio As Date,
                   dataInicioPrimTaxJuros As Date, dataReajuste As Date, fixarDataInicio As Integer,
                   porcentagemTipoParc As Double, frequencia As String, possuiCorrecao As Byte,
                   porcPrimTaxaJuros As Double, amortizacao As Byte, idxReajuste As String,
                   dtJurosComJuros As Byte, dataSegundaTaxJuros As Date?, porcSegTaxaJuros As Double?)
        ' Assignments target the backing fields because VB names are case-insensitive: each
        ' parameter shadows the property of the same name. Writing NumParcela = numParcela here
        ' would therefore only assign the parameter to itself.
        _numVpp = numVpp
        _numParcela = numParcela
        _tipo = tipo
        _dataInicio = dataInicio
        _dataInicioPrimTaxJuros = dataInicioPrimTaxJuros
        _dataReajuste = dataReajuste
        ' With the default integer overflow checks, CByte accepts 0 to 255 unchanged, so 1 stays
        ' 1. A value of 256 or -1 throws an OverflowException, and the object is not created.
        _fixarDataInicio = CByte(fixarDataInicio)
        _porcentagemTipoParc = porcentagemTipoParc
        _frequencia = frequencia
        _possuiCorrecao = possuiCorrecao
        _porcPrimTaxaJuros = porcPrimTaxaJuros
        _amortizacao = amortizacao
        _idxReajuste = idxReajuste
        ' The Byte argument widens into the Integer field without loss, although the
        ' DtJurosComJuros setter accepts any Integer later on.
        _dtJurosComJuros = dtJurosComJuros
        ' After GetValueOrDefault, the field can no longer show whether the caller passed Nothing
        ' or an actual Date.MinValue, and the same holds for 0 in the percentage below.
        _dataSegundaTaxJuros = dataSegundaTaxJuros.GetValueOrDefault()
        _porcSegTaxaJuros = porcSegTaxaJuros.GetValueOrDefault()
    End Sub

    Private _numVpp As Integer
    Public Property numVpp() As Integer
        Get
            Return _numVpp
        End Get
        Set(ByVal Value As Integer)
            _numVpp = Value
        End Set
    End Property

    Private _numParcela As Integer
    Public Property NumParcela() As Integer
        Get
            Return _numParcela
        End Get
        Set(ByVal Value As Integer)
            _numParcela = Value
        End Set
    End Property

    Private _tipo As String
    Public Property Tipo() As String
        Get
            Return _tipo
        End Get
        Set(ByVal Value As String)
            _tipo = Value
        End Set
    End Property

    Private _dataInicio As Date
    Public Property DataInicio() As Date
        Get
            Return _dataInicio
        End Get
        Set(ByVal Value As Date)
            _dataInicio = Value
        End Set
    End Property

    Private _dataReajuste As Date
    Public Property DataReajuste() As Date
        Get
            Return _dataReajuste
        End Get
        Set(ByVal Value As Date)
            _dataReajuste = Value
        End Set
    End Property

    Private _dataInicioPrimTaxJuros As Date
    Public Property DataInicioPrimTaxJuros() As Date
        Get
            Return _dataInicioPrimTaxJuros
        End Get
        Set(ByVal Value As Date)
            _dataInicioPrimTaxJuros = Value
        End Set
    End Property

    ''' <summary>
    ''' The field and property are Byte while the constructor takes an Integer. The setter path has
    ''' no conversion, so only constructor input can overflow.
    ''' </summary>
    Private _fixarDataInicio As Byte
    Public Property FixarDataInicio() As Byte
        Get
            Return _fixarDataInicio
        End Get
        Set(ByVal Value As Byte)
            _fixarDataInicio = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored exactly as passed, with no scaling, so the percentage unit the caller uses is the
    ''' unit later readers get.
    ''' </summary>
    Private _porcentagemTipoParc As Double
    Public Property PorcentagemTipoParc() As Double
        Get
            Return _porcentagemTipoParc
        End Get
        Set(ByVal Value As Double)
            _porcentagemTipoParc = Value
        End Set
    End Property

    Private _valorTotal As Double
    Public Property ValorTotal() As Double
        Get
            Return _valorTotal
        End Get
        Set(ByVal Value As Double)
            _valorTotal = Value
        End Set
    End Property

    Private _frequencia As String
    Public Property Frequencia() As String
        Get
            Return _frequencia
        End Get
        Set(ByVal Value As String)
            _frequencia = Value
        End Set
    End Property

    Private _possuiCorrecao As Byte
    Public Property PossuiCorrecao() As Byte
        Get
            Return _possuiCorrecao
        End Get
        Set(ByVal Value As Byte)
            _possuiCorrecao = Value
        End Set
    End Property

    Private _porcPrimTaxaJuros As Double
    Public Property PorcPrimTaxaJuros() As Double
        Get
            Return _porcPrimTaxaJuros
        End Get
        Set(ByVal Value As Double)
            _porcPrimTaxaJuros = Value
        End Set
    End Property

    Private _amortizacao As Byte
    Public Property Amortizacao() As Byte
        Get
            Return _amortizacao
        End Get
        Set(ByVal Value As Byte)
            _amortizacao = Value
        End Set
    End Property

    Private _idxReajuste As String
    Public Property IdxReajuste() As String
        Get
            Return _idxReajuste
        End Get
        Set(ByVal Value As String)
            _idxReajuste = Value
        End Set
    End Property

    Private _dtFixada As String
    Public Property DtFixada() As String
        Get
            Return _dtFixada
        End Get
        Set(ByVal Value As String)
            _dtFixada = Value
        End Set
    End Property

    Private _dtJurosComJuros As Integer
    Public Property DtJurosComJuros() As Integer
        Get
            Return _dtJurosComJuros
        End Get
        Set(ByVal Value As Integer)
            _dtJurosComJuros = Value
        End Set
    End Property

    Private _porcSegTaxaJuros As Double
    Public Property PorcSegTaxaJuros() As Double
        Get
            Return _porcSegTaxaJuros
        End Get
        Set(ByVal Value As Double)
            _porcSegTaxaJuros = Value
        End Set
    End Property

    Private _dataSegundaTaxJuros As Date
    Public Property DataSegundaTaxJuros() As Date
        Get
            Return _dataSegundaTaxJuros
        End Get
        Set(ByVal Value As Date)
            _dataSegundaTaxJuros = Value
        End Set
    End Property

End Class
