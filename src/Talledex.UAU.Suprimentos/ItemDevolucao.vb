' Holds the identifiers, quantities and values of one item being returned, each property backed by
' its own private field. Most properties store and return their value unchanged, but QtdeAPagar
' and QtdePago read net of the per-item return quantities, and the working abatement values are
' rounded to two decimals on read. Several quantity setters round to casaDecQtdeSistema at the
' moment they run, so that precision must be set before those quantities. Setting either Original
' abatement value also resets its working counterpart, so the original must be set before any
' change to the working value.
Imports Talledex.UAU.Suprimentos.Enumeradores
Imports System

''' <summary>
''' Exposes the public properties to COM clients, so renaming or removing one changes the interface
''' those clients bind to.
''' </summary>
<Microsoft.VisualBasic.ComClass()>
Public Class ItemDevolucao

#Region " Propriedades "

    Private _empresa As Int16
    Public Property Empresa As Int16
        Get
            Return _empresa
        End Get
        Set(value As Int16)
            _empresa = value
        End Set
    End Property

    Private _obra As String
    Public Property Obra As String
        Get
            Return _obra
        End Get
        Set(value As String)
            _obra = value
        End Set
    End Property

    Private _processo As Int32
    Public Property NumeroProcesso As Int32
        Get
            Return _processo
        End Get
        Set(value As Int32)
            _processo = value
        End Set
    End Property

    Private _controlaEstoque As Boolean
    Public Property ControlaEstoque As Boolean
        Get
            Return _controlaEstoque
        End Get
        Set(value As Boolean)
            _controlaEstoque = value
        End Set
    End Property

    Private _numeroNF As Int32
    Public Property NumeroNF As Int32
        Get
            Return _numeroNF
        End Get
        Set(value As Int32)
            _numeroNF = value
        End Set
    End Property

    Private _codFornecedor As Int32
    Public Property CodFornecedor As Int32
        Get
            Return _codFornecedor
        End Get
        Set(value As Int32)
            _codFornecedor = value
        End Set
    End Property

    Private _TipoProcesso As Int32
    Public Property TipoProcesso As Int32
        Get
            Return _TipoProcesso
        End Get
        Set(value As Int32)
            _TipoProcesso = value
        End Set
    End Property

    Private _codigoCotacao As Int32
    Public Property CodigoCotacao As Int32
        Get
            Return _codigoCotacao
        End Get
        Set(value As Int32)
            _codigoCotacao = value
        End Set
    End Property

    Private _ordemCompra As Int32
    Public Property OrdemCompra As Int32
        Get
            Return _ordemCompra
        End Get
        Set(value As Int32)
            _ordemCompra = value
        End Set
    End Property

    Private _codigoItem As String
    Public Property CodigoItem As String
        Get
            Return _codigoItem
        End Get
        Set(value As String)
            _codigoItem = value
        End Set
    End Property

    Private _descricaoItem As String
    Public Property DescricaoItem As String
        Get
            Return _descricaoItem
        End Get
        Set(value As String)
            _descricaoItem = value
        End Set
    End Property

    Private _unidade As String
    Public Property Unidade As String
        Get
            Return _unidade
        End Get
        Set(value As String)
            _unidade = value
        End Set
    End Property

    Private _qtdeComprada As Double
    Public Property QtdeComprada As Double
        Get
            Return _qtdeComprada
        End Get
        Set(value As Double)
            _qtdeComprada = value
        End Set
    End Property

    ''' <summary>
    ''' Stores the gross quantity to pay, but the getter returns it net of
    ''' QtdeDevolverPorItemAPagar: set 10 with a per-item return of 3 and the property reads 7.
    ''' Because get and set are not symmetric, writing back a value just read stores the net figure
    ''' as gross, and the return is subtracted a second time (7 then reads 4).
    ''' </summary>
    Private _qtdeAPagar As Double
    Public Property QtdeAPagar As Double
        Get
            Return (_qtdeAPagar - _qtdeDevolverPorItemAPagar)
        End Get
        Set(value As Double)
            _qtdeAPagar = value
        End Set
    End Property

    ''' <summary>
    ''' Follows the same gross-in, net-out rule as QtdeAPagar, using QtdeDevolverPorItemPago: a
    ''' stored 5 with 2 to return reads 3, and a read-then-write cycle subtracts the 2 again.
    ''' </summary>
    Private _qtdePago As Double
    Public Property QtdePago As Double
        Get
            Return (_qtdePago - _qtdeDevolverPorItemPago)
        End Get
        Set(value As Double)
            _qtdePago = value
        End Set
    End Property

    ''' <summary>
    ''' Preco and TotalItem are stored as given; nothing here rounds them to CasaDecPreco or keeps
    ''' TotalItem in step with Preco and a quantity, so callers own that consistency.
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

    Private _totalItem As Double
    Public Property TotalItem As Double
        Get
            Return _totalItem
        End Get
        Set(value As Double)
            _totalItem = value
        End Set
    End Property

    Private _codigoMedicao As Int32
    Public Property CodigoMedidcao As Int32
        Get
            Return _codigoMedicao
        End Get
        Set(value As Int32)
            _codigoMedicao = value
        End Set
    End Property

    Private _codigoContrato As Int32
    Public Property CodigoContrato As Int32
        Get
            Return _codigoContrato
        End Get
        Set(value As Int32)
            _codigoContrato = value
        End Set
    End Property

    Private _qtdeAplicada As Double
    Public Property QtdeAplicada As Double
        Get
            Return _qtdeAplicada
        End Get
        Set(value As Double)
            _qtdeAplicada = value
        End Set
    End Property

    ''' <summary>
    ''' 110470 02/03/2018 - As quantidades e valores totais a pagar e pagos da nova devolucao parcial não deveram ser subtraídas de devoluções parciais anteriores
    ''' </summary>
    Private _totalAPagar As Double
    Public Property TotalAPagar As Double
        Get
            Return _totalAPagar
        End Get
        Set(value As Double)
            _totalAPagar = value
        End Set
    End Property

    ''' <summary>
    ''' 110470 02/03/2018 - As quantidades e valores totais a pagar e pagos da nova devolucao parcial não deveram ser subtraídas de devoluções parciais anteriores
    ''' </summary>
    Private _totalAPagarLiquido As Double
    Public Property TotalAPagarLiquido As Double
        Get
            Return _totalAPagarLiquido
        End Get
        Set(value As Double)
            _totalAPagarLiquido = value
        End Set
    End Property

    ''' <summary>
    ''' 110470 02/03/2018 - As quantidades e valores totais a pagar e pagos da nova devolucao parcial não deveram ser subtraídas de devoluções parciais anteriores
    ''' </summary>
    Private _totalPago As Double
    Public Property TotalPago As Double
        Get
            Return _totalPago
        End Get
        Set(value As Double)
            _totalPago = value
        End Set
    End Property

    ''' <summary>
    ''' 110470 02/03/2018 - As quantidades e valores totais a pagar e pagos da nova devolucao parcial não deveram ser subtraídas de devoluções parciais anteriores
    ''' </summary>
    Private _totalPagoLiquido As Double
    Public Property TotalPagoLiquido As Double
        Get
            Return _totalPagoLiquido
        End Get
        Set(value As Double)
            _totalPagoLiquido = value
        End Set
    End Property

    ''' <summary>
    ''' 111645.normaliza as quantidade e valores nas tabelas de itens e totais (PRO e PGO)
    ''' </summary>
    Private _valorAbaterTotalAPagarOriginal As Double
    ''' <summary>
    ''' Seeds both the original and the working abatement value, so each set here discards any
    ''' earlier change made through ValorAbaterTotalAPagar. Set this first and adjust the working
    ''' value afterwards. Unlike the working value, the original is returned without rounding.
    ''' </summary>
    Public Property ValorAbaterTotalAPagarOriginal As Double
        Get
            Return _valorAbaterTotalAPagarOriginal
        End Get
        Set(value As Double)
            _valorAbaterTotalAPagarOriginal = value
            _valorAbaterTotalAPagar = value
        End Set
    End Property

    Private _valorAbaterTotalPagoOriginal As Double
    ''' <summary>
    ''' Mirrors ValorAbaterTotalAPagarOriginal: one set fills both the original and the working pago
    ''' value, so later adjustments must go through ValorAbaterTotalPago after this call.
    ''' </summary>
    Public Property ValorAbaterTotalPagoOriginal As Double
        Get
            Return _valorAbaterTotalPagoOriginal
        End Get
        Set(value As Double)
            _valorAbaterTotalPagoOriginal = value
            _valorAbaterTotalPago = value
        End Set
    End Property

    ''' <summary>
    ''' The working abatement value is stored at full precision and rounded only when read. For
    ''' example, 1.126 reads 1.13, and an exact midpoint such as 0.125 reads 0.13 (AwayFromZero)
    ''' rather than 0.12 under banker's rounding. The stored figure stays unrounded, so sums built
    ''' from the getter can differ from the stored value by up to 0.005 per read.
    ''' </summary>
    Private _valorAbaterTotalAPagar As Double
    Public Property ValorAbaterTotalAPagar As Double
        Get
            Return Math.Round(_valorAbaterTotalAPagar, 2, MidpointRounding.AwayFromZero)
        End Get
        Set(value As Double)
            _valorAbaterTotalAPagar = value
        End Set
    End Property

    ''' <summary>
    ''' Applies the same rounding on read as ValorAbaterTotalAPagar, to the pago working value.
    ''' </summary>
    Private _valorAbaterTotalPago As Double
    Public Property ValorAbaterTotalPago As Double
        Get
            Return Math.Round(_valorAbaterTotalPago, 2, MidpointRounding.AwayFromZero)
        End Get
        Set(value As Double)
            _valorAbaterTotalPago = value
        End Set
    End Property

    ''' <summary>
    ''' Rounds on write using whatever casaDecQtdeSistema holds at that moment. With its default of
    ''' 0 the value becomes a whole number, so 2.5 stores 3 and -2.5 stores -3. Math.Round throws
    ''' ArgumentOutOfRangeException if that precision is negative or above 15.
    ''' </summary>
    Private _qtdeDevolvidoPeloFornecedor As Double
    Public Property QtdeDevolvidoPeloFornecedor As Double
        Get
            Return _qtdeDevolvidoPeloFornecedor
        End Get
        Set(value As Double)
            _qtdeDevolvidoPeloFornecedor = Math.Round(value, _casaDecQtdeSistema, MidpointRounding.AwayFromZero)
        End Set
    End Property

    Private _qtdeCreditoComFornecedor As Double
    ''' <summary>
    ''' Rounds on write the same way as QtdeDevolvidoPeloFornecedor; with casaDecQtdeSistema at 3,
    ''' setting 4.12345 stores 4.123.
    ''' </summary>
    Public Property QtdeCreditoComFornecedor() As Double
        Get
            Return _qtdeCreditoComFornecedor
        End Get
        Set(value As Double)
            _qtdeCreditoComFornecedor = Math.Round(value, _casaDecQtdeSistema, MidpointRounding.AwayFromZero)
        End Set
    End Property

    Private _qtdeDevolver As Double
    ''' <summary>
    ''' QtdeDevolver and QtdeDevolvida are stored as given, without the casaDecQtdeSistema rounding
    ''' the neighbouring quantities get.
    ''' </summary>
    Public Property QtdeDevolver As Double
        Get
            Return _qtdeDevolver
        End Get
        Set(value As Double)
            _qtdeDevolver = value
        End Set
    End Property

    Private _qtdeDevolvida As Double
    Public Property QtdeDevolvida As Double
        Get
            Return _qtdeDevolvida
        End Get
        Set(value As Double)
            _qtdeDevolvida = value
        End Set
    End Property

    Private _qtdeDevolverPorItemAPagar As Double
    ''' <summary>
    ''' Rounded on write to casaDecQtdeSistema. This rounded value is what the QtdeAPagar getter
    ''' subtracts, so setting it changes what QtdeAPagar reads straight away.
    ''' </summary>
    Public Property QtdeDevolverPorItemAPagar As Double
        Get
            Return _qtdeDevolverPorItemAPagar
        End Get
        Set(value As Double)
            _qtdeDevolverPorItemAPagar = Math.Round(value, _casaDecQtdeSistema, MidpointRounding.AwayFromZero)
        End Set
    End Property

    Private _qtdeDevolverPorItemPago As Double
    ''' <summary>
    ''' Rounded on write and subtracted by the QtdePago getter, so it shifts QtdePago's reported
    ''' value as soon as it is set.
    ''' </summary>
    Public Property QtdeDevolverPorItemPago As Double
        Get
            Return _qtdeDevolverPorItemPago
        End Get
        Set(value As Double)
            _qtdeDevolverPorItemPago = Math.Round(value, _casaDecQtdeSistema, MidpointRounding.AwayFromZero)
        End Set
    End Property

    Private _qtdeNaoApropriada As Double
    Public Property QtdeNaoApropriada() As Double
        Get
            Return _qtdeNaoApropriada
        End Get
        Set(value As Double)
            ' The rounding overwrites the value parameter before storing it, which gives the same
            ' result as rounding inside the assignment.
            value = Math.Round(value, _casaDecQtdeSistema, MidpointRounding.AwayFromZero)
            _qtdeNaoApropriada = value
        End Set
    End Property

    Private _situacaoPgtoItem As Byte
    Public Property SituacaoPgtoItem As Byte
        Get
            Return _situacaoPgtoItem
        End Get
        Set(value As Byte)
            _situacaoPgtoItem = value
        End Set
    End Property

    Private _statusParcProc As Byte
    Public Property StatusParcProc As Byte
        Get
            Return _statusParcProc
        End Get
        Set(value As Byte)
            _statusParcProc = value
        End Set
    End Property

    Private _valorLiquidoDoProcesso As Double
    Public Property valorLiquidoDoProcessso As Double
        Get
            Return _valorLiquidoDoProcesso
        End Get
        Set(value As Double)
            _valorLiquidoDoProcesso = value
        End Set
    End Property

    ''' <summary>
    ''' 110470 15/02/2018 - Criação de proprieade de casa decimais para quatidades DE item
    ''' </summary>
    Private _casaDecQtde As Integer
    ''' <summary>
    ''' CasaDecQtde is a separate precision from casaDecQtdeSistema; the rounding setters in this
    ''' class read only the latter.
    ''' </summary>
    Public Property CasaDecQtde As Integer
        Get
            Return _casaDecQtde
        End Get
        Set(value As Integer)
            _casaDecQtde = value
        End Set
    End Property

    ''' <summary>
    ''' 110470 15/02/2018 - Criação de proprieade de casa decimais para quatidades DE sistema
    ''' </summary>
    Private _casaDecQtdeSistema As Integer
    ''' <summary>
    ''' Every rounding quantity setter here reads this precision, but only at the moment it runs, so
    ''' changing it later leaves already stored quantities at their old precision.
    ''' </summary>
    Public Property casaDecQtdeSistema As Integer
        Get
            Return _casaDecQtdeSistema
        End Get
        Set(value As Integer)
            _casaDecQtdeSistema = value
        End Set
    End Property

    ''' <summary>
    ''' 110470 15/02/2018 - Criação de proprieade de casa decimais para preços da DE
    ''' </summary>
    Private _casaDecPreco As Integer
    Public Property CasaDecPreco As Integer
        Get
            Return _casaDecPreco
        End Get
        Set(value As Integer)
            _casaDecPreco = value
        End Set
    End Property

    ''' <summary>
    ''' 110470 06/03/2018 - Numero do ultimo processo do grupo
    ''' </summary>
    Private _qtdeDeProcessos As Integer
    Public Property QtdeDeProcessos As Integer
        Get
            Return _qtdeDeProcessos
        End Get
        Set(value As Integer)
            _qtdeDeProcessos = value
        End Set
    End Property

    ''' <summary>
    ''' 116289 usado para apresentar no cap dematerial
    ''' </summary>
    Private _CapItem As String
    Public Property CapItem() As String
        Get
            Return _CapItem
        End Get
        Set(value As String)
            _CapItem = value
        End Set
    End Property

    ''' <summary>
    ''' 112887 _valorDevolvidoDescontoProcesso
    ''' </summary>
    Private _valorDevolvidoDescontoProcesso As Double
    Public Property ValorDevolvidoDescontoProcesso As Double
        Get
            Return _valorDevolvidoDescontoProcesso
        End Get
        Set(value As Double)
            _valorDevolvidoDescontoProcesso = value
        End Set
    End Property

    ''' <summary>
    ''' 115364
    ''' sera utilizado para verificar as diferencas entre o Total a pagar original e o valor que sera deletado no processo
    ''' </summary>
    Private _ValDiferencaAPagar As Double
    ''' <summary>
    ''' The four ValDiferenca properties are plain storage; nothing here computes them from the
    ''' totals they are compared against, so callers must fill them.
    ''' </summary>
    Public Property ValDiferencaAPagar As Double
        Get
            Return _ValDiferencaAPagar
        End Get
        Set(value As Double)
            _ValDiferencaAPagar = value
        End Set
    End Property

    ''' <summary>
    ''' 115364
    ''' sera utilizado para verificar as diferencas entre o Total Pago original e o valor que sera deletado no processo
    ''' </summary>
    Private _ValDiferencaPago As Double
    Public Property ValDiferencaPago As Double
        Get
            Return _ValDiferencaPago
        End Get
        Set(value As Double)
            _ValDiferencaPago = value
        End Set
    End Property

    ''' <summary>
    ''' 115364
    ''' sera utilizado para verificar as diferencas entre o Valor devolvido Pelo Fornecedor original e o Valor deletado no processo original
    ''' </summary>
    Private _ValDiferencaValorDevolvidoFornecedor As Double
    Public Property ValDiferencaValorDevolvidoFornecedor As Double
        Get
            Return _ValDiferencaValorDevolvidoFornecedor
        End Get
        Set(value As Double)
            _ValDiferencaValorDevolvidoFornecedor = value
        End Set
    End Property

    ''' <summary>
    ''' 115364
    ''' sera utilizado para verificar as diferencas entre o credito com Fornecedor original e o valor deletado original
    ''' </summary>
    Private _ValDiferencaEmCreditoComFornecedor As Double
    Public Property ValDiferencaEmCreditoComFornecedor As Double
        Get
            Return _ValDiferencaEmCreditoComFornecedor
        End Get
        Set(value As Double)
            _ValDiferencaEmCreditoComFornecedor = value
        End Set
    End Property

#End Region 'Propriedades

End Class
