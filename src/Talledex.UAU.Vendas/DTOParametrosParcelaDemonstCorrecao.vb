''' <summary>
''' DTO de Parâmetros no qual é retornado o cálculo de correção de uma parcela.
''' Essa classe é utilizada na correção da parcela em Contas a Receber.
''' </summary>
Public Class DTOParametrosParcelaDemonstCorrecao
    Implements IDisposable

    ''' <summary>
    ''' The charge type code is stored as a free string. Nothing here limits it to the codes listed
    ''' in the property summary, so an unlisted code such as "Q" is kept unchanged.
    ''' </summary>
    Private _tipo As String
    ''' <summary>
    ''' Tipo do encargo. Valores padrões:###
    ''' A	Multa Atraso
    ''' B	Juros Atraso
    ''' E	Encargo Antecipação
    ''' X	Desconto
    ''' Z	Atraso Correção
    ''' </summary>
    Public Property tipo() As String
        Get
            Return _tipo
        End Get
        Set(ByVal value As String)
            _tipo = value
        End Set
    End Property

    ''' <summary>
    ''' This is set separately from tipo. Nothing keeps the description in step with the code, so
    ''' the two can disagree if only one is updated.
    ''' </summary>
    Private _descricaoTipo As String
    ''' <summary>
    ''' Descrição do tipo
    ''' </summary>
    Public Property descricaoTipo() As String
        Get
            Return _descricaoTipo
        End Get
        Set(ByVal value As String)
            _descricaoTipo = value
        End Set
    End Property

    ''' <summary>
    ''' dataCalculo and dataCorrecao both start at DateTime.MinValue until they are set. A value of
    ''' MinValue therefore means the date was never assigned.
    ''' </summary>
    Private _dataCalculo As DateTime
    Public Property dataCalculo() As DateTime
        Get
            Return _dataCalculo
        End Get
        Set(ByVal value As DateTime)
            _dataCalculo = value
        End Set
    End Property

    Private _dataCorrecao As DateTime
    Public Property dataCorrecao() As DateTime
        Get
            Return _dataCorrecao
        End Get
        Set(ByVal value As DateTime)
            _dataCorrecao = value
        End Set
    End Property

    ''' <summary>
    ''' The two interest rates are stored side by side. This class neither combines them nor applies
    ''' them to valorOriginal; it only carries the numbers.
    ''' </summary>
    Private _primeiraTaxaJuros As Double
    Public Property primeiraTaxaJuros() As Double
        Get
            Return _primeiraTaxaJuros
        End Get
        Set(ByVal value As Double)
            _primeiraTaxaJuros = value
        End Set
    End Property

    Private _segundaTaxaJuros As Double
    Public Property segundaTaxaJuros() As Double
        Get
            Return _segundaTaxaJuros
        End Get
        Set(ByVal value As Double)
            _segundaTaxaJuros = value
        End Set
    End Property

    Private _valorOriginal As Double
    Public Property valorOriginal() As Double
        Get
            Return _valorOriginal
        End Get
        Set(ByVal value As Double)
            _valorOriginal = value
        End Set
    End Property

    Private _dataVencimento As DateTime
    Public Property dataVencimento() As DateTime
        Get
            Return _dataVencimento
        End Get
        Set(ByVal value As DateTime)
            _dataVencimento = value
        End Set
    End Property

    ''' <summary>
    ''' multa and jurosAtraso hold amounts exactly as assigned. Nothing here derives them from
    ''' dataVencimento, the dates or the rates.
    ''' </summary>
    Private _multa As Double
    Public Property multa() As Double
        Get
            Return _multa
        End Get
        Set(ByVal value As Double)
            _multa = value
        End Set
    End Property

    Private _jurosAtraso As Double
    Public Property jurosAtraso() As Double
        Get
            Return _jurosAtraso
        End Get
        Set(ByVal value As Double)
            _jurosAtraso = value
        End Set
    End Property

#Region "IDisposable Support"
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ''' <summary>
    ''' Like the other overload, this only marks the instance as disposed. The check on
    ''' disposedValue wraps an empty block.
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
