''' <summary>
''' Describes one field of a fixed-width record line: its order, width, decimal places, kind and the
''' value to write. EstruturaBase finds each property of this type on a record by reflection, skips
''' those left Nothing, sorts the rest by Sequencia and formats each Valor by Tipo and Tamanho
''' before joining them with no delimiter. Every setting except Valor is fixed by the constructor.
''' </summary>
Public Class LayoutRegistro

    ''' <summary>
    ''' Chooses how EstruturaBase.formataCampo writes Valor: Numerico pads with zeros, Alfanumerico
    ''' and Telefone trim, pad right with spaces and cut to Tamanho, AlfanumericoAlinhadoDireita
    ''' pads left instead, NumericoComSeparadorPonto keeps a '.' before the decimals, and Data
    ''' writes yyyyMMdd whatever Tamanho is.
    ''' </summary>
    Public Enum TipoCampo
    Numerico = 0
    Alfanumerico = 1
    Data = 2
    Telefone = 3
    NumericoComSeparadorPonto = 4
    AlfanumericoAlinhadoDireita = 5
    End Enum

    Private valorValue As Object
    Private sequenciaValue As Integer
    Private nomeCampoValue As String
    Private descricaoCampoValue As String
    Private obrigatorioValue As Boolean
    Private tamanhoValue As Integer
    Private quantidadeCasasDecimaisValue As Integer
    Private posicaoInicialValue As Integer
    Private posicaoFinalValue As Integer
    Private tipoValue As TipoCampo

    Public Sub New(ByVal sequencia As Integer, ByVal nomeCampo As String, ByVal descricaoCampo As String, ByVal obrigatorio As Boolean, ByVal tamanho As Integer, ByVal quantidadeCasasDec As Integer, ByVal posicaoInicial As Integer, ByVal posicaoFinal As Integer, Optional ByVal tipo As TipoCampo = TipoCampo.Numerico)
        ' Sequencia gives the field's place in the line: EstruturaBase joins the fields in its
        ' order.
        sequenciaValue = sequencia
        nomeCampoValue = nomeCampo
        obrigatorioValue = obrigatorio
        descricaoCampoValue = descricaoCampo
        tamanhoValue = tamanho
        quantidadeCasasDecimaisValue = quantidadeCasasDec
        posicaoInicialValue = posicaoInicial
        posicaoFinalValue = posicaoFinal
        tipoValue = tipo
        ' Valor starts as a plain object rather than Nothing until the caller assigns the real
        ' value.
        valorValue = New Object()
    End Sub

    Property Valor() As Object
        Get
            Return valorValue
        End Get
        Set(ByVal value As Object)
            valorValue = value
        End Set
    End Property

    ReadOnly Property Sequencia() As Integer
        Get
            Return sequenciaValue
        End Get
    End Property

    ReadOnly Property NomeCampo() As String
        Get
            Return nomeCampoValue
        End Get
    End Property

    ReadOnly Property DescricaoCampo() As String
        Get
            Return descricaoCampoValue
        End Get
    End Property

    ReadOnly Property Obrigatorio() As Boolean
        Get
            Return obrigatorioValue
        End Get
    End Property

    ReadOnly Property Tamanho() As Integer
        Get
            Return tamanhoValue
        End Get
    End Property

    ''' <summary>
    ''' With Numerico, a count above zero writes the value as a decimal with no separator, e.g. 12.5
    ''' with 2 decimals becomes 1250 padded to Tamanho.
    ''' </summary>
    ReadOnly Property QuantidadeCasasDecimais() As Integer
        Get
            Return quantidadeCasasDecimaisValue
        End Get
    End Property

    ReadOnly Property PosicaoInicial() As Integer
        Get
            Return posicaoInicialValue
        End Get
    End Property

    ReadOnly Property PosicaoFinal() As Integer
        Get
            Return posicaoFinalValue
        End Get
    End Property

    ReadOnly Property Tipo() As TipoCampo
        Get
            Return tipoValue
        End Get
    End Property

End Class
