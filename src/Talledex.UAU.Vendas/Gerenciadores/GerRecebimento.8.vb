' Posts electronic receipts for sales and proposals, then records the bank deposits or financial
' controls that back them. RealizarRecebimentoEletronico posts each receipt in its own transaction
' on the thread's transaction manager. It then splits the request by origin and hands each part to
' DepositarRecebimentos, which sends sale items to DepositarRecebimentosVenda and proposal items
' to GerarControleFinanceiroRecebimentosProposta. Both of those group items by their incoming
' deposit number, draw a new number for each group, and build one SQL batch that runs in a single
' ExecuteSql call.
Imports System.Text
Imports System.Web.Script.Serialization
Imports Talledex.Helpers
Imports Talledex.UAU.Cobranca.Services.Interface
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.DTOs
Imports System.Net.Http
Imports Talledex.UAU.Injector
Imports Talledex.UAU.Recebimentos.Interfaces
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces
Imports Talledex.UAU.Recebimentos.Models
Imports Talledex.UAU.Vendas.DTOs.Recebimento
Imports Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda
Imports UAUADODB



Namespace Gerenciadores

    Partial Public Class GerRecebimento


        Public Sub RealizarRecebimentoEletronico(recebimento As DTORecebimentoEletronico)
            ' The same transaction manager serves every receipt, so each loop iteration begins and
            ' ends its own transaction.
            Dim tr = TransactionMgr.ThreadTransactionMgr

            Try


                Dim resultado = New ResultadoExecucao() With {.Sucesso = False}
                Dim listaRecebimentosDeposito As List(Of DTORecebimentosDoDeposito) = New List(Of DTORecebimentosDoDeposito)()
                Dim listaRecebimentosPropostasDeposito As List(Of DTORecebimentosDoDeposito) = New List(Of DTORecebimentosDoDeposito)()
                Dim recebimentoEletronicoVendas As DTORecebimentoEletronico = New DTORecebimentoEletronico()
                Dim recebimentoEletronicoPropostas As DTORecebimentoEletronico = New DTORecebimentoEletronico()

                ' Receipts are posted in order of first-installment due date, then installment
                ' number, so earlier installments are settled first.
                For Each assistente As DTOAssistenteRecebimento In _
                        recebimento.Recebimentos _
                        .OrderBy(Function(x) x.DataVencimentoPrimeiraParcela) _
                        .ThenBy(Function(x) x.NumeroParcela) _
                        .ToList()

                    Dim creditoEletronico As New DTOCreditoEletronico
                    Dim formaPagamento As New DTOFormaPagamento

                    PreencherSeuNumero(assistente)

                    DefinirAcaoDoValorDoAcrescimo(assistente, recebimento.NomeTabelaRetornoCobranca)

                    creditoEletronico.NumControle = 1
                    ' Only Parcelas(0) is read, so the credit equals the net value of the first
                    ' installment. An empty Parcelas list throws here, outside the inner Try, and
                    ' aborts the whole call.
                    creditoEletronico.Valor = assistente.Parcelas(0).ValorLiquidoRecebido
                    creditoEletronico.QuemRecebeu = assistente.UsuarioLogado
                    creditoEletronico.DataRecebimento = Date.Today
                    formaPagamento.AdicionarCredEletro(creditoEletronico)


                    Try
                        tr.BeginTransaction()
                        ' Any origin other than Venda is posted as a proposal.
                        If assistente.OrigemRecebimento = OrigemRecebimento.Venda Then
                            resultado = Me.RealizarRecebimento(assistente, formaPagamento)
                        Else
                            resultado = Me.RealizarRecebimentoProposta(assistente, formaPagamento)
                        End If
                        ' The order requests are collected only when this receipt succeeds and
                        ' will be committed.
                        If resultado.Sucesso = True Then recebimento.PedidoRecebimento.AddRange(assistente.PedidoReceb)


                        ' A result with Sucesso False is rolled back just as an exception would
                        ' be.
                        If resultado.Sucesso = True Then tr.CommitTransaction() Else tr.RollbackTransaction()
                    Catch ex As Exception
                        ' The exception is swallowed after the rollback, so one failing receipt
                        ' does not stop the remaining ones.
                        tr.RollbackTransaction()
                    End Try
                Next

                ' Deposits are built only after every receipt has been posted, outside the
                ' per-receipt transactions. The clone held here is narrowed to proposal receipts.
                recebimentoEletronicoVendas = recebimento.Clone
                recebimentoEletronicoVendas.Recebimentos = recebimentoEletronicoVendas.Recebimentos.FindAll(Function(r) r.OrigemRecebimento = OrigemRecebimento.Proposta)

                If recebimentoEletronicoVendas.Recebimentos.Count > 0 Then
                    ' Only the proposal clone has its deposit grouping reset to 0 before the
                    ' deposit list is built.
                    recebimentoEletronicoVendas.AgrupamentoDeposito = 0
                    listaRecebimentosPropostasDeposito = RetornaListaDeRecebimentosDoDeposito(recebimentoEletronicoVendas)
                    ' The list is filtered again, so only proposal items reach
                    ' DepositarRecebimentos.
                    listaRecebimentosPropostasDeposito = listaRecebimentosPropostasDeposito.Where(Function(o) o.OrigemRecebimento = OrigemRecebimento.Proposta).ToList()
                    DepositarRecebimentos(listaRecebimentosPropostasDeposito)
                End If

                recebimentoEletronicoPropostas = recebimento.Clone
                ' This clone keeps only sale receipts, and its AgrupamentoDeposito stays as it
                ' came in the request.
                recebimentoEletronicoPropostas.Recebimentos = recebimentoEletronicoPropostas.Recebimentos.FindAll(Function(r) r.OrigemRecebimento = OrigemRecebimento.Venda)
                If recebimentoEletronicoPropostas.Recebimentos.Count > 0 Then
                    listaRecebimentosDeposito = RetornaListaDeRecebimentosDoDeposito(recebimentoEletronicoPropostas)
                    listaRecebimentosDeposito = listaRecebimentosDeposito.Where(Function(o) o.OrigemRecebimento = OrigemRecebimento.Venda).ToList()
                    DepositarRecebimentos(listaRecebimentosDeposito)
                End If

            Catch ex As Exception

                ' Only errors outside the per-receipt transactions reach this point, such as those
                ' from cloning, grouping or running the deposit SQL. They are rethrown unchanged.
                Throw
            End Try
        End Sub
        ''' <summary>
        ''' Returns Sucesso False for an empty list without touching the database. Otherwise it
        ''' splits the items by origin and returns Sucesso True once both branches finish,
        ''' rethrowing any error.
        ''' </summary>
        Private Function DepositarRecebimentos(ListaRecebimentos As List(Of DTORecebimentosDoDeposito)) As ResultadoExecucao
            Dim resultado = New ResultadoExecucao() With {.Sucesso = True}
            Dim listaRecebimentoVendas As List(Of DTORecebimentosDoDeposito) = New List(Of DTORecebimentosDoDeposito)()
            Dim listaRecebimentoPropostas As List(Of DTORecebimentosDoDeposito) = New List(Of DTORecebimentosDoDeposito)()
            Try

                If ListaRecebimentos.Count < 1 Then
                    resultado.Sucesso = False
                    Return resultado
                End If

                listaRecebimentoVendas = ListaRecebimentos.Where(Function(x) x.OrigemRecebimento = OrigemRecebimento.Venda).ToList()
                listaRecebimentoPropostas = ListaRecebimentos.Where(Function(x) x.OrigemRecebimento = OrigemRecebimento.Proposta).ToList()
                'Realizando recebimento de tipo contrato
                If listaRecebimentoVendas.Count > 0 Then
                    DepositarRecebimentosVenda(listaRecebimentoVendas)
                End If

                'Realizando recebimento de tipo proposta
                If listaRecebimentoPropostas.Count > 0 Then
                    GerarControleFinanceiroRecebimentosProposta(listaRecebimentoPropostas)
                End If

                Return resultado



            Catch ex As Exception
                resultado.Sucesso = False
                Throw
            End Try
        End Function

        Private Sub DepositarRecebimentosVenda(ListaRecebimentosVenda As List(Of DTORecebimentosDoDeposito))

            Dim depositos As New Depositos
            Dim SQLInsert As New StringBuilder

            Try

                ' Sorting makes each deposit-number group contiguous. The loop sorts again with
                ' the stable OrderBy, so both sequences keep the same order, which the group sum
                ' relies on.
                ListaRecebimentosVenda = ListaRecebimentosVenda.OrderBy(Function(o) o.NumeroDeposito).ToList()
                Dim NumeroDepositoAux = 0
                Dim numeroDeposito As Integer = -1

                For Each recebimento As DTORecebimentosDoDeposito In ListaRecebimentosVenda.OrderBy(Function(o) o.NumeroDeposito).ToList()
                    ' A header is written only when the deposit number changes. For example, items
                    ' numbered 5, 5, 7 produce two deposits.
                    If NumeroDepositoAux <> recebimento.NumeroDeposito Then
                        NumeroDepositoAux = recebimento.NumeroDeposito

                        Dim InsertDeposito As New DTORecebimentosDoDeposito
                        InsertDeposito = recebimento.Clone
                        ' Sums the contiguous run starting at the current item, before any item in
                        ' that run is renumbered. For 5, 5, 7 with values 100, 50 and 30, this
                        ' gives 150 and then 30. Starting at the current item also skips earlier
                        ' items that were already rewritten to new numbers.
                        InsertDeposito.ValorDeposito = ListaRecebimentosVenda.SkipWhile(Function(o) o IsNot recebimento).TakeWhile(Function(o) o.NumeroDeposito = NumeroDepositoAux).Sum(Function(v) v.ValorDeposito)

                        ' The incoming number serves only as a grouping key. The stored deposit
                        ' number comes from a counter keyed by bank and company.
                        numeroDeposito = CType(New GerNumControl().GeraNumControl("DEPOSITO-" & InsertDeposito.Banco, InsertDeposito.Empresa), Integer)
                        InsertDeposito.NumeroDeposito = numeroDeposito
                        SQLInsert.Append(RetornaSqlInsertDeposito(InsertDeposito))
                        ' When ConciliarAutomatico is set, an extrato row is added alongside the
                        ' deposit.
                        If InsertDeposito.ConciliarAutomatico Then
                            SQLInsert.Append(RetornarSqlInsertExtrato(InsertDeposito))
                        End If
                    End If
                    ' Each item in the group takes the new number before its update statements are
                    ' generated, so those updates point to the deposit just inserted.
                    recebimento.NumeroDeposito = numeroDeposito
                    SQLInsert.Append(RetornaSQLAtualizaValorRecebida(recebimento))
                    SQLInsert.Append(RetornarSqlAtualizarRecebePgto(recebimento))
                    SQLInsert.Append(RetornarSqlAtualizarRecebePgtoDiv(recebimento))
                Next


                ' Nothing is written until this single call, which receives every insert and
                ' update built in the loop.
                depositos.ExecuteSql(SQLInsert.ToString)


            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Follows the same grouping as DepositarRecebimentosVenda, but each proposal group becomes
        ''' a financial control record instead of a bank deposit.
        ''' </summary>
        Private Sub GerarControleFinanceiroRecebimentosProposta(ListaRecebimentosProposta As List(Of DTORecebimentosDoDeposito))

            Dim depositos As New Depositos
            Dim SQLInsert As New StringBuilder
            Dim rsDeposito As New RecordsetClass
            Dim viewAssocPagtoRecCF As New StringBuilder

            Try

                ListaRecebimentosProposta = ListaRecebimentosProposta.OrderBy(Function(o) o.NumeroDeposito).ToList()
                Dim NumeroDepositoAux = 0
                Dim numeroDeposito As Integer = -1

                For Each recebimento As DTORecebimentosDoDeposito In ListaRecebimentosProposta.OrderBy(Function(o) o.NumeroDeposito).ToList()
                    If NumeroDepositoAux <> recebimento.NumeroDeposito Then
                        NumeroDepositoAux = recebimento.NumeroDeposito

                        Dim InsertDeposito As New DTORecebimentosDoDeposito
                        InsertDeposito = recebimento.Clone
                        InsertDeposito.ValorDeposito = ListaRecebimentosProposta.SkipWhile(Function(o) o IsNot recebimento).TakeWhile(Function(o) o.NumeroDeposito = NumeroDepositoAux).Sum(Function(v) v.ValorDeposito)

                        ' Proposal groups draw their number from a counter keyed only by company,
                        ' not by bank.
                        numeroDeposito = CInt(New GerNumControl().GeraNumControl("Controles-Financeiros", InsertDeposito.Empresa))
                        InsertDeposito.NumeroDeposito = numeroDeposito
                        ' The default proposal financial-control settings are applied to the
                        ' header before its insert SQL is generated.
                        AtualizarConfigPadraoControleFinancProposta(InsertDeposito)

                        SQLInsert.Append(RetornaSqlInsertControleFinanceiro(InsertDeposito))
                    End If

                    recebimento.NumeroDeposito = numeroDeposito
                    ' NumPrpg is computed for each item from company, receipt number, counter and
                    ' type. The link insert that follows needs it.
                    recebimento.NumPrpg = RetornarIdentificadorRecebimentoProposta(CType(recebimento.Empresa, Short), recebimento.NumeroRecebimento, CType(recebimento.ContadorRecebimento, Short), recebimento.TipoRecebimento)
                    SQLInsert.Append(RetornaSqlInsertControleFinanceiroRecebimento(recebimento))
                    SQLInsert.Append(AtualizaValorPropostaParcelasRecebidas(recebimento.Empresa, recebimento.TipoRecebimento, recebimento.NumeroRecebimento, recebimento.ContadorRecebimento, False))
                    SQLInsert.Append(RetornarSqlAtualizarPropostaRecebePgto(recebimento))
                    SQLInsert.Append(RetornarSqlAtualizarPropostaRecebePgtoDiv(recebimento))
                Next


                ' The control inserts, link inserts and proposal updates all run together in this
                ' one call.
                depositos.ExecuteSql(SQLInsert.ToString)


            Catch ex As Exception
                Throw
            End Try
        End Sub

    End Class

End Namespace
