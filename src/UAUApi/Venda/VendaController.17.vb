' Builds the installments of a sale assistant DTO from the installments of an incoming sale
' request, one DTO per request installment, appended to the DTO passed by reference in request
' order. Amounts, dates and options are copied from each request installment, the capitalization
' account fields are read from the sale model's recordset, and the sale-level data in the DTO
' supplies the billing pattern, the fallback billing client, the company, the user and the dates.
' Received installments also get receipt DTOs, and those for deposited receipts may be reconciled
' through the bank manager. Receipt problems are gathered as text in a returned StringBuilder
' rather than thrown, so the caller must inspect it. The caller must fill venda.Cobranca,
' Clientes, DataDaVenda, Empresa and Usuario before calling.
Imports System.Net.Http
Imports System.Web.Http
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.Enumeradores
Imports Talledex.UAU.Vendas.Exceptions
Imports Talledex.UAU.Vendas.Gerenciadores
Imports Talledex.UAU.Vendas
Imports Talledex.UAU.WUI
Imports Talledex.UAU.Obras
Imports Talledex.UAU.Geral
Imports Talledex.UAU.Suprimentos
Imports System.ServiceModel.MsmqIntegration
Imports UAU.Net

Imports UAUApi.Helpers
Imports Microsoft.AspNet.WebApi.Versioning
Imports Swashbuckle.Swagger.Annotations
Imports Talledex.UAU.ContratosVendas
Imports Talledex.UAU.DAL
Imports UAUApi.Models.Venda.CalculoComercial.Request
Imports UAUApi.Models.Venda.CalculoComercial.Response
Imports Talledex.UAU.Repositorio
Imports UAUApi.Filters
Imports UAUApi.Models.Venda.Request
Imports UAUApi.Models.Venda.Response
Imports UAUApi.Models.Venda.Intermediacao
Imports Talledex.UAU.Reports.Services.Models.Hemogram.Documentation
Imports UAU.Reports.Services
Imports System.Runtime.Caching

Namespace Venda
Partial Public Class VendaController
    Inherits System.Web.Http.ApiController

    ''' <summary>
    ''' Mutates venda in place by adding to venda.Parcelas and returns the accumulated validation
    ''' messages. An empty builder means no receipt was rejected or mislabeled. Any other failure
    ''' propagates as an exception after the three managers are disposed.
    ''' </summary>
    Private Function TraduzParcelasParaDTOVenda(vendaRequest As VendaRequest, ByRef venda As DTOAssistenteVenda) As StringBuilder
        Dim oGerModeloVenda As New GerModeloVenda
        Dim rsCapsModelo As New UAUADODB.Recordset
        Dim parcelaCriar As DTOAssistenteVendaParcela
        Dim oGerBanco As New GerBanco
        Dim recebimento As DTOAssistenteVendaRecebimento
        Dim oGerVenda As New Talledex.UAU.Vendas.Gerenciadores.GerVenda
        Dim message As New StringBuilder

        Try
            ' The recordset is queried once, with 0 as the installment type argument, and its
            ' cursor is never moved. Every installment therefore reads the same row for its Cap
            ' fields.
            rsCapsModelo = oGerModeloVenda.ConsultarCapsModeloVendaPorTipoParcelamento(vendaRequest.ModeloVenda, 0)

            For Each parcela In vendaRequest.Parcelas

                parcelaCriar = New DTOAssistenteVendaParcela

                parcelaCriar.NumeroParcela = parcela.Numero
                parcelaCriar.NumeroParcelaGeral = parcela.NumeroGeral
                parcelaCriar.DataVencimento = parcela.DataVencimento
                ' Math.Round with two digits uses round-half-to-even by default, so 10.125 becomes
                ' 10.12. For installments that are not received, this value is overwritten further
                ' down.
                parcelaCriar.ValorPrincipal = Convert.ToDouble(Math.Round(parcela.ValorPrincipal, 2))
                parcelaCriar.TaxaPrimeiroJuros = Convert.ToDouble(parcela.Juros)
                parcelaCriar.GrupoPlanoIndexador = parcela.PlanoIdx
                parcelaCriar.DiasCarenciaMultaJurosAtraso = parcela.CarenciaAtraso
                parcelaCriar.DiasCarenciaCorrecaoAtraso = parcela.CarenciaAtrasoCorrecao

                ' The billing pattern comes from the sale, not the request installment, so all
                ' installments share it. venda.Cobranca must not be Nothing here.
                parcelaCriar.PadraoCobranca = venda.Cobranca.PadraoDeCobrancaDaVenda
                parcelaCriar.NumeroDoGrupoDaParcela = parcela.NumeroDoGrupoDaParcela
                parcelaCriar.TotalParcelasDoGrupo = parcela.TotalParcelasDoGrupo

                'Negociados 
                parcelaCriar.TipoParcela = parcela.Tipo
                parcelaCriar.FrequenciaVencimento = parcela.Frequencia
                parcelaCriar.IndiceReajuste = parcela.IndiceReajuste
                    '------------------- fim negociados

                parcelaCriar.CapPrincipal = CStr(rsCapsModelo.Fields("CapPrinicipal_Mven").Value)
                parcelaCriar.CapJuros = CStr(rsCapsModelo.Fields("CapJuros_Mven").Value)
                parcelaCriar.CapJurosAtraso = CStr(rsCapsModelo.Fields("CapJurosAtr_Mven").Value)
                parcelaCriar.CapCorrecao = CStr(rsCapsModelo.Fields("CapCorrecao_Mven").Value)
                parcelaCriar.CapMulta = CStr(rsCapsModelo.Fields("CapMulta_Mven").Value)
                parcelaCriar.CapCorrecaoAtraso = CStr(rsCapsModelo.Fields("CapCorrecaoAtr_Mven").Value)
                parcelaCriar.CapAcrescimo = CStr(rsCapsModelo.Fields("CapAcrescimo_Mven").Value)
                parcelaCriar.CapDesconto = CStr(rsCapsModelo.Fields("CapDesconto_Mven").Value)
                parcelaCriar.CapDescontoAntecipacao = CStr(rsCapsModelo.Fields("CapDescontoAntec_Mven").Value)
                parcelaCriar.CapTaxaBoleto = CStr(rsCapsModelo.Fields("CapTaxaBol_Mven").Value)
                parcelaCriar.CapDescontoCusta = CStr(rsCapsModelo.Fields("CapDescontoCusta_Mven").Value)
                parcelaCriar.CapRepasse = CStr(rsCapsModelo.Fields("CapRepasse_Mven").Value)
                parcelaCriar.CapDescontoCondicional = CStr(rsCapsModelo.Fields("CapDescontoCondicional_mven").Value)

                ' CShort throws OverflowException for values outside -32768..32767.
                parcelaCriar.Amortizacao = CShort(parcela.Amortizacao)
                parcelaCriar.BeginEndPrice = CShort(parcela.BeginEnd)

                ' IIf maps True to 1 and False to 0 explicitly, whereas CShort(True) in Visual
                ' Basic yields -1.
                parcelaCriar.CobrarJurosPrimeiroPeriodo = IIf(parcela.CobrarJurosPrimeiroPeriodo = True, 1, 0)
                parcelaCriar.CobrarJurosProRata = CShort(parcela.CobrarJurosProRata)
                parcelaCriar.CobrarJurosProRataPrimeiroMes = CShort(parcela.CobrarJurosProRataPrimeiroMes)
                parcelaCriar.MeioPreferencial = parcela.MeioRecebimentoPreferencial

                ' An explicit billing client is used only when positive. A value of 0 or less
                ' leaves the DTO's default and does not fall back. Only Nothing triggers the
                ' lookup from the sale's clients.
                If parcela.ClienteCobranca IsNot Nothing Then
                    If parcela.ClienteCobranca.Value > 0 Then
                        parcelaCriar.ClienteCobranca = parcela.ClienteCobranca.Value
                    End If
                Else
                    parcelaCriar.ClienteCobranca = oGerVenda.PreencherClienteCobranca(venda.Clientes)
                End If

                parcelaCriar.DataVencimento = parcela.DataVencimento
                parcelaCriar.DataPrimeiraParcelaGrupo = parcela.DataPrimeiraParcelaGrupo
                parcelaCriar.DataInicioPrimeiroJuros = parcela.DataInicioJuros
                parcelaCriar.DataInicioReajuste = parcela.DataInicioReajuste
                parcelaCriar.DataProrrogacao = parcela.DataProrrogacao
                ' The registration date is the server's current date, while the readjustment
                ' calculation date is the sale date.
                parcelaCriar.DataCadastro = DateTime.Today
                parcelaCriar.DataCalculoReajuste = venda.DataDaVenda

                ' A second interest rate is set only when it is positive. Its start date is copied
                ' only when it is supplied and later than DateTime.MinValue, otherwise the DTO
                ' keeps its own default.
                If parcela.PercentualSegundoJuros IsNot Nothing AndAlso
                   parcela.PercentualSegundoJuros IsNot Nothing AndAlso
                   parcela.PercentualSegundoJuros > 0 Then

                    parcelaCriar.TaxaSegundoJuros = Convert.ToDouble(parcela.PercentualSegundoJuros.Value)
                    ' definir data inicio segundo juros somente, caso venum podedefinido na api de inclus‹o de venda  
                    If parcela.DataInicioSegundoJuros.HasValue AndAlso parcela.DataInicioSegundoJuros.Value > DateTime.MinValue Then
                        parcelaCriar.DataInicioSegundoJuros = parcela.DataInicioSegundoJuros.Value
                    End If
                End If

                ' Only installments flagged as received carry receipts. Each receipt in the
                ' request becomes one DTO receipt unless a deposit check skips it.
                If parcela.Recebida Then
                    ' The counter restarts for each installment and increments before the deposit
                    ' check. A skipped receipt still uses a number: if the second of three is
                    ' skipped, the added receipts are numbered 1 and 3.
                    Dim contador As Integer = 0
                    For Each valor In parcela.Recebimentos
                        recebimento = New DTOAssistenteVendaRecebimento

                        contador += 1
                        recebimento.Contador = CShort(contador)
                        recebimento.Tipo = valor.Tipo
                        recebimento.HistoricoContabil = valor.HistoricoContabil

                        ' Receipt type codes B, C, D, E and T get fixed descriptions. Any other
                        ' code adds a message but the receipt continues and is still added,
                        ' without a description.
                        Select Case recebimento.Tipo
                            Case "B"
                                recebimento.Descricao = "PGTO EM BENS"
                            Case "C"
                                recebimento.Descricao = "PGTO EM CHEQUE"
                            Case "D"
                                recebimento.Descricao = "PGTO EM DINHEIRO"
                            Case "E"
                                recebimento.Descricao = "{AR}PGTO CRED ELETRONICO"
                            Case "T"
                                recebimento.Descricao = "PGTO EM CARTÃO"
                            Case Else
                                message.AppendLine(String.Format("Parcela: {0}, parc. geral: {1}, tipo: {2} - O tipo de recebimento {3} é inválido.", parcelaCriar.NumeroParcela, parcelaCriar.NumeroParcelaGeral, parcelaCriar.TipoParcela, recebimento.Tipo))
                        End Select

                        ' Depositado is either Sim or NaoDefinido; this code never sets Nao.
                        recebimento.Depositado = EnumeradoresVenda.SimNao.NaoDefinido
                        If valor.Depositado = True Then
                            recebimento.Depositado = EnumeradoresVenda.SimNao.Sim

                            ' A deposited receipt needs a bank, an account and an agency. If any
                            ' is Nothing, or the account or agency is empty, a message is added
                            ' and Continue For skips the receipt. It is not added, and it does not
                            ' mark the installment as received.
                            If valor.BancoDeposito Is Nothing OrElse valor.ContaDeposito Is Nothing OrElse valor.AgenciaDeposito Is Nothing Then
                                message.AppendLine(RetornaMensagemDepositoIncorreto(parcelaCriar.NumeroParcela, parcelaCriar.NumeroParcelaGeral, parcelaCriar.TipoParcela))
                                Continue For
                            ElseIf valor.BancoDeposito Is Nothing OrElse String.IsNullOrEmpty(valor.ContaDeposito) OrElse String.IsNullOrEmpty(valor.AgenciaDeposito) Then
                                message.AppendLine(RetornaMensagemDepositoIncorreto(parcelaCriar.NumeroParcela, parcelaCriar.NumeroParcelaGeral, parcelaCriar.TipoParcela))
                                Continue For
                            End If
                            ' Deposited receipts fill the Confirmado value set. The acrescimo and
                            ' desconto values are stored as text via CStr, while the others become
                            ' Double.
                            recebimento.ValorPercentualDoPrincipalConfirmado = Convert.ToDouble(valor.ValorDoPrincipal)
                            recebimento.ValorPercentualDoJurosConfirmado = Convert.ToDouble(valor.ValorDoJuros)
                            recebimento.ValorPercentualDeCorrecaoConfirmado = Convert.ToDouble(valor.ValorDeCorrecao)
                            recebimento.ValorPercentualDoJurosAtrasoConfirmado = Convert.ToDouble(valor.ValorDoJurosAtraso)
                            recebimento.ValorPercentualDaMultaPorAtrasoConfirmado = Convert.ToDouble(valor.ValorDaMultaPorAtraso)
                            recebimento.ValorPercentualDoAcrescimoConfirmado = CStr(valor.ValorDoAcrescimo)
                            recebimento.ValorPercentualDoDescontoConfirmado = CStr(valor.ValorDoDesconto)
                            recebimento.ValorPercentualDaCorrecaoPorAtrasoConfirmado = Convert.ToDouble(valor.ValorDaCorrecaoPorAtraso)
                            recebimento.ValorPercentualDoDescontoPorAntecipacaoConfirmado = Convert.ToDouble(valor.ValorDoDescontoPorAntecipacao)
                            recebimento.ValorPercentualDoJurosEmbutidoConfirmado = Convert.ToDouble(valor.ValorDoJurosEmbutido)
                            recebimento.ValorPercentualDeCorrecaoEmbutidoConfirmado = Convert.ToDouble(valor.ValorDeCorrecaoEmbutido)
                            recebimento.ValorPercentualDaTaxaBoletoConfirmado = Convert.ToDouble(valor.ValorDaTaxaBoleto)
                            recebimento.ValorPercentualDoDescontoDeImpostoConfirmado = Convert.ToDouble(valor.ValorDoDescontoDeImposto)
                            recebimento.ValorPercentualDoDescontoCondicionalConfirmado = Convert.ToDouble(valor.ValorDoDescontoCondicional)

                            recebimento.BancoDeposito = valor.BancoDeposito
                            recebimento.AgenciaDeposito = valor.AgenciaDeposito
                            recebimento.ContaDeposito = valor.ContaDeposito
                            recebimento.CategControleFinancDeposito = valor.CategControleFinancDeposito
                            ' The deposit date is the sale date, not the date of the request.
                            recebimento.DataDeposito = venda.DataDaVenda

                            ' Reconciliation depends on whether the company's bank account
                            ' reconciles automatically. The clearing date is requested with the
                            ' sale date in its culture-dependent text form and parsed back with
                            ' CDate under the same culture.
                            If oGerBanco.BancoContaConciliaAutomaticamente(venda.Empresa, recebimento.BancoDeposito.Value, recebimento.ContaDeposito) Then
                                recebimento.Conciliado = EnumeradoresVenda.SimNao.Sim
                                recebimento.DataConciliacao = CDate(oGerBanco.RetornarDataCompensacao(recebimento.BancoDeposito.Value, CStr(venda.DataDaVenda), 0))
                            Else
                                recebimento.Conciliado = EnumeradoresVenda.SimNao.Nao
                            End If
                        Else

                            ' Non-deposited receipts fill the plain value set instead, including
                            ' the Price principal and interest values that deposited receipts do
                            ' not receive.
                            recebimento.ValorPercentualDoPrincipal = Convert.ToDouble(valor.ValorDoPrincipal)
                            recebimento.ValorPercentualDoJuros = Convert.ToDouble(valor.ValorDoJuros)
                            recebimento.ValorPercentualDeCorrecao = Convert.ToDouble(valor.ValorDeCorrecao)
                            recebimento.ValorPercentualDoJurosAtraso = Convert.ToDouble(valor.ValorDoJurosAtraso)
                            recebimento.ValorPercentualDaMultaPorAtraso = Convert.ToDouble(valor.ValorDaMultaPorAtraso)
                            recebimento.ValorPercentualDoAcrescimo = Convert.ToDouble(valor.ValorDoAcrescimo)
                            recebimento.ValorPercentualDoDesconto = Convert.ToDouble(valor.ValorDoDesconto)
                            recebimento.ValorPercentualDaCorrecaoPorAtraso = Convert.ToDouble(valor.ValorDaCorrecaoPorAtraso)
                            recebimento.ValorPercentualDoDescontoPorAntecipacao = Convert.ToDouble(valor.ValorDoDescontoPorAntecipacao)
                            recebimento.ValorPercentualDoJurosEmbutido = Convert.ToDouble(valor.ValorDoJurosEmbutido)
                            recebimento.ValorPercentualDeCorrecaoEmbutido = Convert.ToDouble(valor.ValorDeCorrecaoEmbutido)
                            recebimento.ValorPercentualDaTaxaBoleto = Convert.ToDouble(valor.ValorDaTaxaBoleto)
                            recebimento.ValorPercentualDoDescontoDeImposto = Convert.ToDouble(valor.ValorDoDescontoDeImposto)
                            recebimento.ValorPercentualDoDescontoCondicional = Convert.ToDouble(valor.ValorDoDescontoCondicional)
                            recebimento.ValorPercentualDoPrincipalPrice = Convert.ToDouble(valor.ValorDoPrincipalPrice)
                            recebimento.ValorPercentualDoJurosPrice = Convert.ToDouble(valor.ValorDoJurosPrice)
                        End If
                        ' Cheque fields are copied only when non-empty, so empty request values
                        ' leave the DTO defaults in place.
                        If valor.ChequeNumero IsNot Nothing AndAlso Not String.IsNullOrEmpty(valor.ChequeNumero) Then
                            recebimento.ChequeNumero = valor.ChequeNumero
                        End If

                        If valor.ChequeBanco IsNot Nothing Then
                            ' TryParse writes 0 on failure. A bank code such as 70000, above
                            ' Short.MaxValue, ends up as 0 instead of raising an error.
                            Short.TryParse(CStr(valor.ChequeBanco.Value), recebimento.ChequeBanco)
                        End If

                        If valor.ChequeAgencia IsNot Nothing AndAlso Not String.IsNullOrEmpty(valor.ChequeAgencia) Then
                            recebimento.ChequeAgencia = valor.ChequeAgencia
                        End If

                        If valor.ChequeConta IsNot Nothing AndAlso Not String.IsNullOrEmpty(valor.ChequeConta) Then
                            recebimento.ChequeConta = valor.ChequeConta
                        End If

                        ' Card terminal, NSU, authorization, fee and instalment data apply only to
                        ' type T receipts and are ignored for other types.
                        If valor.Tipo = "T" Then
                            recebimento.AtualizaTaxaCartao = valor.AtualizaTaxaCartao
                            recebimento.NumeroSaidaTaxaCartao = valor.NumeroSaidaTaxaCartao

                            recebimento.NumeroTerminalPagamento = valor.NumeroTerminalPagamento
                            recebimento.NSU = valor.NSU
                            recebimento.NumeroReferencia = valor.NumeroReferencia
                            recebimento.CodigoAutorizacao = valor.CodigoAutorizacao

                            recebimento.ValorTaxaCartao = Convert.ToDouble(valor.ValorTaxaCartao)
                            recebimento.ModalidadeCartao = valor.ModalidadeCartao
                            recebimento.TotalParcelasCartao = valor.TotalParcelasCartao
                        End If

                        ' Each accepted receipt marks the installment as received on the sale
                        ' date. If every receipt is skipped, these fields keep the DTO defaults.
                        parcelaCriar.ParcelaRecebida = EnumeradoresVenda.SimNao.Sim
                        parcelaCriar.DataRecebimento = venda.DataDaVenda

                        recebimento.UsuarioResponsavel = venda.Usuario

                        recebimento.Data = venda.DataDaVenda
                        ' Data is the sale date, while DataCadastro is the server's current date,
                        ' mirroring the installment itself.
                        recebimento.DataCadastro = Date.Today

                        parcelaCriar.Recebimentos.Add(recebimento)

                    Next
                Else
                    ' For installments not received, the principal is reassigned without rounding,
                    ' so 100.005 stays 100.005 here, while a received installment keeps the
                    ' two-digit value.
                    parcelaCriar.ParcelaRecebida = EnumeradoresVenda.SimNao.NaoDefinido
                    parcelaCriar.ValorPrincipal = Convert.ToDouble(parcela.ValorPrincipal)
                End If

                ' Installments are appended after anything already in venda.Parcelas, in the order
                ' they appear in the request.
                venda.Parcelas.Add(parcelaCriar)

            Next

            ' Callers should treat a non-empty result as a rejected or mislabeled receipt, since
            ' the DTO is still filled in.
            Return message

        Catch ex As Exception
            ' Throw rethrows the original exception with its stack trace intact. The Finally block
            ' still disposes the managers.
            Throw
        Finally
            ' All three managers are disposed on both success and failure, so none of them may be
            ' reused after this method returns.
            oGerModeloVenda.Dispose()
            oGerBanco.Dispose()
            oGerVenda.Dispose()
        End Try

    End Function

End Class
End Namespace
