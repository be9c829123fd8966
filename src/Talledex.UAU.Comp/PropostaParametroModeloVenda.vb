''' <summary>
''' Two data-only classes: the first carries the settings of one installment line in a sales model
''' (amounts, percentage, adjustment and interest dates, type, frequency, grace periods and charge
''' flags), and the second carries one generated installment of a proposal with its dates, values,
''' grouping and charge flags. Every property only stores and returns its private field, so neither
''' class checks ranges, fills defaults or converts anything; the code that fills them must do that.
''' Unset fields keep the language defaults: 0 for numbers, False for Boolean, Nothing for String
''' and Date.MinValue for Date. Several fields with the same meaning have different types in the two
''' classes, so copying between them involves conversions that can round or overflow.
''' </summary>
Public Class PropostaParamModeloVenda
    Private _numParametro As Integer
    Public Property numParametro() As Integer
        Get
            Return _numParametro
        End Get
        Set(ByVal Value As Integer)
            _numParametro = Value
        End Set
    End Property

    ''' <summary>
    ''' Held as Double, while the generated installment's numeroParcela is an Integer; CInt rounds
    ''' half to even, so 2.5 becomes 2 and 3.5 becomes 4, and any fraction is lost.
    ''' </summary>
    Private _numParcela As Double
    Public Property numParcela() As Double
        Get
            Return _numParcela
        End Get
        Set(ByVal Value As Double)
            _numParcela = Value
        End Set
    End Property

    ''' <summary>
    ''' Amounts and percentages are binary Double values, so sums are not exact (0.1 + 0.2 gives
    ''' 0.30000000000000004); round before comparing or storing money totals.
    ''' </summary>
    Private _valorParcela As Double
    Public Property valorParcela() As Double
        Get
            Return _valorParcela
        End Get
        Set(ByVal Value As Double)
            _valorParcela = Value
        End Set
    End Property

    Private _valorTotalParcela As Double
    Public Property valorTotalParcela() As Double
        Get
            Return _valorTotalParcela
        End Get
        Set(ByVal Value As Double)
            _valorTotalParcela = Value
        End Set
    End Property

    Private _percentualParcela As Double
    Public Property percentualParcela() As Double
        Get
            Return _percentualParcela
        End Get
        Set(ByVal Value As Double)
            _percentualParcela = Value
        End Set
    End Property

    ''' <summary>
    ''' A Date field cannot be Nothing; an unset one reads as Date.MinValue, and comparing against
    ''' that value is the only way to tell it was never assigned.
    ''' </summary>
    Private _dataParcela As Date
    Public Property dataParcela() As Date
        Get
            Return _dataParcela
        End Get
        Set(ByVal Value As Date)
            _dataParcela = Value
        End Set
    End Property

    Private _dataReajuste As Date
    Public Property dataReajuste() As Date
        Get
            Return _dataReajuste
        End Get
        Set(ByVal Value As Date)
            _dataReajuste = Value
        End Set
    End Property

    Private _dataJuros As Date
    Public Property dataJuros() As Date
        Get
            Return _dataJuros
        End Get
        Set(ByVal Value As Date)
            _dataJuros = Value
        End Set
    End Property

    Private _juros As Double
    Public Property juros() As Double
        Get
            Return _juros
        End Get
        Set(ByVal Value As Double)
            _juros = Value
        End Set
    End Property

    ''' <summary>
    ''' The only nullable date in either class: HasValue is False when no second interest date
    ''' applies, and reading Value or converting to Date then throws InvalidOperationException; the
    ''' matching field in PropostaParcelasGeradas is a plain Date, so an empty value must be mapped
    ''' to a real date before copying.
    ''' </summary>
    Private _dataSegundoJuros As Nullable(Of Date)
    Public Property dataSegundoJuros() As Nullable(Of Date)
        Get
            Return _dataSegundoJuros
        End Get
        Set(ByVal Value As Nullable(Of Date))
            _dataSegundoJuros = Value
        End Set
    End Property

    ''' <summary>
    ''' Nothing ties this to dataSegundoJuros, so a percentage can be set with no date, or a date
    ''' with a percentage of 0.
    ''' </summary>
    Private _percentualSegundoJuros As Double
    Public Property percentualSegundoJuros() As Double
        Get
            Return _percentualSegundoJuros
        End Get
        Set(ByVal Value As Double)
            _percentualSegundoJuros = Value
        End Set
    End Property

    ''' <summary>
    ''' Strings stay Nothing until assigned, so callers that compare, trim or concatenate them must
    ''' allow for Nothing.
    ''' </summary>
    Private _tipoParcela As String
    Public Property tipoParcela() As String
        Get
            Return _tipoParcela
        End Get
        Set(ByVal Value As String)
            _tipoParcela = Value
        End Set
    End Property

    Private _frequencia As String
    Public Property frequencia() As String
        Get
            Return _frequencia
        End Get
        Set(ByVal Value As String)
            _frequencia = Value
        End Set
    End Property

    Private _amortizacao As Integer
    Public Property amortizacao() As Integer
        Get
            Return _amortizacao
        End Get
        Set(ByVal Value As Integer)
            _amortizacao = Value
        End Set
    End Property

    ''' <summary>
    ''' Integer here but Byte as beginEndParcela in the generated installment, so only values 0 to
    ''' 255 can be carried across; 256 overflows.
    ''' </summary>
    Private _beginEnd As Integer
    Public Property beginEnd() As Integer
        Get
            Return _beginEnd
        End Get
        Set(ByVal Value As Integer)
            _beginEnd = Value
        End Set
    End Property

    Private _reajuste As String
    Public Property reajuste() As String
        Get
            Return _reajuste
        End Get
        Set(ByVal value As String)
            _reajuste = value
        End Set
    End Property

    ''' <summary>
    ''' Integer here but Byte as jurosComJuros in the generated installment, so the same 0 to 255
    ''' limit applies when copying.
    ''' </summary>
    Private _JurosComJuros As Integer
    Public Property JurosComJuros() As Integer
        Get
            Return _JurosComJuros
        End Get
        Set(ByVal Value As Integer)
            _JurosComJuros = Value
        End Set
    End Property

    Private _planoIndexParcela As Integer
    Public Property planoIndexParcela() As Integer
        Get
            Return _planoIndexParcela
        End Get
        Set(ByVal Value As Integer)
            _planoIndexParcela = Value
        End Set
    End Property

    ''' <summary>
    ''' False by default, so an unset value cannot be told from an explicit False.
    ''' </summary>
    Private _tipoValor As Boolean
    Public Property tipoValor() As Boolean
        Get
            Return _tipoValor
        End Get
        Set(ByVal Value As Boolean)
            _tipoValor = Value
        End Set
    End Property

    ''' <summary>
    ''' 0 by default, which cannot be told from a grace period explicitly set to zero.
    ''' </summary>
    Private _carenciaAtraso As Integer 'Versao 9.2.1.0 é agora em meses
    Public Property carenciaAtraso() As Integer
        Get
            Return _carenciaAtraso
        End Get
        Set(ByVal Value As Integer)
            _carenciaAtraso = Value
        End Set
    End Property

    Private _carenciaAtrasoCorrecao As Integer 'Versao 9.2.1.0 é agora em meses
    Public Property carenciaAtrasoCorrecao() As Integer
        Get
            Return _carenciaAtrasoCorrecao
        End Get
        Set(ByVal Value As Integer)
            _carenciaAtrasoCorrecao = Value
        End Set
    End Property

    ''' <summary>
    ''' Integer here but Byte in the generated installment, while the first-month flag below is Byte
    ''' in both classes.
    ''' </summary>
    Private _cobrarJurosProRata As Integer
    Public Property cobrarJurosProRata() As Integer
        Get
            Return _cobrarJurosProRata
        End Get
        Set(ByVal Value As Integer)
            _cobrarJurosProRata = Value
        End Set
    End Property

    Private _cobrarJurosProRataPrimeiroMes As Byte
    Public Property cobrarJurosProRataPrimeiroMes() As Byte
        Get
            Return _cobrarJurosProRataPrimeiroMes
        End Get
        Set(ByVal value As Byte)
            _cobrarJurosProRataPrimeiroMes = value
        End Set
    End Property

    ''' <summary>
    ''' A Byte holds only 0 to 255; assigning a larger Integer overflows.
    ''' </summary>
    Private _competencia As Byte
    Public Property competencia() As Byte
        Get
            Return _competencia
        End Get
        Set(ByVal Value As Byte)
            _competencia = Value
        End Set
    End Property

    ''' <summary>
    ''' Byte here but Integer in PropostaParcelasGeradas, so copying in this direction always fits,
    ''' while the opposite direction needs values within 0 to 255.
    ''' </summary>
    Private _TipoParcContrato As Byte
    Public Property TipoParcContrato() As Byte
        Get
            Return _TipoParcContrato
        End Get
        Set(ByVal Value As Byte)
            _TipoParcContrato = Value
        End Set
    End Property

    ''' <summary>
    ''' Its counterpart in the generated installment is named meioPreferencialRecebimento, so code
    ''' that maps fields by name will not pair the two.
    ''' </summary>
    Private _meioPreferencial As Integer
    Public Property meioPreferencial() As Integer
        Get
            Return _meioPreferencial
        End Get
        Set(ByVal Value As Integer)
            _meioPreferencial = Value
        End Set
    End Property
End Class

''' <summary>
''' Holds one generated installment. It repeats many parameter fields under installment-level names
''' and adds a key, the installment number, totals for the installment and its group, a rental start
''' date, an administrative fee flag and the renegotiation columns at the end.
''' </summary>
Public Class PropostaParcelasGeradas
    Private _chaveParcelaGerada As Integer
    Public Property chaveParcelaGerada() As Integer
        Get
            Return _chaveParcelaGerada
        End Get
        Set(ByVal Value As Integer)
            _chaveParcelaGerada = Value
        End Set
    End Property

    ''' <summary>
    ''' Integer number of the installment; when it comes from the Double numParcela, see the
    ''' rounding noted there.
    ''' </summary>
    Private _numeroParcela As Integer
    Public Property numeroParcela() As Integer
        Get
            Return _numeroParcela
        End Get
        Set(ByVal Value As Integer)
            _numeroParcela = Value
        End Set
    End Property

    Private _dataVencimento As Date
    Public Property dataVencimento() As Date
        Get
            Return _dataVencimento
        End Get
        Set(ByVal Value As Date)
            _dataVencimento = Value
        End Set
    End Property

    Private _valorParcela As Double
    Public Property valorParcela() As Double
        Get
            Return _valorParcela
        End Get
        Set(ByVal Value As Double)
            _valorParcela = Value
        End Set
    End Property

    Private _tipoParcela As String
    Public Property tipoParcela() As String
        Get
            Return _tipoParcela
        End Get
        Set(ByVal Value As String)
            _tipoParcela = Value
        End Set
    End Property

    ''' <summary>
    ''' A String, unlike the Integer planoIndexParcela fields in both classes, so a numeric index
    ''' stored here must be converted to text and parsed back.
    ''' </summary>
    Private _planoIndexReajuste As String
    Public Property planoIndexReajuste() As String
        Get
            Return _planoIndexReajuste
        End Get
        Set(ByVal Value As String)
            _planoIndexReajuste = Value
        End Set
    End Property

    Private _jurosParcela As Double
    Public Property jurosParcela() As Double
        Get
            Return _jurosParcela
        End Get
        Set(ByVal Value As Double)
            _jurosParcela = Value
        End Set
    End Property

    Private _dataJurosParcela As Date
    Public Property dataJurosParcela() As Date
        Get
            Return _dataJurosParcela
        End Get
        Set(ByVal Value As Date)
            _dataJurosParcela = Value
        End Set
    End Property

    Private _dataPlanoIndexParcela As Date
    Public Property dataPlanoIndexParcela() As Date
        Get
            Return _dataPlanoIndexParcela
        End Get
        Set(ByVal Value As Date)
            _dataPlanoIndexParcela = Value
        End Set
    End Property

    ''' <summary>
    ''' Kept apart from valorParcela; nothing in the class derives one from the other, so each must
    ''' be set on its own.
    ''' </summary>
    Private _valorReajustadoParcela As Double
    Public Property valorReajustadoParcela() As Double
        Get
            Return _valorReajustadoParcela
        End Get
        Set(ByVal Value As Double)
            _valorReajustadoParcela = Value
        End Set
    End Property

    Private _tipoVencimentoParcela As String
    Public Property tipoVencimentoParcela() As String
        Get
            Return _tipoVencimentoParcela
        End Get
        Set(ByVal Value As String)
            _tipoVencimentoParcela = Value
        End Set
    End Property

    Private _amortizacaoParcela As Integer
    Public Property amortizacaoParcela() As Integer
        Get
            Return _amortizacaoParcela
        End Get
        Set(ByVal Value As Integer)
            _amortizacaoParcela = Value
        End Set
    End Property

    Private _beginEndParcela As Byte
    Public Property beginEndParcela() As Byte
        Get
            Return _beginEndParcela
        End Get
        Set(ByVal Value As Byte)
            _beginEndParcela = Value
        End Set
    End Property

    ''' <summary>
    ''' The installment total is an Integer while qtdTotalGrupo below is a Double, so a group total
    ''' may carry a fraction that this count cannot.
    ''' </summary>
    Private _qtdTotalParcela As Integer
    Public Property qtdTotalParcela() As Integer
        Get
            Return _qtdTotalParcela
        End Get
        Set(ByVal Value As Integer)
            _qtdTotalParcela = Value
        End Set
    End Property

    Private _dataIncioParcela As Date
    Public Property dataIncioParcela() As Date
        Get
            Return _dataIncioParcela
        End Get
        Set(ByVal Value As Date)
            _dataIncioParcela = Value
        End Set
    End Property

    Private _planoIndexParcela As Integer
    Public Property planoIndexParcela() As Integer
        Get
            Return _planoIndexParcela
        End Get
        Set(ByVal value As Integer)
            _planoIndexParcela = value
        End Set
    End Property

    Private _grupoParcela As Integer
    Public Property grupoParcela() As Integer
        Get
            Return _grupoParcela
        End Get
        Set(ByVal Value As Integer)
            _grupoParcela = Value
        End Set
    End Property

    Private _qtdTotalGrupo As Double
    Public Property qtdTotalGrupo() As Double
        Get
            Return _qtdTotalGrupo
        End Get
        Set(ByVal Value As Double)
            _qtdTotalGrupo = Value
        End Set
    End Property

    Private _jurosComJuros As Byte
    Public Property jurosComJuros() As Byte
        Get
            Return _jurosComJuros
        End Get
        Set(ByVal Value As Byte)
            _jurosComJuros = Value
        End Set
    End Property

    ''' <summary>
    ''' A plain Date, unlike the nullable dataSegundoJuros of the parameters, so an absent second
    ''' interest date can only appear here as Date.MinValue or another placeholder date.
    ''' </summary>
    Private _dataSegundoJuros As Date
    Public Property dataSegundoJuros() As Date
        Get
            Return _dataSegundoJuros
        End Get
        Set(ByVal Value As Date)
            _dataSegundoJuros = Value
        End Set
    End Property

    Private _percentualSegundoJuros As Double
    Public Property percentualSegundoJuros() As Double
        Get
            Return _percentualSegundoJuros
        End Get
        Set(ByVal Value As Double)
            _percentualSegundoJuros = Value
        End Set
    End Property

    Private _carenciaAtraso As Integer
    Public Property carenciaAtraso() As Integer
        Get
            Return _carenciaAtraso
        End Get
        Set(ByVal Value As Integer)
            _carenciaAtraso = Value
        End Set
    End Property

    Private _carenciaAtrasoCorrecao As Integer
    Public Property carenciaAtrasoCorrecao() As Integer
        Get
            Return _carenciaAtrasoCorrecao
        End Get
        Set(ByVal Value As Integer)
            _carenciaAtrasoCorrecao = Value
        End Set
    End Property

    Private _cobrarJurosProRata As Byte
    Public Property cobrarJurosProRata() As Byte
        Get
            Return _cobrarJurosProRata
        End Get
        Set(ByVal Value As Byte)
            _cobrarJurosProRata = Value
        End Set
    End Property

    Private _cobrarJurosProRataPrimeiroMes As Byte
    Public Property cobrarJurosProRataPrimeiroMes() As Byte
        Get
            Return _cobrarJurosProRataPrimeiroMes
        End Get
        Set(ByVal value As Byte)
            _cobrarJurosProRataPrimeiroMes = value
        End Set
    End Property

    Private _dataInicioAluguel As Date
    Public Property dataInicioAluguel() As Date
        Get
            Return _dataInicioAluguel
        End Get
        Set(ByVal Value As Date)
            _dataInicioAluguel = Value
        End Set
    End Property

    ''' <summary>
    ''' Byte flag that stays 0 unless set, and nothing here limits it to 0 or 1.
    ''' </summary>
    Private _cobrarTaxaAdministrativa As Byte
    Public Property cobrarTaxaAdministrativa() As Byte
        Get
            Return _cobrarTaxaAdministrativa
        End Get
        Set(ByVal Value As Byte)
            _cobrarTaxaAdministrativa = Value
        End Set
    End Property

    Private _TipoParcContrato As Integer
    Public Property TipoParcContrato() As Integer
        Get
            Return _TipoParcContrato
        End Get
        Set(ByVal Value As Integer)
            _TipoParcContrato = Value
        End Set
    End Property

    Private _meioPreferencialRecebimento As Integer
    Public Property meioPreferencialRecebimento() As Integer
        Get
            Return _meioPreferencialRecebimento
        End Get
        Set(ByVal Value As Integer)
            _meioPreferencialRecebimento = Value
        End Set
    End Property

    ''' <summary>
    ''' The proposal, origin installment, interest rate and charge flags a renegotiation request gives
    ''' each installment (named as PropostaParcela's columns).
    ''' </summary>
    Private _NumProp_ppar As Integer
    ''' <summary>
    ''' Like every numeric field, these default to 0, so installments whose creator never sets them
    ''' carry zero in all these columns.
    ''' </summary>
    Public Property NumProp_ppar() As Integer
        Get
            Return _NumProp_ppar
        End Get
        Set(ByVal Value As Integer)
            _NumProp_ppar = Value
        End Set
    End Property

    Private _Origem_ppar As Integer
    Public Property Origem_ppar() As Integer
        Get
            Return _Origem_ppar
        End Get
        Set(ByVal Value As Integer)
            _Origem_ppar = Value
        End Set
    End Property

    ''' <summary>
    ''' A Double rate kept separately from jurosParcela; the class neither syncs nor compares the
    ''' two.
    ''' </summary>
    Private _TaxaJuros_ppar As Double
    Public Property TaxaJuros_ppar() As Double
        Get
            Return _TaxaJuros_ppar
        End Get
        Set(ByVal Value As Double)
            _TaxaJuros_ppar = Value
        End Set
    End Property

    ''' <summary>
    ''' The charge flags are Bytes, so each holds 0 to 255 and nothing here limits them to 0 and 1.
    ''' </summary>
    Private _Cobrar_juros As Byte
    Public Property Cobrar_juros() As Byte
        Get
            Return _Cobrar_juros
        End Get
        Set(ByVal Value As Byte)
            _Cobrar_juros = Value
        End Set
    End Property

    Private _Cobrar_multa As Byte
    Public Property Cobrar_multa() As Byte
        Get
            Return _Cobrar_multa
        End Get
        Set(ByVal Value As Byte)
            _Cobrar_multa = Value
        End Set
    End Property

    Private _CobrarImposto_ppar As Byte
    Public Property CobrarImposto_ppar() As Byte
        Get
            Return _CobrarImposto_ppar
        End Get
        Set(ByVal Value As Byte)
            _CobrarImposto_ppar = Value
        End Set
    End Property

    Private _CobrarCPMF_ppar As Byte
    Public Property CobrarCPMF_ppar() As Byte
        Get
            Return _CobrarCPMF_ppar
        End Get
        Set(ByVal Value As Byte)
            _CobrarCPMF_ppar = Value
        End Set
    End Property
End Class
