' Holds one installment of a sale: identifiers, due and adjustment dates, interest and cost
' settings, and money amounts kept as pending and confirmed pairs. The constructor creates four
' child lists (cost discounts, tax discounts, receipts and extensions), and Dispose disposes their
' items and empties them. The read-only discount amounts are computed from those lists, and the
' pending ones pick their source from ParcelaRecebida. Private totals add those values to the
' stored amounts to give pending and confirmed revenue and discount sums, which the public totals
' then combine.
Imports System
Imports System.Collections.Generic
Imports System.Linq

Namespace UAUApi.Models.Venda
Public Class Parcela
    Implements IDisposable

    ''' <summary>
    ''' Guards Dispose so a second call does nothing; it is set only on the disposing = True path,
    ''' so a call with False leaves it False and touches nothing.
    ''' </summary>
    Private disposed As Boolean = False
    ''' <summary>
    ''' Disposes every item of each child list and then clears the list, leaving it empty rather
    ''' than Nothing, so the Sum-based properties still return 0 after disposal instead of throwing.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposed Then
            If disposing Then
                ' The lists are public settable properties and can be replaced with Nothing, so
                ' each one is checked before it is iterated.
                If DescontosDeCusta IsNot Nothing Then
                    For Each desconto In DescontosDeCusta
                        desconto.Dispose()
                    Next
                    ' Clearing after disposal keeps later reads of the list or the totals from
                    ' reaching items that were already disposed.
                    DescontosDeCusta.Clear()
                End If
                If DescontosDeImposto IsNot Nothing Then
                    For Each desconto In DescontosDeImposto
                        desconto.Dispose()
                    Next
                    DescontosDeImposto.Clear()
                End If
                If Recebimentos IsNot Nothing Then
                    For Each recebimento In Recebimentos
                        recebimento.Dispose()
                    Next
                    Recebimentos.Clear()
                End If
                If Prorrogacoes IsNot Nothing Then
                    For Each prorrogacao In Prorrogacoes
                        prorrogacao.Dispose()
                    Next
                    Prorrogacoes.Clear()
                End If

                Me.disposed = True
            End If
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Runs the full cleanup of the child lists, then tells the garbage collector not to
        ' finalize this instance.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Sub New()
        ' Starting with empty lists makes every derived sum 0 on a new instance; the derived
        ' properties dereference these lists without a Nothing check, so they throw if a caller
        ' sets one to Nothing.
        DescontosDeCusta = New List(Of DescontoDeCustas)
        DescontosDeImposto = New List(Of DescontoDeImposto)
        Recebimentos = New List(Of Recebimento)
        Prorrogacoes = New List(Of ProrrogacaoDaParcela)
    End Sub

    Public Property Empresa As Int16?
    Public Property Obra As String
    Public Property Numero As Integer?
    Public Property NumeroParcela As Integer
    Public Property NumeroParcelaGeral As Integer
    Public Property ParcelaRecebida As EnumeradoresVenda.SimNao
    Public Property OrigemParcela As Integer
    Public Property NumeroDoGrupoDaParcela As Integer
    Public Property TotalParcelasDoGrupo As Integer
    Public Property TotalParcelasDoGrupoInformado As Integer
    Public Property TipoParcela As String
    Public Property TipoRecebimento As String
    Public Property NumeroDoRecebimento As String
    Public Property DataRecebimento As Date?
    Public Property DataCalculoReajuste As DateTime?
    Public Property ValorPrincipal As Decimal
    Public Property ValorResiduo As Decimal
    ''' <summary>
    ''' Fixed at 0, so its term in TotalReceitasNaoConfirmado adds nothing.
    ''' </summary>
    Public ReadOnly Property ValorTaxaBoleto As Decimal
        Get
            Return 0
        End Get
    End Property
    Public Property DataVencimento As Date?
    Public Property DataPrimeiraParcelaGrupo As Date?
    Public Property DataProrrogacao As Date?
    Public Property Amortizacao As EnumeradoresVenda.TipoDeAmortizacao
    Public Property BeginEndPrice As EnumeradoresVenda.ReferenciaDeAmortizacao
    Public Property FrequenciaVencimento As String
    Public Property DataInicioPrimeiroJuros As Date?
    Public Property TaxaPrimeiroJuros As Double
    Public Property DataInicioSegundoJuros As Date?
    Public Property TaxaSegundoJuros As Double
    Public Property DataInicioReajuste As Date?
    Public Property IndiceReajuste As String
    Public Property GrupoPlanoIndexador As Integer
    Public Property CobrarJurosPrimeiroPeriodo As EnumeradoresVenda.SimNao
    Public Property DiasCarenciaMultaJurosAtraso As Integer
    Public Property DiasCarenciaCorrecaoAtraso As Integer
    Public Property CobrarJurosProRata As EnumeradoresVenda.SimNao
    Public Property CobrarJurosProRataPrimeiroMes As EnumeradoresVenda.SimNao
    ''' <summary>
    ''' When ParcelaRecebida is nonzero, sums ValorPercentualDoDescontoDeImposto over receipts whose
    ''' Depositado is Nao; receipts of 10 and 5 with Nao plus one of 7 with Sim give 15, and the 7
    ''' goes to ValorDescontoImpostoConfirmado instead. When it is 0, sums the DescontosDeImposto
    ''' list.
    ''' </summary>
    Public ReadOnly Property ValorDescontoImposto As Decimal
        Get
            If ParcelaRecebida <> 0 Then
                Return Recebimentos.Where(Function(recebimento) recebimento.Depositado = EnumeradoresVenda.SimNao.Nao).Select(Function(recebimento) recebimento.ValorPercentualDoDescontoDeImposto).Sum
            Else
                Return DescontosDeImposto.Select(Function(desconto) desconto.ValorDoDescontoDeImposto).Sum
            End If
        End Get
    End Property
    Public Property CapPrincipal As String
    Public Property CapAcrescimo As String
    Public Property CapCorrecao As String
    Public Property CapCorrecaoAtraso As String
    Public Property CapDesconto As String
    Public Property CapDescontoAntecipacao As String
    Public Property CapDescontoCondicional As String
    Public Property CapDescontoCusta As String
    Public Property CapJuros As String
    Public Property CapJurosAtraso As String
    Public Property CapMulta As String
    Public Property CapRepasse As String
    Public Property CapTaxaBoleto As String
    Public Property TipoDaCusta As Integer
    Public Property OrigemCusta As EnumeradoresVenda.OrigemCusta
    Public Property CobrarMultaCusta As EnumeradoresVenda.SimNao
    Public Property CobrarJurosAtrasoCusta As EnumeradoresVenda.SimNao
    Public Property CobrarTaxaAdministracaoCusta As EnumeradoresVenda.SimNao
    Public Property CobrarImpostoCusta As EnumeradoresVenda.SimNao
    Public Property CobrarCorrecaoCusta As EnumeradoresVenda.SimNao
    Public Property RepassarValorLocadorCusta As EnumeradoresVenda.SimNao
    ''' <summary>
    ''' Same split as ValorDescontoImposto: with ParcelaRecebida nonzero it sums the custas share of
    ''' receipts whose Depositado is Nao, and otherwise it sums Valor over DescontosDeCusta.
    ''' </summary>
    Public ReadOnly Property ValorDescontoCusta As Decimal
        Get
            If ParcelaRecebida <> 0 Then
                Return Recebimentos.Where(Function(recebimento) recebimento.Depositado = EnumeradoresVenda.SimNao.Nao).Select(Function(recebimento) recebimento.ValorPercentualDoDescontoDeCustas).Sum
            Else
                Return DescontosDeCusta.Select(Function(desconto) desconto.Valor).Sum
            End If
        End Get
    End Property
    Public Property ObservacaoCusta As String
    Public Property PadraoCobranca As Integer
    Public Property TipoSeguro As EnumeradoresVenda.TipoDeSeguro?
    Public Property DescontosDeCusta As List(Of DescontoDeCustas)
    Public Property DescontosDeImposto As List(Of DescontoDeImposto)
    Public Property DadosDescontoCondicional As DescontoCondicional
    Public Property ValorDescontoCondicional As Decimal
    Public Property ValorDescontoCondicionalConfirmado As Decimal
    ''' <summary>
    ''' Sums the custas share of receipts whose Depositado is Sim, whatever ParcelaRecebida holds.
    ''' When ParcelaRecebida is 0, TotalDescontosParcela therefore adds the list-based pending
    ''' discount to this receipt-based confirmed one.
    ''' </summary>
    Public ReadOnly Property ValorDescontoCustaConfirmado As Decimal
        Get
            Return Recebimentos.Where(Function(recebimento) recebimento.Depositado = EnumeradoresVenda.SimNao.Sim).Select(Function(recebimento) recebimento.ValorPercentualDoDescontoDeCustas).Sum
        End Get
    End Property
    ''' <summary>
    ''' Tax counterpart of ValorDescontoCustaConfirmado, also independent of ParcelaRecebida.
    ''' </summary>
    Public ReadOnly Property ValorDescontoImpostoConfirmado As Decimal
        Get
            Return Recebimentos.Where(Function(recebimento) recebimento.Depositado = EnumeradoresVenda.SimNao.Sim).Select(Function(recebimento) recebimento.ValorPercentualDoDescontoDeImposto).Sum
        End Get
    End Property
    Public Property ValorPrincipalConfirmado As Decimal
    Public Property ValorAcrescimo As Decimal
    Public Property ValorAcrescimoConfirmado As Decimal
    Public Property ValorDesconto As Decimal
    Public Property ValorDescontoConfirmado As Decimal
    Public Property ValorCorrecaoAtraso As Decimal
    Public Property ValorCorrecaoAtrasoConfirmado As Decimal
    Public Property ValorCorrecaoEmbutida As Decimal
    Public Property ValorCorrecaoEmbutidaConfirmado As Decimal
    Public Property ValorJurosAtraso As Decimal
    Public Property ValorJurosAtrasoConfirmado As Decimal
    Public Property ValorJurosContrato As Decimal
    Public Property ValorJurosContratoConfirmado As Decimal
    Public Property ValorJurosContratoEmbutido As Decimal
    Public Property ValorJurosContratoEmbutidoConfirmado As Decimal
    Public Property ValorMulta As Decimal
    Public Property ValorMultaConfirmado As Decimal
    Public Property ValorPrincipalPrice As Decimal
    Public Property ValorJurosPrice As Decimal
    ''' <summary>
    ''' Fixed at 0, like ValorTaxaBoleto, so the confirmed revenue sum gains nothing from it.
    ''' </summary>
    Public ReadOnly Property ValorTaxaBoletoConfirmado As Decimal
        Get
            Return 0
        End Get
    End Property
    Public Property ValorCorrecao As Decimal
    Public Property ValorCorrecaoConfirmado As Decimal
    Public Property ValorDescontoAdiantamento As Decimal
    Public Property ValorDescontoAdiantamentoConfirmado As Decimal
    Public Property Recebimentos As List(Of Recebimento)
    Public Property Prorrogacoes As List(Of ProrrogacaoDaParcela)
    Public Property UsuarioRecebeu As String
    Public Property UsuarioCedeuDesconto As String
    Public Property DataInicioPeriodoAluguel As Date?
    Public Property GrupoDescontoPontuacao As Integer?
    Public Property RecebimentoPontuacao As Int16?
    Private ReadOnly Property TotalReceitasNaoConfirmado As Decimal
        Get
            ' Adds the eight pending revenue components; with principal 1000, contract interest 20
            ' and the others 0 this gives 1020.
            Return ValorPrincipal + ValorJurosContrato + ValorCorrecao + ValorAcrescimo + ValorTaxaBoleto + ValorMulta + ValorJurosAtraso + ValorCorrecaoAtraso
        End Get
    End Property
    Private ReadOnly Property TotalDescontosNaoConfirmado As Decimal
        Get
            ' Combines the stored ValorDesconto and ValorDescontoCondicional with the two computed
            ' discounts, so changes to the receipt or discount lists change this value.
            Return ValorDesconto + ValorDescontoCusta + ValorDescontoImposto + ValorDescontoCondicional
        End Get
    End Property
    Private ReadOnly Property TotalNaoConfirmado As Decimal
        Get
            ' Pending net amount; in the 1020 example, a ValorDesconto of 50 gives 970.
            Return TotalReceitasNaoConfirmado - TotalDescontosNaoConfirmado
        End Get
    End Property
    Private ReadOnly Property TotalReceitasConfirmado As Decimal
        Get
            ' Confirmed revenue mirrors the pending sum term by term, using the Confirmado fields.
            Return ValorPrincipalConfirmado + ValorJurosContratoConfirmado + ValorCorrecaoConfirmado + ValorAcrescimoConfirmado + ValorTaxaBoletoConfirmado +
                   ValorMultaConfirmado + ValorJurosAtrasoConfirmado + ValorCorrecaoAtrasoConfirmado
        End Get
    End Property
    Private ReadOnly Property TotalDescontosConfirmado As Decimal
        Get
            ' Confirmed discounts, two of them computed from receipts whose Depositado is Sim.
            Return ValorDescontoConfirmado + ValorDescontoCustaConfirmado + ValorDescontoImpostoConfirmado + ValorDescontoCondicionalConfirmado
        End Get
    End Property
    Private ReadOnly Property TotalConfirmado As Decimal
        Get
            ' Confirmed net amount, revenue minus discounts, in the same way as
            ' TotalNaoConfirmado.
            Return TotalReceitasConfirmado - TotalDescontosConfirmado
        End Get
    End Property
    Public ReadOnly Property TotalRecebimentosParcela As Decimal
        Get
            ' Net of pending and confirmed values; with a pending net of 970 and a confirmed net
            ' of 30 this returns 1000.
            Return TotalNaoConfirmado + TotalConfirmado
        End Get
    End Property

    Public ReadOnly Property TotalRecebimentosParcelaSemDesconto As Decimal
        Get
            ' Gross of both revenue sums with no discount taken off, so it equals
            ' TotalRecebimentosParcela plus TotalDescontosParcela.
            Return TotalReceitasNaoConfirmado + TotalReceitasConfirmado
        End Get
    End Property

    Public ReadOnly Property TotalDescontosParcela As Decimal
        Get
            ' All discounts, pending and confirmed, added together.
            Return TotalDescontosNaoConfirmado + TotalDescontosConfirmado
        End Get
    End Property
    Public ReadOnly Property TotalRecebimentos As Decimal
        Get
            ' Sums the raw Valor of every receipt, deposited or not; it is computed apart from the
            ' component totals above and need not equal them.
            Return Recebimentos.Sum(Function(recebimento) recebimento.Valor)
        End Get
    End Property
    Public ReadOnly Property TotalRecebimentosDepositados As Decimal
        Get
            ' Only receipts whose Depositado is Sim count here, so the result is at most
            ' TotalRecebimentos when receipt values are non-negative.
            Return Recebimentos.Where(Function(depositado) depositado.Depositado = EnumeradoresVenda.SimNao.Sim).Sum(Function(depositado) depositado.Valor)
        End Get
    End Property

    Public ReadOnly Property ValorTotalDescontoImposto As Decimal
        Get
            ' Unlike ValorDescontoImposto, this always sums the DescontosDeImposto list and
            ' ignores ParcelaRecebida and the receipts.
            Return DescontosDeImposto.Sum(Function(desconto) desconto.ValorDoDescontoDeImposto)
        End Get
    End Property
    Public ReadOnly Property ValorPrincipalDaParcela As Decimal
        Get
            ' Pending plus confirmed principal; 800 pending and 200 confirmed give 1000.
            Return ValorPrincipal + ValorPrincipalConfirmado
        End Get
    End Property

End Class
End Namespace
