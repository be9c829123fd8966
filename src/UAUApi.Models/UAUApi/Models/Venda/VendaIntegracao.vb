Namespace UAUApi.Models.Venda
''' <summary>
''' This class is only a container. Every model is nested here, so outside code names them as
''' VendaIntegracao.ResumoVenda and so on.
''' </summary>
Public Class VendaIntegracao

    ''' <summary>
    ''' A discount campaign offered for settling a sale. descontos stays Nothing until assigned, so
    ''' check it before iterating.
    ''' </summary>
    Public Class CampanhaDescontoDisponivel
        ''' <summary>
        ''' Código da campanha de desconto
        ''' </summary>
        Public Property codigoCampanha As Integer

        ''' <summary>
        ''' Descrição da campanha
        ''' </summary>
        Public Property descricaoCampanha As String

        ''' <summary>
        ''' Valor total a pagar
        ''' </summary>
        Public Property valorTotalAPagar As Double

        ''' <summary>
        ''' Valor do desconto
        ''' </summary>
        Public Property valorDesconto As Double

        ''' <summary>
        ''' Total simulação para quitação
        ''' </summary>
        Public Property totalSimuladoQuitacao As Double

        ''' <summary>
        ''' Objeto de detalhes do desconto
        ''' </summary>
        Public Property descontos As List(Of DescontosCampanhaDisponiveis)
    End Class
    ''' <summary>
    ''' percentualDesconto is Decimal while the amounts in CampanhaDescontoDisponivel are Double.
    ''' Multiplying the two in VB widens the Decimal to Double, so the product carries Double
    ''' rounding.
    ''' </summary>
    Public Class DescontosCampanhaDisponiveis

        ''' <summary>
        ''' Codigo do tipo da campanha
        ''' </summary>
        Public Property tipo As Integer

        ''' <summary>
        ''' Descrição do tipo da campanha
        ''' </summary>
        Public Property descricaoTipoCampanha As String

        ''' <summary>
        ''' Percentual do desconto
        ''' </summary>
        Public Property percentualDesconto As Decimal


        ''' <summary>
        ''' Codigo do tipo do desconto
        ''' </summary>
        Public Property tipoDesconto As Integer

        ''' <summary>
        ''' Descrição do tipo do desconto
        ''' </summary>
        Public Property descricaoTipoDesconto As String

        ''' <summary>
        ''' Codigo do tipo de obra
        ''' </summary>
        Public Property tipoObra As Integer

        ''' <summary>
        ''' Numero da parcela inicial
        ''' </summary>
        Public Property numeroParcelaInicial As Integer

        ''' <summary>
        ''' Numero da parcela final
        ''' </summary>
        Public Property numeroParcelaFinal As Integer

        ''' <summary>
        ''' Desconto até o habite-se
        ''' </summary>
        Public Property descontoAteHabiteSe As Boolean

        ''' <summary>
        ''' These PascalCase members sit beside camelCase ones. VB ignores case, but serializers and
        ''' case-sensitive clients see each name exactly as declared.
        ''' </summary>
        Public Property DoMes As Integer
        Public Property AteMes As Integer
        Public Property DescontoTipo As Integer
        Public Property DescrDescontoTipo As String
        Public Property DescCoeficiente As Double
    End Class

    ''' <summary>
    ''' Amounts are Double, so sums carry binary rounding error: 0.1 + 0.2 gives
    ''' 0.30000000000000004. Round to cents before comparing totals or testing for zero. Unset Date
    ''' properties hold Date.MinValue, not Nothing, so test for that value to detect a missing
    ''' calculation or due date.
    ''' </summary>
    Public Class ContasReceberCalc

        Public Property empresa As Integer
        Public Property descrEmpresa As String
        Public Property obra As String
        Public Property descrObra As String
        Public Property numeroVenda As Integer
        Public Property numeroParcela As Integer
        Public Property numeroParcelaGeral As Integer
        Public Property tipoParcela As String

        Public Property descrTipoParcela As String
        Public Property cliente As Integer
        Public Property nomeCliente As String
        Public Property dataCalculo As Date
        Public Property dataVencimento As Date

        Public Property valorReajustado As Double
        Public Property valorPrincipal As Double
        Public Property valorPrincipalPrice As Double
        Public Property valorJuros As Double
        Public Property valorJurosPrice As Double
        Public Property valorCorrecao As Double
        Public Property valorJurosAtraso As Double
        Public Property valorMulta As Double
        Public Property valorCorrecaoAtraso As Double
        Public Property valorDescontoCusta As Double
        Public Property valorDescontoImposto As Double
        Public Property valorTaxaBoleto As Double

        ''' <summary>
        ''' Callers refer to these members by name, including valorRejustadoAntecipado as spelled.
        ''' Renaming any of them breaks every caller and serialized form that uses the current name.
        ''' </summary>
        Public Property valorRejustadoAntecipado As Double
        Public Property valorJurosAntecipado As Double
        Public Property valorJurosPriceAntecipado As Double
        Public Property valorCorrecaoAntecipado As Double
        Public Property valorDescontoAvpPorFaixa As Double
    End Class

    ''' <summary>
    ''' The list members and descontoantecipacao start as Nothing, not empty. Code that reads a
    ''' summary must check them, and code that builds one should assign empty lists when there is
    ''' nothing to report.
    ''' </summary>
    Public Class ResumoVenda

        Public Property codigoEmpresa As Integer

        Public Property codigoObra As String

        Public Property numeroVenda As Integer

        Public Property dataCalculo As Date

        ''' <summary>
        ''' This count covers the whole sale. TotaisAReceber and TotaisRecebidos each keep their own
        ''' totalParcelas, and nothing here ties these counts together or checks that they agree.
        ''' </summary>
        Public Property totalParcelas As Integer

        Public Property totalDesconto As Double

        Public Property totalAPagarComDesconto As Double

        Public Property parcelasportipo As List(Of ParcelasPorTipo)

        Public Property totaisareceber As List(Of TotaisAReceber)

        Public Property totaisrecebido As List(Of TotaisRecebidos)

        Public Property descontoantecipacao As DescontoAntecipacao

    End Class

    ''' <summary>
    ''' Each entry pairs the count and total still to pay with the count and total already paid for
    ''' one tipoParcela.
    ''' </summary>
    Public Class ParcelasPorTipo

        Public Property tipoParcela As String

        Public Property descricaoTipoParcela As String

        Public Property quantidadeParcelaAPagar As Integer

        Public Property totalParcelaAPagar As Double

        Public Property quantidadeParcelaPaga As Integer

        Public Property totalParcelaPaga As Double

    End Class

    ''' <summary>
    ''' percentualAtrasadas is Decimal. If it is filled by dividing totalParcelasAtrasadas by
    ''' totalParcelas, a zero totalParcelas must be handled first, because Decimal division by zero
    ''' throws DivideByZeroException.
    ''' </summary>
    Public Class TotaisAReceber

        Public Property valorSaldoDevedor As Double

        Public Property valorPrincipal As Double

        Public Property valorJuros As Double

        Public Property valorCorrecao As Double

        Public Property valorMulta As Double

        Public Property valorJurosAtraso As Double

        Public Property valorResiduoNaoGerado As Double

        Public Property outrosValores As Double

        Public Property totalParcelas As Integer

        Public Property totalParcelasAtrasadas As Integer

        Public Property percentualAtrasadas As Decimal


    End Class

    ''' <summary>
    ''' mediaDiasAdiantamento is Integer, so a fractional average must be rounded before it is
    ''' assigned. CInt and implicit conversion round half to even: 2.5 becomes 2 and 3.5 becomes 4.
    ''' </summary>
    Public Class TotaisRecebidos

        Public Property valorTotalRecebido As Double

        Public Property valorPrincipal As Double

        Public Property valorJuros As Double

        Public Property valorCorrecao As Double

        Public Property valorMulta As Double

        Public Property valorJurosAtraso As Double

        Public Property valorDescontoAcrescimo As Double

        Public Property valorAcrescimo As Double

        Public Property valorDesconto As Double

        Public Property outrosValores As Double

        Public Property totalParcelas As Integer

        Public Property totalRecebidasAtrasadas As Integer

        Public Property percentualRecebidasAtrasadas As Decimal


        Public Property totalRecebidasAdiantadas As Integer

        Public Property percentualRecebidasAdiantadas As Decimal


        Public Property mediaDiasAdiantamento As Integer

    End Class

    ''' <summary>
    ''' descontoAteHabitese differs only in case from descontoAteHabiteSe in
    ''' DescontosCampanhaDisponiveis. VB treats both spellings as one identifier, but any
    ''' case-sensitive name match, such as reflection-based copying, will not pair them.
    ''' </summary>
    Public Class DescontoAntecipacao

        Public Property codigoCampanha As Integer
        Public Property descricaoCampanha As String
        Public Property percentualDesconto As Decimal
        Public Property tipoDesconto As Integer
        Public Property descricaoTipoDesconto As String
        Public Property descontoAteHabitese As Boolean
    End Class

    ''' <summary>
    ''' The public properties only pass values through to Private auto-properties, so behaviour
    ''' matches plain auto-properties. Any validation or normalisation belongs in the Set blocks.
    ''' </summary>
    Public Class DescontoAplicado

        Private Property _descricaoDesconto As String
        Public Property descricaoDesconto As String
            Get
                Return _descricaoDesconto
            End Get
            Set(value As String)
                _descricaoDesconto = value
            End Set
        End Property

        Private Property _percentualDescontoAplic As Decimal
        Public Property percentualDescontoAplic As Decimal
            Get
                Return _percentualDescontoAplic
            End Get
            Set(value As Decimal)
                _percentualDescontoAplic = value
            End Set
        End Property


        Private Property _descricaoTipoDesconto As String
        Public Property descricaoTipoDesconto As String
            Get
                Return _descricaoTipoDesconto
            End Get
            Set(value As String)
                _descricaoTipoDesconto = value
            End Set
        End Property

        Private Property _descontoAteHabitese As Boolean
        Public Property descontoAteHabitese As Boolean
            Get
                Return _descontoAteHabitese
            End Get
            Set(value As Boolean)
                _descontoAteHabitese = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Correction statement for one instalment of a sale. itens, parametrosParcela, dadosCorrecao
    ''' and demonstrativoCorrecao start as Nothing and must be checked before use.
    ''' </summary>
    Public Class DemonstrativoCorrecao
        ''' <summary>
        ''' Codigo do cliente
        ''' </summary>
        Public Property codigoCliente As Integer

        ''' <summary>
        ''' Nome do cliente
        ''' </summary>
        Public Property nomeCliente As String

        ''' <summary>
        ''' Codigo da empresa
        ''' </summary>
        Public Property codigoEmpresa As Integer

        ''' <summary>
        ''' Descricao da empresa
        ''' </summary>
        Public Property descricaoEmpresa As String

        ''' <summary>
        ''' Codigo da obra
        ''' </summary>
        Public Property codigoObra As String

        ''' <summary>
        ''' Descricao da obra
        ''' </summary>
        Public Property descricaoObra As String

        ''' <summary>
        ''' Número da Venda
        ''' </summary>
        Public Property numeroVenda As Integer

        ''' <summary>
        ''' Data da venda
        ''' </summary>
        Public Property dataVenda As Date

        ''' <summary>
        ''' Valor da parcela
        ''' </summary>
        Public Property valorReajustado As Double


        ''' <summary>
        ''' Valor da multa
        ''' </summary>
        Public Property valorMulta As Double

        ''' <summary>
        ''' Valor dos juros por atraso
        ''' </summary>
        Public Property valorJurosAtraso As Double

        ''' <summary>
        ''' Valor da Correção
        ''' </summary>
        Public Property valorCorrecao As Double

        ''' <summary>
        ''' Valor da correção por atraso
        ''' </summary>
        Public Property valorCorrecaoAtraso As Double

        ''' <summary>
        ''' Valor de outros
        ''' </summary>
        Public Property valorOutros As Double

        ''' <summary>
        ''' Valor de desconto por adiantamento
        ''' </summary>
        Public Property valorDescontoAdiantamento As Double

        ''' <summary>
        ''' Valor do desconto por imposto
        ''' </summary>
        Public Property valorDescontoImposto As Double

        ''' <summary>
        ''' Valor do desconto por custo
        ''' </summary>
        Public Property valorDescontoCusta As Double

        ''' <summary>
        ''' Valor resíduo
        ''' </summary>
        Public Property valorResiduo As Double

        ''' <summary>
        ''' Valor do desconto
        ''' </summary>
        Public Property valorDesconto As Double

        ''' <summary>
        ''' Valor dos juros
        ''' </summary>
        Public Property valorJuros As Double

        ''' <summary>
        ''' Valor do principal
        ''' </summary>
        Public Property valorPrincipal As Double

        ''' <summary>
        ''' Valor da base
        ''' </summary>
        Public Property valorBase As Double

        ''' <summary>
        ''' Parcela já quitada?
        ''' </summary>
        Public Property parcelaRecebida As Boolean

        ''' <summary>
        ''' Valor efetivamente recebido
        ''' </summary>
        Public Property valorPago As Double

        ''' <summary>
        ''' Objeto de detalhes de itens
        ''' </summary>
        Public Property itens As List(Of ItemDemonstrativoCorrecao)
        ''' <summary>
        ''' Objeto de parametros da parcela
        ''' </summary>
        Public Property parametrosParcela As ParametrosParcela

        ''' <summary>
        ''' Objeto de dados da correção
        ''' </summary>
        Public Property dadosCorrecao As DadosCorrecao

        ''' <summary>
        ''' Holds one row per correction step, with its index, coefficient and dates.
        ''' </summary>
        Public Property demonstrativoCorrecao As List(Of ValoresDemonstrativoCorrecao)

    End Class


    Public Class ItemDemonstrativoCorrecao
        ''' <summary>
        ''' Codigo do produto
        ''' </summary>
        Public Property codigoProduto As Integer

        ''' <summary>
        ''' Descricao do produto
        ''' </summary>
        Public Property descricaoProduto As String

        ''' <summary>
        ''' Número da personalização
        ''' </summary>
        Public Property numeroPersonalizacao As Integer

        ''' <summary>
        ''' Identificador da personalização
        ''' </summary>
        Public Property identificador As String

        ''' <summary>
        ''' Quantidade de itens
        ''' </summary>
        Public Property quantidade As Double
    End Class

    ''' <summary>
    ''' Rates and percentages are Double and no range is enforced. Nothing here fixes whether multa
    ''' and jurosAtraso hold 2 or 0.02 for two percent, so producer and consumer must agree on the
    ''' scale.
    ''' </summary>
    Public Class ParametrosParcela
        ''' <summary>
        ''' Tipo da parcela
        ''' </summary>
        Public Property tipo As String

        ''' <summary>
        ''' Descricao do tipo da parcela
        ''' </summary>
        Public Property descricaoTipo As String

        ''' <summary>
        ''' Data do cálculo da parcela
        ''' </summary>
        Public Property dataCalculo As Date

        ''' <summary>
        ''' Data de reajuste
        ''' </summary>
        Public Property dataCorrecao As Date

        ''' <summary>
        ''' Taxa de juros
        ''' </summary>
        Public Property primeiraTaxaJuros As Double

        ''' <summary>
        ''' Segunda taxa de juros
        ''' </summary>
        Public Property segundaTaxaJuros As Double

        ''' <summary>
        ''' Valor Original
        ''' </summary>
        Public Property valorOriginal As Double

        ''' <summary>
        ''' Data de Vencimento
        ''' </summary>
        Public Property dataVencimento As Date

        ''' <summary>
        ''' Percentual da multa
        ''' </summary>
        Public Property multa As Double

        ''' <summary>
        ''' Percentual de juros de atraso
        ''' </summary>
        Public Property jurosAtraso As Double
    End Class

    ''' <summary>
    ''' Flags are typed Byte, not Boolean, so values other than 0 and 1 fit. CBool turns every
    ''' nonzero value into True, so test for specific values if more than two states matter.
    ''' </summary>
    Public Class DadosCorrecao
        ''' <summary>
        ''' Reajuste na nao mensal
        ''' </summary>
        Public Property reajusteNaoMensal As Byte

        ''' <summary>
        ''' Gerar residuo
        ''' </summary>
        Public Property gerarResiduo As Byte

        ''' <summary>
        ''' Com plano de indicie
        ''' </summary>
        Public Property comPlanoIdx As Byte

        ''' <summary>
        ''' Zerar correcao negativa
        ''' </summary>
        Public Property zerarCorrecaoNegativa As Byte

        ''' <summary>
        ''' Retroação do índice
        ''' </summary>
        Public Property reatrocaoIdx As Integer

        ''' <summary>
        ''' Frequência de reajuste
        ''' </summary>
        Public Property frequenciaReajuste As Integer

        ''' <summary>
        ''' Correção prórata
        ''' </summary>
        Public Property correcaoProrata As Byte

        ''' <summary>
        ''' Correção crecescente
        ''' </summary>
        Public Property correcaoCrescente As Byte
    End Class

    ''' <summary>
    ''' Dates and valorCorrigido are carried as String, so their format is set by whoever fills
    ''' them. Sorting rows by dataCorrecao as text is chronological only if the format puts the year
    ''' first. quantidadeDias is Int16, so it holds at most 32767 days, and VB's checked conversion
    ''' throws OverflowException on a larger count instead of wrapping.
    ''' </summary>
    Public Class ValoresDemonstrativoCorrecao
        ''' <summary>
        ''' Correção por atraso
        ''' </summary>
        Public Property correcaoAtraso As Boolean
        ''' <summary>
        ''' Índice
        ''' </summary>
        Public Property indice As String
        ''' <summary>
        ''' Data do reajuste
        ''' </summary>
        Public Property dataCorrecao As String
        ''' <summary>
        ''' Valor do índice
        ''' </summary>
        Public Property valorIndice As Double
        ''' <summary>
        ''' Coeficiente variação do índice
        ''' </summary>
        Public Property coeficienteIndice As Double
        ''' <summary>
        ''' Valor corrigido
        ''' </summary>
        Public Property valorCorrigido As String
        ''' <summary>
        ''' Data inicial
        ''' </summary>
        Public Property dataInicial As String
        ''' <summary>
        ''' Data final
        ''' </summary>
        Public Property dataFinal As String
        ''' <summary>
        ''' Valor por dia
        ''' </summary>
        Public Property valorDia As Double
        ''' <summary>
        ''' Quantidade de dias
        ''' </summary>
        Public Property quantidadeDias As Int16
        ''' <summary>
        ''' Fator
        ''' </summary>
        Public Property fator As Double
    End Class

    ''' <summary>
    ''' Almost every unit field is String, including quantities, prices, percentages and dates, so
    ''' parsing and culture handling fall to the consumer. Empresa is Int16 while the other models
    ''' hold the company code as Integer, so assigning a code above 32767 from them throws
    ''' OverflowException.
    ''' </summary>
    Public Class UnidadeVendida

        ''' <summary>
        ''' Codigo da empresa
        ''' </summary>
        Public Property Empresa As Int16

        ''' <summary>
        ''' Codigo da obra
        ''' </summary>
        Public Property Obra As String

        ''' <summary>
        ''' Codigo da venda
        ''' </summary>
        Public Property Venda As Integer


        ''' <summary>
        ''' Status da venda
        ''' </summary>
        Public Property StatusVenda As Integer

        ''' <summary>
        ''' Data da venda
        ''' </summary>
        Public Property DataVenda As Date

        ''' <summary>
        ''' Código do produto
        ''' </summary>
        Public Property Produto As Integer

        ''' <summary>
        ''' Código de personalização
        ''' </summary>
        Public Property CodPerson As Integer

        ''' <summary>
        ''' Descrição da personalização
        ''' </summary>
        Public Property DescPerson As String

        ''' <summary>
        ''' Código da empresa da unidade
        ''' </summary>
        Public Property EmpUnid As String

        ''' <summary>
        ''' Código do produto referente à unidade
        ''' </summary>
        Public Property ProdUnid As String

        ''' <summary>
        ''' Número do produto referente à unidade
        ''' </summary>
        Public Property NumPerson As String

        ''' <summary>
        ''' Código da obra referente à unidade
        ''' </summary>
        Public Property ObraUnid As String

        ''' <summary>
        ''' Quantidade de unidades
        ''' </summary>
        Public Property QtdeUnid As String

        ''' <summary>
        ''' Flag de venda da unidade
        ''' </summary>
        Public Property VendidoUnid As String

        ''' <summary>
        ''' Código da unidade
        ''' </summary>
        Public Property CodigoUnid As String

        ''' <summary>
        ''' Percentual do produto
        ''' </summary>
        Public Property PorcentPrUnid As String

        ''' <summary>
        ''' Campo texto 1 
        ''' </summary>
        Public Property C1Unid As String

        ''' <summary>
        ''' Campo texto 2 
        ''' </summary>
        Public Property C2Unid As String

        ''' <summary>
        ''' Campo texto 3 
        ''' </summary>
        Public Property C3Unid As String

        ''' <summary>
        ''' Campo texto 4 
        ''' </summary>
        Public Property C4Unid As String

        ''' <summary>
        ''' Campo texto 5 
        ''' </summary>
        Public Property C5Unid As String

        ''' <summary>
        ''' Campo texto 6 
        ''' </summary>
        Public Property C6Unid As String

        ''' <summary>
        ''' Campo texto 7 
        ''' </summary>
        Public Property C7Unid As String

        ''' <summary>
        ''' Campo texto 8 
        ''' </summary>
        Public Property C8Unid As String

        ''' <summary>
        ''' Campo texto 9 
        ''' </summary>
        Public Property C9Unid As String

        ''' <summary>
        ''' Campo texto 10 
        ''' </summary>
        Public Property C10Unid As String

        ''' <summary>
        ''' Campo texto 11
        ''' </summary>
        Public Property C11Unid As String

        ''' <summary>
        ''' Campo texto 12
        ''' </summary>
        Public Property C12Unid As String

        ''' <summary>
        ''' Campo texto 13
        ''' </summary>
        Public Property C13Unid As String

        ''' <summary>
        ''' Campo texto 14
        ''' </summary>
        Public Property C14Unid As String

        ''' <summary>
        ''' Campo texto 15
        ''' </summary>
        Public Property C15Unid As String

        ''' <summary>
        ''' Campo texto 16
        ''' </summary>
        Public Property C16Unid As String

        ''' <summary>
        ''' Campo texto 17
        ''' </summary>
        Public Property C17Unid As String

        ''' <summary>
        ''' Campo texto 18
        ''' </summary>
        Public Property C18Unid As String

        ''' <summary>
        ''' Campo texto 19
        ''' </summary>
        Public Property C19Unid As String

        ''' <summary>
        ''' Campo texto 20
        ''' </summary>
        Public Property C20Unid As String

        ''' <summary>
        ''' Campo texto 21
        ''' </summary>
        Public Property C21Unid As String

        ''' <summary>
        ''' Campo texto 22
        ''' </summary>
        Public Property C22Unid As String

        ''' <summary>
        ''' Campo texto 23
        ''' </summary>
        Public Property C23Unid As String

        ''' <summary>
        ''' Campo texto 24
        ''' </summary>
        Public Property C24Unid As String

        ''' <summary>
        ''' Campo texto 25
        ''' </summary>
        Public Property C25Unid As String

        ''' <summary>
        ''' Campo texto 26
        ''' </summary>
        Public Property C26Unid As String

        ''' <summary>
        ''' Campo texto 27
        ''' </summary>
        Public Property C27Unid As String

        ''' <summary>
        ''' Campo texto 28
        ''' </summary>
        Public Property C28Unid As String

        ''' <summary>
        ''' Campo texto 29
        ''' </summary>
        Public Property C29Unid As String

        ''' <summary>
        ''' Campo texto 30
        ''' </summary>
        Public Property C30Unid As String

        ''' <summary>
        ''' Campo texto 31
        ''' </summary>
        Public Property C31Unid As String

        ''' <summary>
        ''' Campo texto 32
        ''' </summary>
        Public Property C32Unid As String

        ''' <summary>
        ''' Campo texto 33
        ''' </summary>
        Public Property C33Unid As String

        ''' <summary>
        ''' Campo texto 34
        ''' </summary>
        Public Property C34Unid As String

        ''' <summary>
        ''' Campo texto 35
        ''' </summary>
        Public Property C35Unid As String

        ''' <summary>
        ''' Campo texto 36
        ''' </summary>
        Public Property C36Unid As String

        ''' <summary>
        ''' Campo texto 37
        ''' </summary>
        Public Property C37Unid As String

        ''' <summary>
        ''' Campo texto 38
        ''' </summary>
        Public Property C38Unid As String

        ''' <summary>
        ''' Campo texto 39
        ''' </summary>
        Public Property C39Unid As String

        ''' <summary>
        ''' Campo texto 40
        ''' </summary>
        Public Property C40Unid As String

        ''' <summary>
        ''' Campo texto 41
        ''' </summary>
        Public Property C41Unid As String

        ''' <summary>
        ''' Campo texto 42
        ''' </summary>
        Public Property C42Unid As String

        ''' <summary>
        ''' Campo texto 43
        ''' </summary>
        Public Property C43Unid As String

        ''' <summary>
        ''' Campo texto 44
        ''' </summary>
        Public Property C44Unid As String

        ''' <summary>
        ''' Campo texto 45
        ''' </summary>
        Public Property C45Unid As String

        Public Property AnexosUnid As String


        ''' <summary>
        ''' Identificador da unidade
        ''' </summary>
        Public Property IdentificadorUnid As String

        ''' <summary>
        ''' Nome do usuário
        ''' </summary>
        Public Property UsrCadUnid As String

        ''' <summary>
        ''' Data do cadastro
        ''' </summary>
        Public Property DataCadUnid As String


        ''' <summary>
        ''' Valor do preço
        ''' </summary>
        Public Property ValPrecoUnid As String

        ''' <summary>
        ''' Fração ideal
        ''' </summary>
        Public Property FracaoIdealUnid As String

        ''' <summary>
        ''' Número da OBE
        ''' </summary>
        Public Property NumObeUnid As String

        ''' <summary>
        ''' Objeto espelho topo
        ''' </summary>
        Public Property ObjEspelhoTopUnid As String

        ''' <summary>
        ''' Objeto espelho left
        ''' </summary>
        Public Property ObjEspelhoLeftUnid As String

        ''' <summary>
        ''' Porcentagem de comissão
        ''' </summary>
        Public Property PorcentComissaoUnid As String

        ''' <summary>
        ''' Código do tipo de produto
        ''' </summary>
        Public Property CodTipProdUnid As String


        ''' <summary>
        ''' Número da categoria status
        ''' </summary>
        Public Property NumCategStatusUnid As String

        ''' <summary>
        ''' Fração ideal decimal
        ''' </summary>
        Public Property FracaoIdealDecimalUnid As String


        ''' <summary>
        ''' Data de entrega de chaves
        ''' </summary>
        Public Property DataEntregChavesUnid As String

        ''' <summary>
        ''' Data de Recebimento Receita/Mapa
        ''' </summary>
        Public Property DataRecReceitaMapaUnid As String

        ''' <summary>
        ''' Unidade vendida dação
        ''' </summary>
        Public Property UnidadeVendidaDacao As String

    End Class

End Class
End Namespace
