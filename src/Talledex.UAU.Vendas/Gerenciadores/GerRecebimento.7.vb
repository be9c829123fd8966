' Records the receipt of sale-proposal installments and groups the rows of a bank return table
' into deposits. RealizarRecebimentoProposta validates the payment methods and opens a transaction
' unless the receipt comes from a boleto. It then records each installment, stores the payment
' totals and adjusts partial or interest installments. After that it moves the linked Pix charges
' to a new status, commits, and fires webhooks. The deposit helpers work on a return table whose
' name comes from the caller: they fill missing conciliation dates first, read the file's rows in
' key order, give consecutive rows with the same key the same negative deposit number, and write
' those numbers back in one batched call.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Helper
Imports Talledex.UAU.Comp.Helper.Constantes
Imports Talledex.UAU.Comp.Helper.Dados
Imports Talledex.UAU.Comp.Helper.Extensoes
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio.ObrasVenda
Imports Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.DTOs.Recebimento

Namespace Gerenciadores

    Partial Public Class GerRecebimento


        ''' <summary>
        ''' Realizar o recebimento da proposta informada no ato do recebimento
        ''' </summary>
        Public Function RealizarRecebimentoProposta(ByVal DTOAssistenteRecebimento As DTOAssistenteRecebimento, ByVal dtoFormaPagamento As DTOFormaPagamento) As ResultadoExecucao
            ' The thread's shared transaction manager is taken once, and every rollback and the
            ' commit below go through this same instance.
            Dim connTransacao As TransactionMgr = TransactionMgr.ThreadTransactionMgr
            Dim dtoParcelasRecebidas As New List(Of DTORecebimentoParcela)()
            Dim dtoParcela As DTORecebimentoParcela
            Dim gerVendaWebhook As New Talledex.UAU.Comp.GerVenda()
            Dim GeraCreditoParcela As Boolean = False
            Dim propostaVenda As New GerPropostaVenda()
            Dim GerVenda As New GerVenda()
            Dim rs As New UAUADODB.Recordset
            Dim status As Integer
            Dim pixCobranca As New Integracoes.Cobrancas.PixCobranca
            Dim resultadoExecucao As New ResultadoExecucao() With {.Sucesso = True}
            Try
                ' ValidarValoresFormasPgto reports problems by clearing Sucesso on the result it
                ' is given, so Sucesso must start True, as set above, for the check to mean
                ' anything.
                ValidarValoresFormasPgto(dtoFormaPagamento, resultadoExecucao)
                If Not resultadoExecucao.Sucesso Then
                    ' At this point nothing has been written and no transaction is open, so the
                    ' method only lists each installment key as
                    ' Empresa-Obra-NumVenda-NumParc-NumParcGer-TipoParc and returns.
                    resultadoExecucao.AddMensagem("Forma de pagamento inválidos para as parcelas abaixo:")
                    For Each parcela In DTOAssistenteRecebimento.Parcelas
                        resultadoExecucao.AddMensagem($"   - [{DTOAssistenteRecebimento.Empresa}]-[{parcela.Obra}]-[{parcela.NumVenda}]-[{parcela.NumParc}]-[{parcela.NumParcGer}]-[{parcela.TipoParc}]")
                    Next

                    Return resultadoExecucao
                End If
                ' With no card order number, the order numbers tied to the installments are kept
                ' in PedidoReceb now, so that those orders can be cancelled after a successful
                ' commit.
                If DTOAssistenteRecebimento.NumeroPedido = 0 Then
                    DTOAssistenteRecebimento.PedidoReceb = New List(Of String)
                    DTOAssistenteRecebimento.PedidoReceb.AddRange(ArmazenaNumeroDoPedidoDaParcelaEmRecebimento(DTOAssistenteRecebimento))
                End If

                ' For boleto receipts this method neither begins nor commits a transaction.
                If Not DTOAssistenteRecebimento.EhRecebimentoDeBoleto Then
                    connTransacao.BeginTransaction()
                End If
                'Se o recebimento for de boleto baixado a baixa do boleto será feita depois que todas as parcelas forem recebidas para evitar que o estorno seja feito
                For Each parcela In DTOAssistenteRecebimento.Parcelas
                    If parcela.ValorLiquidoReceber <> parcela.ValorLiquidoRecebido And parcela.ValorLiquidoRecebido = 0 Then
                        Exit For
                    End If
                Next

                ' Snapshot of the installment list, passed later to GuardoRecebidaPgtoDiv.
                dtoParcelasRecebidas = DTOAssistenteRecebimento.Parcelas.ToList()
                ' One control number from the company's PROPOSTARECEBEPGTO sequence identifies
                ' this whole receipt, and the installment rows and payment rows written below all
                ' share it.
                Dim movimentoFinanceiroProposta = CInt(New GerNumControl().GeraNumControl("PROPOSTARECEBEPGTO", DTOAssistenteRecebimento.Empresa))
                Dim formasPgtoDescCod = IdentificaFormasPgto(dtoFormaPagamento)
                Dim codCliente As Integer = 0
                Dim categControleFinancNDC As Integer = 0
                For Each parcela In DTOAssistenteRecebimento.Parcelas

                    ' Processing stops at the first installment with nothing received but a
                    ' different amount to receive. For example, 100 to receive with 0 received
                    ' ends the loop, while 100 with 50 or 100 with 100 goes on, and installments
                    ' after the stopping point are not recorded.
                    If parcela.ValorLiquidoReceber <> parcela.ValorLiquidoRecebido And parcela.ValorLiquidoRecebido = 0 Then
                        Exit For
                    End If

                    'verifica se já foi recebida
                    If propostaVenda.ConsultarParcelaPropostaRecebidaPorChave(parcela.NumVenda, parcela.NumParc, parcela.NumParcGer, parcela.TipoParc).DefaultView.RecordCount > 0 Then
                        resultadoExecucao.Mensagem = "[" & DTOAssistenteRecebimento.Empresa & "]-[" & parcela.Obra & "]-[" & parcela.NumVenda & "]-[" & parcela.NumParc & "]-[" & parcela.NumParcGer & "]-[" & parcela.TipoParc & "] A parcela informada já foi recebida!"
                        resultadoExecucao.Sucesso = False
                        connTransacao.RollbackTransaction()
                        Return resultadoExecucao
                    End If

                    ' For a receipt that is not partial, when the sale has exactly one installment
                    ' still to receive, the proposal found through NumProp_ppar is marked Quitada
                    ' before the installment is recorded.
                    If DTOAssistenteRecebimento.TipoRecebimento <> TipoRecebimento.ParteParcelas Then
                        rs = propostaVenda.ConsultarParcelasAReceberProposta(parcela.NumVenda)
                        If rs.RecordCount = 1 Then
                            Call propostaVenda.AlterarStatusPropostaVenda(GerPropostaVenda.EnumStatusProposta.Quitada, rs.Fields("NumProp_ppar").Value)
                        End If
                    End If

                    Dim origemParc As Integer = 0


                    If parcela.OrigemParc > 0 Then
                        origemParc = parcela.OrigemParc
                    Else
                        origemParc = parcela.NumParc
                    End If

                    dtoParcela = New DTORecebimentoParcela()


                    dtoParcela = parcela.Clone


                    ' EParte marks the cloned installment as a partial receipt only when the
                    ' receipt type is ParteParcelas.
                    dtoParcela.EParte = IIf(DTOAssistenteRecebimento.TipoRecebimento = TipoRecebimento.ParteParcelas, True, False)
                    Dim valorParcela As Double = 0
                    ' The recorded value is the generated residue rounded to cents, so 10.456
                    ' becomes 10.46; when that rounds to zero or less, the unrounded ValorResiduo
                    ' is used instead.
                    valorParcela = Math.Round(parcela.ValorResiduoGerado, 2)
                    valorParcela = IIf(valorParcela > 0, valorParcela, parcela.ValorResiduo)
                    Call GravarPropostaParcelaRecebidas(DTOAssistenteRecebimento, movimentoFinanceiroProposta, dtoParcela, valorParcela)
                    ' codCliente is overwritten on each pass, so the payment record written after
                    ' the loop carries the client of the last installment processed.
                    codCliente = parcela.CodCliente
                    ' The bank is converted with Dbl and the boleto number with ToString for the
                    ' status update, while the received value and surcharge come from the
                    ' installment itself.
                    Call GerVenda.AtualizarStatusPropostaRecebAuto(parcela.NumVenda, parcela.NumParc, parcela.NumParcGer, parcela.TipoParc, Dbl(DTOAssistenteRecebimento.Banco), DTOAssistenteRecebimento.SeuNumeroBoleto.ToString(), parcela.ValorLiquidoRecebido, parcela.ValorDoAcrescimo, DTOAssistenteRecebimento.MotivoExclusaoBoleto, DTOAssistenteRecebimento.UsuarioLogado, True)

                    ' This call receives the whole assistant DTO rather than the current
                    ' installment, and it runs once for each processed installment.
                    CriarControleFinanceiroParcelaBoleto(DTOAssistenteRecebimento, True)


                    ' When the receipt came from a card order, each processed installment's entry
                    ' in that order is marked Recebido.
                    If DTOAssistenteRecebimento.NumeroPedido > 0 Then
                        AtualizarStatusParcelaPedidoRecebimento(DTOAssistenteRecebimento.Empresa, parcela.Obra, parcela.NumVenda, parcela.NumParc, parcela.NumParcGer, parcela.TipoParc, StatusPedidoRecebimentoCartao.Recebido, DTOAssistenteRecebimento.NumeroPedido)
                    End If
                Next

                'guarda a proposta recebida GER_PropostaRecebidaPgto
                Call GuardoPropostaRecebidaPgto(movimentoFinanceiroProposta, dtoFormaPagamento, DTOAssistenteRecebimento, codCliente, 5, categControleFinancNDC, geraCreditoParcela)

                'armazena o valor liquido e o desconto das formasPgto recebidas no 
                Dim resultado As New ResultadoExecucao
                ' Stores the net value and discount per payment method; if this fails, everything
                ' written so far is rolled back and the failing result is returned as it is.
                resultado = GuardoRecebidaPgtoDiv(movimentoFinanceiroProposta, dtoFormaPagamento, DTOAssistenteRecebimento, dtoParcelasRecebidas, formasPgtoDescCod)

                If Not resultado.Sucesso Then
                    resultadoExecucao = resultado
                    connTransacao.RollbackTransaction()
                    Return resultado
                End If

                ' A full receipt with pre-dated interest creates a new installment for that
                ' interest, while a partial receipt records the part and rolls everything back if
                ' that fails.
                If DTOAssistenteRecebimento.TipoRecebimento = TipoRecebimento.TotalParcelas Then
                    If DTOAssistenteRecebimento.ValorJurosPreDatado > 0 Then
                        Call GravaNovaParcelaProposta(DTOAssistenteRecebimento)
                    End If
                ElseIf DTOAssistenteRecebimento.TipoRecebimento = TipoRecebimento.ParteParcelas Then
                    Dim resultadoParteParcela As New ResultadoExecucao()
                    resultadoParteParcela = GravaParteParcelaProposta(DTOAssistenteRecebimento)
                    If Not resultadoParteParcela.Sucesso Then
                        resultadoExecucao = resultadoParteParcela
                        connTransacao.RollbackTransaction()
                        Return resultadoParteParcela
                    End If
                End If

                ' GeraCreditoParcela starts False and nothing else in this method assigns it. VB
                ' names are case-insensitive, so it is the same variable passed as
                ' geraCreditoParcela above, and this branch runs only if that call changes it.
                If GeraCreditoParcela Then
                    Call AtualizaValorPropostaParcelasRecebidas(DTOAssistenteRecebimento, formasPgtoDescCod, movimentoFinanceiroProposta, dtoFormaPagamento)
                End If


                ' Installment values are changed only for partial receipts, after the part rows
                ' have been written.
                If DTOAssistenteRecebimento.TipoRecebimento = TipoRecebimento.ParteParcelas Then
                    AlteraValorParcelaProposta(DTOAssistenteRecebimento.Parcelas)
                End If

                ' The new Pix status depends on where the receipt was taken, and each Pix charge
                ' returned for these installments and this txid is moved to it before the commit.
                status = VerificaNovoStatusParaPix(DTOAssistenteRecebimento.LocalRecebimento)
                Dim pixTransacaoCob As New PixTransacaoCob
                pixTransacaoCob = RetornarCobrancasPixDasParcelasProposta(DTOAssistenteRecebimento.Parcelas, DTOAssistenteRecebimento.TxidTransacaoPix, DTOAssistenteRecebimento.Empresa)

                While Not pixTransacaoCob.DefaultView.EOF
                    pixCobranca.StatusPixAlterado(status, String.Empty, 0, 0, 1, pixTransacaoCob.Txid_Ptc)
                    pixTransacaoCob.MoveNext()
                End While

                If Not DTOAssistenteRecebimento.EhRecebimentoDeBoleto Then
                    ' Webhooks fire only after the commit, and only for installments with a full
                    ' key: non-empty Obra and TipoParc, and positive NumVenda, NumParc and
                    ' NumParcGer.
                    connTransacao.CommitTransaction()
                    For Each parcela In DTOAssistenteRecebimento.Parcelas
                        If parcela.Obra <> String.Empty And parcela.NumVenda > 0 And parcela.NumParc > 0 And parcela.NumParcGer > 0 And parcela.TipoParc <> String.Empty Then
                            gerVendaWebhook.DispararWebhookRecebimentoParcela(DTOAssistenteRecebimento.Empresa, parcela.Obra, parcela.NumVenda, parcela.NumParc, parcela.NumParcGer, parcela.TipoParc, EnumTipoMovimento.Recebimento)
                        End If
                    Next

                    ' The orders saved at the start are cancelled only once the commit has
                    ' succeeded.
                    If DTOAssistenteRecebimento.NumeroPedido = 0 Then
                        CancelarPedidoDaParcelaEmRecebimento(DTOAssistenteRecebimento.PedidoReceb, DTOAssistenteRecebimento.UsuarioLogado)
                    End If

                End If

                ' The intermediary fee is read from the first installment only.
                If DTOAssistenteRecebimento.EhRecebimentoIntermediarioDigital And DTOAssistenteRecebimento.Parcelas(0).ValorTaxaBolIntermediario > 0 Then
                    CriarControleFinanceiroParcelaBoletoIntermediario(DTOAssistenteRecebimento, True)
                End If
                resultadoExecucao.Sucesso = True
                Return resultadoExecucao
            Catch ex As Exception
                ' Any exception rolls the transaction back and is rethrown unchanged to the
                ' caller.
                connTransacao.RollbackTransaction()
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns every row of the given return table that came from one file; single quotes in
        ''' the file name are doubled, so A'B becomes A''B inside the SQL literal, while the table
        ''' name is inserted as given.
        ''' </summary>
        Public Function BuscarParcelasParaDeposito(nomeTabelaRetornoCobranca As String, nomeArquivo As String) As UAUrecordset
            Dim resultado As New UAUrecordset()

            Dim sql As New StringBuilder
            Dim depositos As New Depositos
            Try
                sql.Append($"SELECT * FROM  {nomeTabelaRetornoCobranca} WHERE {nomeTabelaRetornoCobranca}.NomeArquivo_bcho = '{Replace(nomeArquivo, "'", "''")}'")

                resultado = depositos.LoadSqlRecordset(sql.ToString)
            Catch ex As Exception
                Throw
            End Try
            Return resultado

        End Function

        ''' <summary>
        ''' Fills missing conciliation dates for every row of the return table, not just one file.
        ''' Each date is the credit date plus the bank's compensation days, so a credit on the 10th
        ''' with 2 days gives the 12th, and rows that already have a date keep it.
        ''' </summary>
        Private Sub AtualizarDataConciliacaoTabelaRetorno(recebimento As DTORecebimentoEletronico)
            Dim sql As New StringBuilder
            Dim depositos As New Depositos
            Dim gerBanco As New GerBanco
            Dim diasDeCompensacao As Byte = gerBanco.RetornaDiasDeCompensacaoBanco(CInt(recebimento.Banco))


            sql.Append($" UPDATE {recebimento.NomeTabelaRetornoCobranca} ")
            sql.Append($" SET    DataConciliacaoBol_rec = DATEADD(DAY, {diasDeCompensacao}, DataCredLiquidacao_rec) ")
            sql.Append(" WHERE  DataConciliacaoBol_rec IS NULL ")

            depositos.ExecuteSql(sql.ToString)
        End Sub

        ''' <summary>
        ''' Groups a return file's receipts into deposits, numbers them and writes the numbers back.
        ''' The list holds one DTO per table row, not one per deposit, and an empty Recebimentos
        ''' returns an empty list without touching the table.
        ''' </summary>
        Private Function RetornaListaDeRecebimentosDoDeposito(recebimento As DTORecebimentoEletronico) As List(Of DTORecebimentosDoDeposito)
            Dim listaDeDepositos As New List(Of DTORecebimentosDoDeposito)
            If recebimento.Recebimentos.Count < 1 Then
                Return listaDeDepositos
            End If

            Try
                ' This runs first so that DataConciliacaoBol_Rec is set before the query, because
                ' the date is part of the grouping key and the CDate in
                ' PreencherDTORecebimentosDoDepositoPelaTabela needs a value.
                AtualizarDataConciliacaoTabelaRetorno(recebimento)

                Dim sql As New StringBuilder

                Dim multiplicadorSeuNumero As Byte = 0

                ' The boleto number splits deposits only when grouping by key; otherwise it is
                ' multiplied by 0, so every row reads 0 and the number never separates rows.
                If recebimento.AgrupamentoDeposito = Constantes.AgrupamentoDeposito.bcDepositoPorChave Then
                    multiplicadorSeuNumero = 1
                End If

                sql.Append(" SELECT Empresa_Rec ")
                sql.Append("      , AgenciaBanco_Rec ")
                sql.Append("      , ContaCorrente_Rec ")
                sql.Append("      , DataCredLiquidacao_Rec ")
                sql.Append("      , DataConciliacaoBol_Rec ")
                sql.Append("      , ValorLiquidacao_Rec ")
                sql.Append("      , ConciliarAutomatico_Rec ")
                sql.Append($"      , (SeuNumBol_Rec * {multiplicadorSeuNumero} ) AS SeuNumBol_Rec ")
                sql.Append("      , NumRecebRpg_rec ")
                sql.Append("      , TipoRpg_rec ")
                sql.Append("      , NumContRpg_rec ")
                sql.Append("      , OrigemBoleto_rec ")
                sql.Append("      , Obra_rec ")
                sql.Append("      , ObraFiscal_rec ")
                sql.Append("      , Cliente_rec ")
                sql.Append($" FROM   {recebimento.NomeTabelaRetornoCobranca}")
                ' Only rows from this file with a full receipt key are grouped: a company, a
                ' positive receipt number, a non-empty type and a positive counter.
                sql.Append(" WHERE  (Empresa_rec IS NOT NULL AND NumRecebRpg_rec IS NOT NULL AND TipoRpg_rec IS NOT NULL AND NumContRpg_rec IS NOT NULL) ")
                sql.Append("    AND (NumRecebRpg_rec > 0 AND TipoRpg_rec <> '' AND NumContRpg_rec > 0)")
                sql.Append($"    AND NomeArquivo_rec = '{Replace(recebimento.NomeDoArquivo, "'", "''")}'")
                ' Sorting by the grouping columns puts the rows of one deposit next to each other,
                ' which the single-pass comparison below relies on.
                sql.Append(" ORDER BY Empresa_rec, AgenciaBanco_rec, ContaCorrente_rec, DataCredLiquidacao_rec, DataConciliacaoBol_rec, SeuNumBol_rec ")

                Dim rsDepositos As New UAUADODB.Recordset
                Dim depositos As New Depositos

                rsDepositos = depositos.LoadSqlRecordset(sql.ToString)
                sql.Clear()

                ' Deposit numbers are negative and count down by one for each new group, so rows
                ' with keys A, A, B get -1, -1 and -2.
                Dim numeroDeposito As Integer = 0
                Dim seuNumero As Long = 0
                Dim elemento As Long = 0
                Dim deposito As New DTORecebimentosDoDeposito
                While Not rsDepositos.EOF
                    If rsDepositos.EOF Then
                        Exit While
                    End If

                    ' The first row always opens a new deposit.
                    numeroDeposito -= 1

                    deposito = PreencherDTORecebimentosDoDepositoPelaTabela(recebimento, rsDepositos, numeroDeposito)

                    seuNumero = rsDepositos.Fields("SeuNumBol_Rec").Value

                    listaDeDepositos.Add(deposito)

                    ' elemento always indexes the last DTO added and seuNumero holds the previous
                    ' row's boleto number, so each row is compared with the one just before it.
                    elemento = 0

                    sql.Append(AtualizarNumeroDepositoNaTabela(recebimento, rsDepositos, numeroDeposito))

                    rsDepositos.MoveNext()

                    While Not rsDepositos.EOF

                        ' A change in any one of company, agency, account, credit date,
                        ' conciliation date or boleto number starts a new deposit.
                        If Not (listaDeDepositos(elemento).Empresa = rsDepositos.Fields("Empresa_Rec").Value _
                            AndAlso listaDeDepositos(elemento).AgenciaBanco = rsDepositos.Fields("AgenciaBanco_Rec").Value _
                            AndAlso listaDeDepositos(elemento).ContaBanco = rsDepositos.Fields("ContaCorrente_Rec").Value _
                            AndAlso listaDeDepositos(elemento).DataCreditoLiquidacao = rsDepositos.Fields("DataCredLiquidacao_Rec").Value _
                            AndAlso listaDeDepositos(elemento).DataConciliacao = rsDepositos.Fields("DataConciliacaoBol_Rec").Value _
                            AndAlso seuNumero = rsDepositos.Fields("SeuNumBol_Rec").Value
                            ) Then
                            numeroDeposito -= 1
                        End If

                        deposito = PreencherDTORecebimentosDoDepositoPelaTabela(recebimento, rsDepositos, numeroDeposito)
                        seuNumero = rsDepositos.Fields("SeuNumBol_Rec").Value
                        listaDeDepositos.Add(deposito)
                        elemento = elemento + 1

                        ' One UPDATE is appended per row, and all of them run in a single call
                        ' after the loop.
                        sql.Append(AtualizarNumeroDepositoNaTabela(recebimento, rsDepositos, numeroDeposito))
                        rsDepositos.MoveNext()
                    End While

                End While

                If Not String.IsNullOrWhiteSpace(sql.ToString) Then
                    depositos.ExecuteSql(sql.ToString)
                End If

                Return listaDeDepositos

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds a single UPDATE ending in a semicolon so that several can be concatenated. It
        ''' matches the row by company, receipt number, type, counter and boleto origin, and it
        ''' writes the number only where none is set yet (0 or NULL). Rows numbered earlier
        ''' therefore keep their stored number, even though the returned DTO shows the new one.
        ''' </summary>
        Private Function AtualizarNumeroDepositoNaTabela(recebimento As DTORecebimentoEletronico, ByRef rs As UAUADODB.Recordset, numeroDeposito As Integer) As String
            Dim sql As New StringBuilder

            sql.Append($" UPDATE {recebimento.NomeTabelaRetornoCobranca} ")
            sql.Append($" SET NumeroDeposito_rec = {numeroDeposito} ")
            sql.Append($" WHERE  Empresa_Rec     = {rs.Fields("Empresa_Rec").Value} ")
            sql.Append($"    AND NumRecebRpg_rec = {rs.Fields("NumRecebRpg_rec").Value} ")
            sql.Append($"    AND TipoRpg_rec     ='{Replace(rs.Fields("TipoRpg_rec").Value.ToString(), "'", "''")}' ")
            sql.Append($"    AND NumContRpg_rec  = {rs.Fields("NumContRpg_rec").Value}")
            sql.Append($"    AND OrigemBoleto_rec  = {rs.Fields("OrigemBoleto_rec").Value}")
            sql.Append("    AND (NumeroDeposito_rec = 0 OR NumeroDeposito_rec IS NULL) ; ")
            Return sql.ToString
        End Function

        ''' <summary>
        ''' Maps one return row to a deposit DTO. Bank, user, history and category come from the
        ''' first Recebimentos entry, which the caller ensures exists, and the type is fixed at 1
        ''' with a fixed description. The CInt, CDate, CDbl and CBool conversions throw if a column
        ''' is NULL.
        ''' </summary>
        Private Function PreencherDTORecebimentosDoDepositoPelaTabela(recebimento As DTORecebimentoEletronico, ByRef rs As UAUADODB.Recordset, numeroDeposito As Integer) As DTORecebimentosDoDeposito
            Return New DTORecebimentosDoDeposito With {
                               .Empresa = CInt(rs.Fields("Empresa_Rec").Value),
                               .NumeroDeposito = numeroDeposito,
                               .Banco = CInt(recebimento.Banco),
                               .AgenciaBanco = rs.Fields("AgenciaBanco_Rec").Value.ToString(),
                               .ContaBanco = rs.Fields("ContaCorrente_Rec").Value.ToString(),
                               .DataCreditoLiquidacao = CDate(rs.Fields("DataCredLiquidacao_Rec").Value),
                               .DataConciliacao = CDate(rs.Fields("DataConciliacaoBol_Rec").Value),
                               .ConciliarAutomatico = CBool(rs.Fields("ConciliarAutomatico_Rec").Value),
                               .DataCadastro = Date.Now,
                               .UsuarioCadastro = recebimento.Recebimentos(0).UsuarioLogado.ToString(),
                                .DescricaoExtrato = "Lançamento de Depósito",
                                .ValorDeposito = CDbl(rs.Fields("ValorLiquidacao_Rec").Value),
                                .NumeroRecebimento = CInt(rs.Fields("NumRecebRpg_rec").Value),
                                .TipoRecebimento = rs.Fields("TipoRpg_rec").Value.ToString,
                                .ContadorRecebimento = CInt(rs.Fields("NumContRpg_rec").Value),
                                .TipoExtrato = 1,
                                .HistoricoLancamento = recebimento.Recebimentos(0).HistContabil.ToString(),
                                .CategoriaMovimentacaoFinanceira = recebimento.Recebimentos(0).CategControleFinancDeposito,
                                .OrigemRecebimento = CType(CInt(rs.Fields("OrigemBoleto_rec").Value), Enumeradores.EnumeradoresVenda.OrigemRecebimento),
                                .Obra = rs.Fields("Obra_rec").Value.ToString,
                                .ObraFiscal = rs.Fields("ObraFiscal_rec").Value.ToString,
                                .Cliente = CInt(rs.Fields("Cliente_rec").Value)
                            }
        End Function


    End Class

End Namespace
