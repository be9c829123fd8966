' Recalculates a quotation supplier's payment installments and deliveries, builds
' payment-condition texts, and assembles SQL text for simulation listings and a purchase feedback
' report. AtualizarEntregaEParcelaPorChave loads the supplier comment row, opens the thread
' transaction, queues SQL commands in one batch run near the end, saves the row and then commits;
' any failure rolls back. Several methods only return SQL strings and leave running them to the
' caller. Only DadosFeedbackCompra and VerificarRegistroTemp run queries that need temporary
' tables already created on the same connection. ConverterRecordsetParaVetor must run before
' OtimizarMelhorCompra, because it fills the supplier alternatives that the greedy swap loop in
' ProcessarTrocas reads.
Imports System.Globalization
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Helpers

''' <summary>
''' ComClass exposes the public members to COM clients. The two interface methods accept late-bound
''' Object arguments, a recordset and an array of VARIANT structs, so their member calls resolve at
''' run time.
''' </summary>
<ComClass()> _
Public Class GerCotacao : Implements IOtimizadorMelhorCompra

    ''' <summary>
    ''' Shared state between the two interface methods: ConverterRecordsetParaVetor stores here
    ''' every supplier alternative it reads, and OtimizarMelhorCompra iterates it. It stays Nothing
    ''' until the conversion has run, and the For Each in OtimizarMelhorCompra then throws a
    ''' NullReferenceException.
    ''' </summary>
    Private itensFornecedor As ItemFornecedor()

    ''' <summary>
    ''' For payment types 1 and 3, rebuilds the installments from the recalculated quotation total,
    ''' updates the matching simulation rows when simulacao is greater than zero, and regenerates
    ''' the deliveries. For other types it only moves the default delivery date. It then fills the
    ''' payment observation text unless it is custom, saves the comment row and runs the queued
    ''' commands inside one transaction. It returns a ResultadoExecucao whose Mensagem explains any
    ''' stop.
    ''' </summary>
    Public Function AtualizarEntregaEParcelaPorChave(ByVal empresa As Integer, ByVal numCotacao As Integer,
                                                     ByVal codFornecedor As Integer, ByVal numCondPag As Integer,
                                                     Optional ByVal simulacao As Integer = 0) As Comp.ResultadoExecucao
        Dim resultado As New Comp.ResultadoExecucao
        Dim listaParcelas As List(Of Repositorio.ParcCotConfInfo)
        Dim accFiscal As New Comp.GerComentFornCot
        Dim comentfornCot As Repositorio.ComentFornCot
        Dim valorTotalCotacao As Double
        Dim dtPrimeiraParcela As Date
        Dim proxDtPrimeiraParcela As Date
        Dim comSimulacao As New Comp.GerSimulacao
        Dim compParcela_cot As New Comp.GerParcela_cot
        Dim compCotacao As New Comp.GerCotacao
        Dim compEntrega As New Comp.GerEntrega
        Dim compAnexos As New Comp.GerAnexo
        Dim comPermissoes As New Comp.GerPermissoes
        Dim ger_TipoVencimento As New Comp.GerTipoVencimento
        Dim simulacaoConf As New Repositorio.SimulacoesConf
        ' Set to True each time a command is queued in sqlNoQuery. It decides whether the batch is
        ' executed at the end, so an empty batch is never run.
        Dim srtGeraInsertParcela As Boolean
        ' Collects SQL commands instead of running them at once. Everything queued here runs in a
        ' single ExecutarComandos call after the comment row is saved, inside the open
        ' transaction.
        Dim sqlNoQuery As New Obras.ComandosSQLNoQuery
        ' Transaction manager bound to the current thread. Every exit taken after BeginTransaction
        ' either rolls it back or commits it; the Catch block rolls back on any exception.
        Dim transManager As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr
        Try
            resultado.Sucesso = True

            ' Holds the payment-condition parameters (installment count, intervals, first due day,
            ' carência type, payment basis) that drive the rest of the method through the With
            ' block.
            comentfornCot = accFiscal.ConsultarComentarioFornPorCotacaoEFornecedor(empresa, numCotacao, codFornecedor, numCondPag)

            ' No comment row for this key means there is nothing to recalculate. It returns
            ' success before any transaction is opened, so no rollback is needed.
            If comentfornCot.RowCount = 0 Then
                Return resultado
            End If

            ' Read before the transaction starts. The same delivery number feeds CalcularParcela,
            ' delivery generation and the single delivery-date update of the non-installment
            ' branch.
            Dim numEntregaPadrao = compCotacao.RetornarNumEntregaInicialPorChave(empresa, codFornecedor, numCotacao, numCondPag)

            ' From here on, each early Return must call RollbackTransaction, as the zero-total and
            ' delivery-failure paths do; otherwise the thread transaction would stay open.
            transManager.BeginTransaction()

            '#####################################################################################################################
            'INÍCIO NOVA CONDIÇÃO DE PAGAMENTO
            '#####################################################################################################################


            With comentfornCot
                'Atualiza a data e quantidade de dias de vencimento
                .DtVencIni_cfc = Now.Date
                ' The start date is reset to today and the delivery-day offset to zero before
                ' anything is calculated. CalcularParcela, delivery generation and the observation
                ' texts all read these two fields, and AlterarComentFornFrete persists them.
                .QtdeDiasEntr_cfc = 0

                'Monta Parcelas
                listaParcelas = MontarListaParcelasCotacao(empresa, numCotacao, codFornecedor, simulacao)
                ' The first due date of the current installments is taken only when the list is
                ' not empty. For types 1 and 3 it is replaced by today plus the first due day.
                If listaParcelas.Count > 0 Then dtPrimeiraParcela = listaParcelas.First.Dtvenc_parc

                ' Only payment types 1 and 3 regenerate installments and deliveries from the
                ' quotation total. Every other value goes to the Else branch, which just queues a
                ' delivery-date update.
                If (.EfetPgtoParc_cfc = 1 Or .EfetPgtoParc_cfc = 3) Then
                    'Efetua o cálculo para novo valor total da cotação.
                    valorTotalCotacao = compCotacao.CalcularERetornarValorTotalDaCotacaoPorFornecedor(.CodForn_cfc, .Empresa_cfc, .NumCot_cfc, .NumCondPgto_cfc)

                    ' A zero or negative total stops the whole operation. The transaction is
                    ' rolled back before returning, and the installment rows are left untouched.
                    If valorTotalCotacao <= 0 Then
                        resultado.Mensagem = "A cotação está zerada, portanto não será possível atualizar as condições de pagamento e gerar as parcelas, verifique."
                        resultado.Sucesso = False
                        transManager.RollbackTransaction()
                        Return resultado
                    End If
                    'Alterei para utilizar o método RetornarProximaDataParcela para retornar já o primeiro vencimento válido.
                    dtPrimeiraParcela = Now.AddDays(.DiaIniVenc_cfc)
                    ' The raw date today plus DiaIniVenc_cfc may be replaced by
                    ' RetornarProximaDataParcela with the next date it accepts for this company
                    ' and user.
                    proxDtPrimeiraParcela = compCotacao.RetornarProximaDataParcela(dtPrimeiraParcela, .Empresa_cfc, Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU)
                    ' When the valid date differs, the first due day is shifted by the difference
                    ' in days so that CalcularParcela starts on that date. For example, 30 days
                    ' pushed two days later becomes 32, and the change is persisted with the
                    ' comment row.
                    If dtPrimeiraParcela <> proxDtPrimeiraParcela Then
                        .DiaIniVenc_cfc = .DiaIniVenc_cfc + DateDiff(DateInterval.Day, dtPrimeiraParcela, proxDtPrimeiraParcela)
                    End If

                    ' Produces the new installment list from the comment parameters and the
                    ' recalculated total. The entry count, entry interval and default delivery
                    ' number go into the schedule too. An empty result skips the delete, the
                    ' inserts and the simulation updates.
                    Dim listaNparcelaCot As List(Of Repositorio.Parcela_cotInfo) = compCotacao.CalcularParcela(
                        .Empresa_cfc,
                        .QtdeEnt_cfc, ' Quantidade entrada.
                        .IntervEnt_cfc, ' intervalor da entrada.
                        .QtdeDiasEntr_cfc,
                        .QtdeParc_cfc, ' Quantidade de parcelas.
                        .IntevParc_cfc, ' Intervalo entre parcelas.
                        .DiaIniVenc_cfc, ' dia inicial vencimento.
                        valorTotalCotacao, ' Valor total da cotação, modificado baseado em comenFornCot
                        numEntregaPadrao)

                    ' Caso não exista nenhuma parcela, ignoro as proximas Op
                    If listaNparcelaCot.Count <> 0 Then

                        dtPrimeiraParcela = listaNparcelaCot.First.Dtvenc_parc

                        ' Stamps each new installment with the key of the comment row: company,
                        ' quotation, supplier and payment condition. The queued inserts and the
                        ' FindIndex match against simulation rows rely on these values.
                        listaNparcelaCot.ForEach(Sub(x)
                                                     x.Empresa_parc = .Empresa_cfc
                                                     x.NumCot_parc = .NumCot_cfc
                                                     x.CodForn_parc = .CodForn_cfc
                                                     x.CondPag_parc = .NumCondPgto_cfc
                                                 End Sub)

                        ' The delete is called directly while the inserts are only queued. The old
                        ' installments for this supplier and condition are therefore removed
                        ' before the batch inserts the new ones at the end.
                        Call compParcela_cot.DeletaParcela(empresa, codFornecedor, .NumCondPgto_cfc, numCotacao)
                        For Each parcelasCot As Repositorio.Parcela_cotInfo In listaNparcelaCot
                            ' One INSERT per calculated installment, run later with the rest of
                            ' the batch.
                            Call sqlNoQuery.AdicionarComando(compParcela_cot.MontarInsertParcelaCot(parcelasCot))
                            srtGeraInsertParcela = True
                        Next

                        ' With a simulation number, each new installment is matched against the
                        ' rows loaded from ParcCotConf by company, quotation, supplier,
                        ' installment and delivery number. The due date is not part of the match,
                        ' because it is the value being changed.
                        If simulacao > 0 Then
                            For Each parcCot As Repositorio.Parcela_cotInfo In listaNparcelaCot
                                Dim indice = listaParcelas.FindIndex(Function(x) x.Empresa_parc = parcCot.Empresa_parc And
                                                x.NumCot_parc = parcCot.NumCot_parc And
                                                x.CodForn_parc = parcCot.CodForn_parc And
                                                x.Parcela_parc = parcCot.Parcela_parc And
                                                x.NumEnt_parc = parcCot.NumEnt_parc)

                                ' For a matching row, three commands are queued: the due-date
                                ' update on ParcCotConf, a comment recording the change, and the
                                ' attachment-field update. The comment and the attachment use the
                                ' same key "SIMULACOESCONF obra-cotação-simulação", for example
                                ' "SIMULACOESCONF OB1-15-3".
                                If indice > -1 Then
                                    ' The new due date is formatted as database text by
                                    ' FormatarDataBD, because the update is built as a SQL string.
                                    Call sqlNoQuery.AdicionarComando(comSimulacao.MontarUpdateParcCotConf(empresa, numCotacao, codFornecedor,
                                                                                                          Comp.MetodosGerais.FormatarDataBD(parcCot.Dtvenc_parc), parcCot.Parcela_parc, parcCot.NumEnt_parc))

                                    ' The comment text carries both the old due date from the
                                    ' loaded simulation row and the new one from the recalculated
                                    ' installment, so the change can be traced later.
                                    Call sqlNoQuery.AdicionarComando(compAnexos.GerarSqlInserirComentario(Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU,
                                                                            parcCot.Empresa_parc, Comp.GerAnexo.TipoComentario.ALT_VENC_PARC, String.Format("SIMULACOESCONF {0}-{1}-{2}", listaParcelas(indice).ObraCot_parc, numCotacao, simulacao),
                                                                            comSimulacao.MontarComentarioAlteracaoDtPagamentoParcela(parcCot.CodForn_parc, parcCot.Parcela_parc, parcCot.NumEnt_parc, listaParcelas(indice).Dtvenc_parc, parcCot.Dtvenc_parc)))

                                    ' The returned text is queued like the other commands, so the
                                    ' attachment marker is written in the same batch and
                                    ' transaction.
                                    Call sqlNoQuery.AdicionarComando(compAnexos.MontarOuExecutarSqlParaAtualizacaoDoCampoAnexo(Comp.GerAnexo.TipoAnexo.Comentario,
                                                                            String.Format("SIMULACOESCONF {0}-{1}-{2}", listaParcelas(indice).ObraCot_parc, numCotacao, simulacao),
                                                                            parcCot.Empresa_parc, Comp.GerAnexo.TipoAtualizacaoAnexo.Adiciona, False))
                                    ' Keeps the batch enabled even if only simulation commands
                                    ' were queued.
                                    srtGeraInsertParcela = True
                                End If
                            Next
                        End If
                    End If

                    'Realiza a geração das entregas
                    resultado = compEntrega.GerarEntregasPorFornecedorCotacao(.Empresa_cfc, .CodForn_cfc, .NumCot_cfc, .NumCondPgto_cfc, Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, .QtdeEnt_cfc, .QtdeDiasEntr_cfc, .IntervEnt_cfc, numEntregaPadrao)

                    ' resultado now holds the delivery-generation result, which replaced the
                    ' initial success value. On failure a message is appended and the transaction
                    ' rolled back. The commands still waiting in sqlNoQuery are never executed,
                    ' because the batch runs only later.
                    If Not resultado.Sucesso Then
                        resultado.AddMensagem("Houve uma falha na geração das entregas!")
                        transManager.RollbackTransaction()
                        Return resultado
                    End If
                Else
                    ' Without regenerated installments, only the default delivery date is moved,
                    ' to the date RetornaDataUtil returns for today and this company. The update
                    ' is queued, so the flag is set to run the batch.
                    Call sqlNoQuery.AdicionarComando(compEntrega.MontarUpdateAtualizaDtEntregaCotacao(empresa, codFornecedor, numCotacao, numEntregaPadrao, ger_TipoVencimento.RetornaDataUtil(Now.Date, 1, empresa, "", 0)))
                    srtGeraInsertParcela = True
                End If

                'PREENCHE OBSERVAÇÕES DE PAGAMENTO
                If .ObsPgtoPersonalizada_cfc = 0 Then
                    ' Runs only when ObsPgtoPersonalizada_cfc is 0, so a custom text typed by the
                    ' user is kept. Values 1 and 3 use the delivery-based text, 2 the
                    ' quotation-based one and 0 the due-date one; any other value leaves
                    ' ObsPgto_cfc unchanged.
                    Select Case .EfetPgtoParc_cfc
                        ' For type 3 the carência type is shifted by 2 before being passed as the
                        ' enum, so a stored 1 becomes 3; type 1 passes it unchanged. The start
                        ' date goes as text in the current culture.
                        Case 1, 3
                            'a rotina 3 é referente a nota de orçamento fornecedor, que não possui opção para preenchimento de carência.
                            .ObsPgto_cfc = MontaCondPgtoSobreEntrega(empresa, .EfetPgtoParc_cfc, .QtdeParc_cfc, .IntevParc_cfc,
                                                                     .QtdeEnt_cfc, .DiaIniVenc_cfc, If(.EfetPgtoParc_cfc = 1, .TipoCarencia_cfc, (.TipoCarencia_cfc + 2)),
                                                                    (.DtVencIni_cfc.ToString))
                        Case 2
                            ' Uses only the installment count and interval, because this text
                            ' counts days from the quotation itself.
                            .ObsPgto_cfc = MontaCondPgtoSobreCotacao(.QtdeParc_cfc, .IntevParc_cfc)
                        Case 0
                            ' DtVencIni_cfc was set to today above.
                            ' MontaCondPgtoSobreVencimentoParc parses this text back with CDate in
                            ' the same culture and may turn a single installment into the
                            ' cash-payment text.
                            .ObsPgto_cfc = MontaCondPgtoSobreVencimentoParc(empresa, .QtdeParc_cfc, .IntevParc_cfc, .DtVencIni_cfc.ToString)
                    End Select
                End If

                ' Persists the comment row, with the new start date, delivery-day offset, first
                ' due day and observation text, before the queued batch runs.
                accFiscal.AlterarComentFornFrete(.GetInfoData)
            End With

            ' The label is passed along with the batch. The batch runs only when at least one
            ' command was queued in this call.
            If srtGeraInsertParcela Then
                Call sqlNoQuery.ExecutarComandos("GravarParcelas.")
            End If

            ' Failures of the zero-total and delivery paths have already returned after rolling
            ' back. A resultado that reaches this point is the initial one or a successful
            ' delivery result.
            If resultado.Sucesso Then
                transManager.CommitTransaction()
            End If

            Return resultado
            '#####################################################################################################################
            'FIM NOVA CONDIÇÃO DE PAGAMENTO
            '#####################################################################################################################
        Catch ex As Exception
            ' Any exception from the queries, the batch or the component calls rolls back the
            ' whole operation. The exception is then rethrown unchanged to the caller.
            transManager.RollbackTransaction()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every ParcCotConf row of one quotation within a company, for all suppliers, works and
    ''' simulations. The quotation arrives as text and is parsed with Long.Parse under the invariant
    ''' culture, so only a plain integer reaches the SQL text; anything else throws FormatException
    ''' before the query runs.
    ''' </summary>
    Public Function ConsultarParcelasCotacaoConfPorCotacao(ByVal empresa As Integer, ByVal cotacao As String) As Repositorio.ParcCotConf
        Try
            Dim objParcCotConf As New Repositorio.ParcCotConf
            Dim strSql As String
            strSql = " SELECT ParcCotConf.* " & _
                     "   FROM ParcCotConf" & _
                     "    WHERE Empresa_parc = {0}" & _
                     "      AND NumCot_parc = {1}"
            strSql = String.Format(strSql, empresa, Long.Parse(cotacao, NumberStyles.Integer, CultureInfo.InvariantCulture))
            Call objParcCotConf.CarregarConsulta(strSql)
            Return objParcCotConf
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the current installments in one common shape from one of two sources. A positive
    ''' simulation number reads ParcCotConf for the whole quotation, without filtering by supplier.
    ''' Otherwise it reads the regular installments of this supplier and quotation through
    ''' GerParcela_cot. The caller uses the list for the first due date and for matching simulation
    ''' rows.
    ''' </summary>
    Private Function MontarListaParcelasCotacao(ByVal empresa As Integer, ByVal numCotacao As Integer, ByVal codFornecedor As Integer, Optional ByVal simulacao As Integer = 0) As List(Of Repositorio.ParcCotConfInfo)
        Try
            Dim listaParcelas As New List(Of Repositorio.ParcCotConfInfo)
            Dim parcela As Repositorio.ParcCotConfInfo
            Dim parcCotConf As Repositorio.ParcCotConf
            Dim rs As UAUADODB.Recordset
            Dim comParcela_cot As New Comp.GerParcela_cot

            If simulacao > 0 Then
                ' numCotacao is an Integer, and VB converts it implicitly to the String parameter,
                ' which is parsed back to a number inside.
                parcCotConf = ConsultarParcelasCotacaoConfPorCotacao(empresa, numCotacao)

                ' Copies each row column by column through GetColumn, including the work and
                ' simulation number used later to build the attachment key. MoveNext at the end of
                ' the loop body is what ends the loop.
                Do Until parcCotConf.DefaultView.EOF
                    parcela = New Repositorio.ParcCotConfInfo
                    parcela.Empresa_parc = parcCotConf.GetColumn("Empresa_parc")
                    parcela.ObraCot_parc = parcCotConf.GetColumn("ObraCot_parc")
                    parcela.NumCot_parc = parcCotConf.GetColumn("NumCot_parc")
                    parcela.NumSimu_parc = parcCotConf.GetColumn("NumSimu_parc")
                    parcela.CodForn_parc = parcCotConf.GetColumn("CodForn_parc")
                    parcela.Parcela_parc = parcCotConf.GetColumn("Parcela_parc")
                    parcela.Dtvenc_parc = parcCotConf.GetColumn("Dtvenc_parc")
                    parcela.ValorVenc_parc = parcCotConf.GetColumn("Valorvenc_parc")
                    parcela.NumEnt_parc = parcCotConf.GetColumn("NumEnt_parc")
                    listaParcelas.Add(parcela)

                    parcCotConf.MoveNext()
                Loop
            Else
                ' The two skipped optional arguments keep their defaults. The recordset is
                ' filtered by company, supplier and quotation only.
                rs = comParcela_cot.ConsultaParcelasRetornaRecordset(empresa, codFornecedor, , , numCotacao)

                Do Until rs.EOF
                    parcela = New Repositorio.ParcCotConfInfo
                    parcela.Empresa_parc = rs.Fields("Empresa_parc").Value
                    ' This source fills no work code, so ObraCot_parc is left empty. Only the
                    ' simulation path, which reads ParcCotConf, uses ObraCot_parc to build the
                    ' attachment key.
                    parcela.ObraCot_parc = ""
                    parcela.NumCot_parc = rs.Fields("NumCot_parc").Value
                    ' Stores the caller's simulation value, zero or less on this path, so every
                    ' item in the list carries the same NumSimu_parc.
                    parcela.NumSimu_parc = simulacao
                    parcela.CodForn_parc = rs.Fields("CodForn_parc").Value
                    parcela.Parcela_parc = rs.Fields("Parcela_parc").Value
                    parcela.Dtvenc_parc = rs.Fields("Dtvenc_parc").Value
                    parcela.ValorVenc_parc = rs.Fields("Valorvenc_parc").Value
                    parcela.NumEnt_parc = rs.Fields("NumEnt_parc").Value
                    listaParcelas.Add(parcela)

                    rs.MoveNext()
                Loop
            End If

            Return listaParcelas

        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "CONDIÇÃO DE PAGAMENTO SOBRE A COTAÇÃO"
    '#############################################################################################################################
    '### Caso o pagamento fixo seja a base para a criação das parcelas, neste caso a data de
    '### pagamento é contada a partir da emissão do pedido
    '#############################################################################################################################

    ''' <summary>
    ''' Caso o pagamento fixo seja a base para a criação das parcelas, neste caso a data de pagamento é contada a partir da emissão da cotação.
    ''' </summary>
    ''' <param name="qtdParcelas"></param>
    ''' <param name="intervaloParcelas"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function MontaCondPgtoSobreCotacao(ByVal qtdParcelas As Integer, ByVal intervaloParcelas As Integer) As String
        ' Builds the quotation-based payment text from count and interval. With 3 and 30 it gives
        ' "3 parcela(s) 30 dia(s) de intervalo entre elas, sendo a primeira parcela, 30 dia(s)
        ' após a cotação."; with 1 and 15, "1 parcela(s) 15 dia(s) após a cotação."; with 2 and 0,
        ' "2 parcela(s) Pagamento a vista!".
        Try
            Dim txtObsPgto As String

            ' A zero count yields an empty prefix, and no branch below matches a zero count, so
            ' the result is an empty string. A negative interval leaves only the count text.
            txtObsPgto = IIf(qtdParcelas = 0, "", qtdParcelas.ToString & " parcela(s) ")

            If qtdParcelas > 1 And intervaloParcelas > 0 Then
                txtObsPgto &= intervaloParcelas.ToString & " dia(s) de intervalo entre elas"
                txtObsPgto &= ", sendo a primeira parcela, " & intervaloParcelas.ToString & " dia(s) após a cotação."
            ElseIf qtdParcelas = 1 And intervaloParcelas > 0 Then
                txtObsPgto &= intervaloParcelas.ToString & " dia(s) após a cotação."
            ElseIf qtdParcelas > 0 And intervaloParcelas = 0 Then
                'Alteração feita para correção de pedido SUP08562
                txtObsPgto &= "Pagamento a vista!"
            End If

            Return txtObsPgto

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "MONTAR CONDIÇÃO DE PAGAMENTO SOBRE A ENTREGA"
    '#####################################################################################################################
    '### Caso o pagamento esteja previsto para ser efetuado a partir do mapa da cotação, é preciso
    '### fazer a montagem da data de pagamento com a diferença da entrega mais as carências
    '#####################################################################################################################

    ''' <summary>
    ''' Caso o pagamento esteja previsto para ser efetuado a partir do mapa da cotação, é preciso fazer a montagem da data de pagamento com a diferença da emissão mais as carências.
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="pagSobre"></param>
    ''' <param name="qtdParcelas"></param>
    ''' <param name="intervaloParcelas"></param>
    ''' <param name="qtdEntregas"></param>
    ''' <param name="diasCarenciaEntrega"></param>
    ''' <param name="tipoCarencia"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function MontaCondPgtoSobreEntrega(ByVal empresa As Integer,
                                              ByVal pagSobre As Comp.GerCotacao.EnumEfetuarPagamentoSobreMapaCot,
                                              ByVal qtdParcelas As Integer,
                                              ByVal intervaloParcelas As Integer,
                                              ByVal qtdEntregas As Integer,
                                              ByVal diasCarenciaEntrega As Integer,
                                              ByVal tipoCarencia As Comp.GerCotacao.EnumTipoCarenciaMapaCot,
                                              ByVal dtPrimeiraEntrega As String) As String

        ' Passes every argument unchanged to Comp.GerCotacao.MontaCondicaoPgtoSobreEntrega. The
        ' wording of the delivery-based text comes entirely from that component.
        Dim comCotacao As New Comp.GerCotacao

        Try
            Return comCotacao.MontaCondicaoPgtoSobreEntrega(empresa, pagSobre, qtdParcelas, intervaloParcelas, qtdEntregas, diasCarenciaEntrega, tipoCarencia, dtPrimeiraEntrega)

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

    '#########################################################################################################################
    '### Caso o pagamento esteja previsto para ser efetuado a partir da primeira parcela,
    '### neste caso a data de pagamento deve ser informada pelo usuário
    '#########################################################################################################################

    ''' <summary>
    ''' Caso o pagamento esteja previsto para ser efetuado a partir da primeira parcela, neste caso a data de pagamento deve ser informada pelo usuário.
    ''' </summary>
    ''' <param name="qtdParcelas"></param>
    ''' <param name="intervaloParcelas"></param>
    ''' <param name="dtPrimeiraParcela"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function MontaCondPgtoSobreVencimentoParc(ByVal empresa As Integer, ByVal qtdParcelas As Integer, ByVal intervaloParcelas As Integer, ByVal dtPrimeiraParcela As String) As String
        ' Builds the due-date-based payment text: the count, then the interval for several
        ' installments, then the first date after RetornaDataUtil has adjusted it for the company.
        ' For example, 3 installments 30 days apart give "3 parcela(s) com 30 dia(s) de intervalo
        ' entre elas a partir de " followed by the adjusted date as dd/MM/yyyy.
        Try
            Dim txtObsPgto As String
            Dim ger_TipoVencimento As New Comp.GerTipoVencimento
            txtObsPgto = If(qtdParcelas = 0, "", qtdParcelas.ToString & " parcela(s) ")
            If qtdParcelas > 1 And intervaloParcelas > 0 Then
                txtObsPgto &= IIf(intervaloParcelas = 0, "", "com " & intervaloParcelas.ToString & " dia(s) de intervalo entre elas ")
            End If

            ' Without a date string, only the count and interval part is returned. With one, CDate
            ' parses it in the current culture, so it must be in a form that culture accepts.
            If Not String.IsNullOrEmpty(dtPrimeiraParcela) Then
                ' "a partir de" is used only when there are several installments with a positive
                ' interval. A single installment, or a zero interval, gets "em" and the date.
                If qtdParcelas > 1 And intervaloParcelas > 0 Then
                    txtObsPgto &= "a partir de " & Format(ger_TipoVencimento.RetornaDataUtil(CDate(dtPrimeiraParcela), 1, empresa, "", 0), "dd/MM/yyyy")
                Else
                    txtObsPgto &= "em " & Format(ger_TipoVencimento.RetornaDataUtil(CDate(dtPrimeiraParcela), 1, empresa, "", 0), "dd/MM/yyyy")
                End If

                ' One installment whose unadjusted date is today replaces the whole text with
                ' "Pagamento a vista!". The comparison uses the parsed date, not the value
                ' returned by RetornaDataUtil.
                If CDate(dtPrimeiraParcela) = Now.Date AndAlso qtdParcelas = 1 Then
                    txtObsPgto = "Pagamento a vista!"
                End If
            End If

            Return txtObsPgto
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retornar o dicionario com as observações gerais da cotação, para o endereço de pagamento, endereço de entrega e fornecedores.
    ''' </summary>
    ''' <returns>Retorna dictionary com as observações gerais, endereço de entrega, endereço de pagamento e fornecedores.</returns>
    ''' <param name="empresa"></param>
    ''' <param name="cotacao"></param>
    ''' <param name="obra"></param>
    ''' <param name="condicaoPagamento"></param>
    ''' <param name="codigosFornecedores"></param>
    ''' <remarks></remarks>
    Public Function RetornarObsGeralEndPagEndEntrega(ByVal empresa As Short, ByVal cotacao As Integer, ByVal obra As String, ByVal condicaoPagamento As Byte, ByVal codigosFornecedores As String) As Generic.Dictionary(Of String, Object)
        ' Reads in one query the quotation's general notes, the work-level payment and delivery
        ' addresses, and each listed supplier's payment and delivery notes. The LEFT JOINs keep
        ' the quotation row even when no comment matches. The result has a single "Observacoes"
        ' key listing one dictionary per returned row, or is an empty dictionary when the
        ' quotation is not found.
        Try
            Dim objCotacao As New Repositorio.Cotacao
            Dim strSqlConsulta As New System.Text.StringBuilder
            Dim dicRetornoObs As Generic.Dictionary(Of String, Object)
            Dim dicObsEndEnt, dicObsEndPag As Generic.Dictionary(Of String, String)
            Dim dicRetorno As New Generic.Dictionary(Of String, Object)
            Dim Observacoes As New List(Of Generic.Dictionary(Of String, Object))

            ' The work code has its single quotes doubled, and the supplier list is rebuilt from
            ' parsed numbers. An empty or blank list becomes "0", which matches no supplier, so
            ' the row comes back with empty supplier fields. Only supplier comments with
            ' TipoComent_cfc 0 are joined.
            strSqlConsulta.AppendLine(String.Format("SELECT c.Obs_cot,
                                                                co.EndPgto_coc,
                                                                co.EndEntrega_coc, 
                                                                cf.ObsPgto_cfc,
                                                                cf.ObsEntrega_cfc,
                                                                cf.CodForn_cfc
							FROM Cotacao c
							LEFT JOIN ComentObraCot co ON co.Empresa_coc = c.Empresa_cot
								AND co.NumCot_coc = c.Num_cot
								AND co.CodObra_coc = '{0}'
								AND co.NumcondPgto_coc = {1} 
							LEFT JOIN ComentFornCot cf ON cf.Empresa_cfc = c.Empresa_cot
								AND cf.NumCot_cfc = c.Num_cot
								AND cf.NumCondPgto_cfc = {2}
								AND cf.CodForn_cfc IN ({3})
								AND cf.TipoComent_cfc = 0 
							WHERE c.Empresa_cot = {4}
								AND c.Num_cot = {5}", Replace(obra, "'", "''"), condicaoPagamento, condicaoPagamento, If(String.IsNullOrEmpty(Trim(codigosFornecedores)), "0", MontarListaCodigos(codigosFornecedores)), empresa, cotacao))

            objCotacao.loadDefaultView(strSqlConsulta.ToString)

            If objCotacao.RowCount > 0 Then
                Do Until objCotacao.DefaultView.EOF
                    'Observações gerais.
                    dicRetornoObs = New Generic.Dictionary(Of String, Object)
                    ' Concatenating with "" turns a null column from a non-matching LEFT JOIN into
                    ' an empty string, so every dictionary value is text.
                    dicRetornoObs.Add("idFornecedor", objCotacao.DefaultView.Fields("CodForn_cfc").Value & "")
                    dicRetornoObs.Add("observacoesGerais", objCotacao.DefaultView.Fields("Obs_cot").Value & "")

                    'Observação de endereço de pagamento. Preenchido de maneira legado.
                    dicObsEndPag = New Generic.Dictionary(Of String, String)
                    dicObsEndPag.Add("enderecoPagamento", objCotacao.DefaultView.Fields("EndPgto_coc").Value & "")
                    dicObsEndPag.Add("condicaoPagamento", objCotacao.DefaultView.Fields("ObsPgto_cfc").Value & "")
                    ' Payment address and payment condition are nested under "sobrePagamento", and
                    ' the same pattern is used for delivery under "sobreEntrega". Each row gets
                    ' its own nested dictionaries.
                    dicRetornoObs.Add("sobrePagamento", dicObsEndPag)

                    'Observação de endereço de entrega. Preenchido de maneira legado.
                    dicObsEndEnt = New Generic.Dictionary(Of String, String)
                    dicObsEndEnt.Add("enderecoEntrega", objCotacao.DefaultView.Fields("EndEntrega_coc").Value & "")
                    dicObsEndEnt.Add("condicaoEntrega", objCotacao.DefaultView.Fields("ObsEntrega_cfc").Value & "")
                    dicRetornoObs.Add("sobreEntrega", dicObsEndEnt)

                    Observacoes.Add(dicRetornoObs)
                    objCotacao.DefaultView.MoveNext()
                Loop
            End If

            ' The key is added only when rows were read, so callers must handle a dictionary
            ' without "Observacoes".
            If Observacoes.Count > 0 Then dicRetorno.Add("Observacoes", Observacoes)
            Return dicRetorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Parses each comma-separated code as a Long in the invariant culture and joins them back, so
    ''' "12, 7" becomes "12,7". Surrounding spaces are accepted by NumberStyles.Integer, while an
    ''' empty entry such as in "12,,7" or a non-number throws FormatException.
    ''' </summary>
    Private Function MontarListaCodigos(ByVal codigos As String) As String
        Dim valores = codigos.Split(","c).Select(Function(c) Long.Parse(c, NumberStyles.Integer, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture))
        Return String.Join(",", valores)
    End Function

    ''' <summary>
    ''' Valida se o item de cotação frete, possui o mesmo controle de estoque da cotação.
    ''' </summary>
    ''' <returns>Retorna um result com a validação e uma mensagem.</returns>
    ''' <param name="lngEmpresa">Número da empressa.</param>
    ''' <param name="lngCotacao">Número da cotação.</param>
    ''' <param name="lngCotGeral">Número da cotação geral.</param>
    ''' <param name="intControlaEstoque">Tipo de controle de estoque.</param>
    ''' <param name="strItem">Frete inserido.</param>
    ''' <remarks>Retorna um result com a validação e uma mensagem.</remarks>
    Public Function ValidarControlaEstoqueItemCotacaoFrete(ByVal lngEmpresa As Integer, ByVal lngCotacao As Integer, ByVal lngCotGeral As Integer, ByVal intControlaEstoque As Integer, ByVal strItem As String) As Comp.ResultadoExecucao
        ' Compares the stock-control flag of the quotation items with the one given for a freight
        ' item. With quotation -1 the temporary items of every quotation under the general
        ' quotation number are read. Otherwise ConsultarItensDoPedido builds the query for that
        ' single quotation, selecting Estoque_Temp.
        Dim objResultado As New Comp.ResultadoExecucao
        Dim rsDados As UAUADODB.Recordset
        Dim strSql As String
        Dim objRepositorio As New DAL.SqlClientEntity

        Try

            objResultado.Sucesso = True

            If lngCotacao = -1 Then
                strSql = "SELECT Estoque_Temp FROM Cotacao INNER JOIN ItensCot_temp ON Empresa_temp =  Empresa_cot AND ItensCot_temp.Cotacao_temp = Num_cot " & Environment.NewLine &
                         "WHERE Empresa_cot = " & lngEmpresa & Environment.NewLine &
                         "AND NumCotG_cot = " & lngCotGeral
            Else
                strSql = Obras.MobileIntegration.Utilitarios.UAUObras.ConsultarItensDoPedido(0, lngEmpresa, "", "", 0, 0, "", "", "", "", 0, 0, "Estoque_Temp", " AND Cotacao_temp = " & lngCotacao, "", "", "", "")
            End If

            rsDados = objRepositorio.LoadSqlRecordset(strSql, , UAUADODB.CommandTypeEnum.adCmdStoredProc)

            ' Only the first returned row is compared. No rows leaves the result successful, so an
            ' empty quotation accepts any freight setting.
            If Not rsDados.EOF Then

                If CInt(rsDados.Fields("Estoque_Temp").Value) <> intControlaEstoque Then
                    objResultado.Sucesso = False
                    ' The message shows both values, with 1 shown as "Sim" and any other value as
                    ' "Não", and appends to any message already present.
                    objResultado.AddMensagem("O item de frete '" & Trim(strItem) & "' não pode ter o seu tipo de controle de estoque diferente dos itens da cotação. " & Environment.NewLine &
                                             "Na cotação: " & rsDados.Fields("Estoque_temp").Value & " - " & If(rsDados.Fields("Estoque_temp").Value = 1, "Sim", "Não") & Environment.NewLine &
                                             "No pedido : " & intControlaEstoque & " - " & If(intControlaEstoque = 1, "Sim", "Não"))
                End If

            End If

            Return objResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Only builds and returns the SQL text for the simulation listing; the caller runs it.
    ''' blnVerTodasSimulacoes chooses between all confirmed simulations with Aprovada_Smlc other
    ''' than 2 and the unapproved ones with Aprovada_Smlc 0. Both forms exclude simulations flagged
    ''' by the OUTER APPLY blocks collected in sqlWhere.
    ''' </summary>
    Public Function RetornarConsultaSimulacoesAprovadas(ByVal strObraEscolhida As String,
                                                        ByVal blnVerTodasSimulacoes As Boolean,
                                                        ByVal blnVerExtrapolados As Boolean,
                                                        Optional ByVal blnInicia As Boolean = False,
                                                        Optional ByVal blnOrdena As Boolean = True,
                                                        Optional ByVal blnNaoRetornarServicoFreteAcordCorp As Boolean = False,
                                                        Optional strDataInicio As String = "",
                                                        Optional strDataFim As String = "") As String
        ' Despite its name, sqlWhere receives only OUTER APPLY clauses. They are appended after
        ' the FROM joins, and the WHERE built later tests their aliases for NULL.
        Dim strSelect As New Comp.StringBuilderVB6
        Dim sqlWhere As New Comp.StringBuilderVB6
        Dim compObras As New Comp.GerObras

        Try

            ' For a quotation of the listed types that belongs to no general quotation, returns
            ' its service contract items, if any. A non-null result removes the simulation from
            ' the listing.
            sqlWhere.AppendLine("OUTER APPLY(SELECT ItensContratoCotServ.Empresa_ItCotServ 
                                             FROM ItensContratoCotServ 
                                             WHERE ItensContratoCotServ.Empresa_ItCotServ = Cotacao.Empresa_cot 
                                                   AND ItensContratoCotServ.Cotacao_ItCotServ = Cotacao.Num_cot 
                                                   AND Cotacao.Tipo_cot IN (2,9,10,11,12,13) 
                                                   AND ISNULL(Cotacao.NumCotG_cot, 0) = 0 
                                         ) AS VincCotContrato ")

            ' The same contract check, applied across every quotation that shares the current
            ' quotation's general quotation number.
            sqlWhere.AppendLine("OUTER APPLY(SELECT ItensContratoCotServ.Empresa_ItCotServ
                                            FROM ItensContratoCotServ
                                                    INNER JOIN Cotacao AS c 
                                                         ON  c.Empresa_cot = ItensContratoCotServ.Empresa_ItCotServ 
                                                         AND C.Num_cot = ItensContratoCotServ.Cotacao_ItCotServ 
                                            WHERE  C.NumCotG_cot = Cotacao.NumCotG_cot 
                                                    AND Cotacao.NumCotG_cot > 0
                                                    AND Cotacao.Tipo_cot IN (2,9,10,11,12,13) 
                                         ) AS VincCotGeralContrato ")

            ' Finds reused purchase-order items for the simulation's company, work and quotation,
            ' with the count of approval rows of the order's quotation. The WHERE keeps
            ' simulations with no reuse, or with reuse whose approval count is not zero.
            sqlWhere.AppendLine(" OUTER APPLY (SELECT iroc.Empresa_iroc, ISNULL(aprovacao.QTDE, 0) QTDE 
                                             FROM ItensReaproveitamentoOC iroc 
                                               INNER JOIN dbo.ItensOrdemCompra AS ioc 
                                                ON ioc.Empresa_Ioc = iroc.Empresa_iroc  
                                                  AND ioc.Obra_Ioc = iroc.Obra_iroc  
                                                  AND ioc.NumeroOC_Ioc = iroc.NumeroOC_iroc  
                                                  AND ioc.Item_Ioc = iroc.ItemOc_iroc 
                                                  AND ioc.CodInsumo_Ioc = iroc.CodInsumo_iroc 
                                               INNER JOIN ItensCotServ_temp AS icst 
                                                ON iroc.Empresa_iroc = icst.Empresa_ServTemp 
                                                  AND iroc.NumPedido_iroc = icst.NumPedido_ServTemp  
                                                  AND iroc.CodInsumo_iroc = icst.Serv_ServTemp
                                                  AND iroc.ItemPed_iroc = icst.ItemPed_ServTemp 
                                               OUTER APPLY (SELECT COUNT(*) qtde  
                                                            FROM AprovacaoSimulacaoConf 
                                                            WHERE Empresa_apSC = ioc.Empresa_Ioc 
                                                            AND NumCot_apSC = ioc.Cotacao_Ioc) aprovacao 
                                          WHERE iroc.Empresa_iroc  = SimulacoesConf.Empresa_Smlc 
                                             AND iroc.Obra_iroc = SimulacoesConf.ObraCot_Smlc 
                                             AND ioc.Cotacao_Ioc = SimulacoesConf.Numcot_Smlc 
                                             AND icst.Excluido_Servtemp = 0) ItensReaproveitamento")

            ' Inside a general quotation, looks for any sibling quotation that already has a
            ' process (DADOS_PROC) or a paid bill (ContasPagas) and no approval row. A match hides
            ' the simulation.
            sqlWhere.AppendLine(" OUTER APPLY( 
                      SELECT TOP 1 Empresa_proc
                      FROM DADOS_PROC
                        INNER JOIN Cotacao AS c
                          ON c.Empresa_cot = DADOS_PROC.Empresa_proc
                          AND C.Num_cot = DADOS_PROC.NumCot_Proc
                      WHERE COTACAO.NumCotG_cot > 0
                        AND COTACAO.tipo_cot IN (2,9,10,11,12,13)
                        AND C.NumCotG_cot = COTACAO.NumCotG_cot
                        AND (
                              SELECT COUNT(1)
                              FROM AprovacaoSimulacaoConf AS asc1
                              WHERE asc1.Empresa_apSC = Empresa_proc
                                AND asc1.NumCot_apSC = NumCot_Proc
                            ) = 0
                      UNION
                      SELECT TOP 1 ContasPagas.Empresa_pag
                      FROM ContasPagas
                        INNER JOIN Cotacao AS c
                          ON c.Empresa_cot = ContasPagas.Empresa_pag
                          AND C.Num_cot = ContasPagas.NumCot_Pag
                      WHERE COTACAO.NumCotG_cot > 0
                        AND COTACAO.tipo_cot IN (2,9,10,11,12,13)
                        AND C.NumCotG_cot = COTACAO.NumCotG_cot
                        AND (
                              SELECT COUNT(1)
                              FROM AprovacaoSimulacaoConf AS asc1
                              WHERE asc1.Empresa_apSC = ContasPagas.Empresa_pag
                                AND asc1.NumCot_apSC = ContasPagas.NumCot_Pag
                            ) = 0
                    ) AS ProcCotGeral")

            ' The same process and paid-bill check for a quotation that belongs to no general
            ' quotation, looking only at its own number.
            sqlWhere.AppendLine(" OUTER APPLY( 
                      SELECT TOP 1 Empresa_proc
                      FROM DADOS_PROC
                      WHERE Empresa_proc = cotacao.Empresa_cot
                        AND NumCot_Proc = cotacao.Num_cot
                        AND COTACAO.tipo_cot IN (2,9,10,11,12,13)
                        AND ISNULL(COTACAO.NumCotG_cot, 0) = 0
                        AND (
                              SELECT COUNT(1)
                              FROM AprovacaoSimulacaoConf AS asc1
                              WHERE asc1.Empresa_apSC = Empresa_proc
                                AND asc1.NumCot_apSC = NumCot_Proc
                            ) = 0
                      UNION
                      SELECT TOP 1 ContasPagas.Empresa_pag
                      FROM ContasPagas
                      WHERE ContasPagas.Empresa_pag = cotacao.Empresa_cot
                        AND ContasPagas.NumCot_Pag = cotacao.Num_cot
                        AND COTACAO.tipo_cot IN (2,9,10,11,12,13)
                        AND ISNULL(COTACAO.NumCotG_cot, 0) = 0
                        AND (
                              SELECT COUNT(1)
                              FROM AprovacaoSimulacaoConf AS asc1
                              WHERE asc1.Empresa_apSC = Empresa_pag
                                AND asc1.NumCot_apSC = NumCot_Pag
                            ) = 0
                    ) AS ProcCot")

            '2) Faço a seleção do SQL. Se marcou ver todas simulações carrego todas com diferentes versões
            'Senão preciso limitar apenas as de versões mais recentes
            If blnVerTodasSimulacoes Then
                ' Each simulation row carries the lowest item approval flag and the earliest
                ' installment due date. PossuiParcela is 'NAO' when a quotation of the listed
                ' types has no installment at all. The number of decimal places and the service
                ' contract number come through the TabNunCont join.
                strSelect.AppendLine(" SELECT DISTINCT Cotacao.Anexos_cot Anexos_sml, SimulacoesConf.NumCot_Smlc, SimulacoesConf.Numero_Smlc, 
                                     CONVERT(DATETIME,CONVERT(VARCHAR(10), DataConf_Smlc, 103),103) AS DataConf,
                                     CONVERT(VARCHAR, DataConf_Smlc, 108) AS HoraConf,
                                     SimulacoesConf.ObraCot_Smlc, obras.descr_obr, ValorTot_Smlc, Frete_Smlc, SimulacoesConf.Usr_Smlc, 
                                     SimulacoesConf.Data_Smlc, MIN(ItensSimuladosConf.Aprovado_Simc) as Aprovado_Simc,
                                     SimulacoesConf.UsrConf_Smlc, SimulacoesConf.DataConf_Smlc, SimulacoesConf.Empresa_Smlc, Descricao_cot, Desc_emp, 
                                     CasaDecQtde_Cot, CasaDecPreco_Cot, TabNunCont.NumContServico_temp, ISNULL(Cotacao.Tipo_Cot,0) as Tipo_cot,
                                     MIN(ParcCotConf.Dtvenc_parc) AS Data_Venc,
                                     CASE WHEN MIN(ParcCotConf.Dtvenc_parc) IS NULL AND ISNULL(Cotacao.Tipo_Cot, 0) IN (2,9,10,11,12,13) THEN 'NAO' ELSE 'SIM' END PossuiParcela
                               FROM SimulacoesConf
                               CROSS APPLY( 
                                             SELECT ItensSimuladosConf.CodForn_Simc, 
                                                    ItensSimuladosConf.Empresa_Simc, 
                                                   ItensSimuladosConf.Aprovado_Simc 
                                             FROM   ItensSimuladosConf 
                                             WHERE  ItensSimuladosConf.NumSimu_Simc = SimulacoesConf.Numero_Smlc 
                                                    AND ItensSimuladosConf.Cotacao_simc = SimulacoesConf.Numcot_Smlc 
                                                    AND ItensSimuladosConf.Obra_Simc = SimulacoesConf.ObraCot_Smlc 
                                                    AND ItensSimuladosConf.Empresa_Simc = SimulacoesConf.Empresa_Smlc  
                                             UNION   
                                             SELECT ItensSimuladosConfServ.CodForn_SimcServ, 
                                                    Empresa_SimcServ, 
                                                   Aprovado_SimcServ 
                                             FROM   ItensSimuladosConfServ 
                                             WHERE  ItensSimuladosConfServ.NumSimu_SimcServ = SimulacoesConf.Numero_Smlc 
                                                    AND ItensSimuladosConfServ.Cotacao_SimcServ = SimulacoesConf.Numcot_Smlc 
                                                    AND ItensSimuladosConfServ.Obra_SimcServ = SimulacoesConf.ObraCot_Smlc 
                                                    AND ItensSimuladosConfServ.Empresa_SimcServ = SimulacoesConf.Empresa_Smlc 
                                          ) AS ItensSimuladosConf

                                        INNER JOIN Empresas ON Empresas.Codigo_emp = ItensSimuladosConf.Empresa_Simc
                              INNER JOIN obras ON SimulacoesConf.ObraCot_Smlc = obras.cod_obr AND  SimulacoesConf.Empresa_Smlc = obras.Empresa_obr 
                              INNER JOIN Cotacao ON (Empresa_Smlc = Empresa_Cot) AND (NumCot_Smlc = Num_cot) 
                              RIGHT OUTER JOIN Simulacoes ON SimulacoesConf.Empresa_Smlc = Simulacoes.Empresa_sml
                                 AND SimulacoesConf.Numero_Smlc = Simulacoes.Numero_Sml
                                 AND SimulacoesConf.Numcot_Smlc = Simulacoes.NumCot_sml
                             LEFT JOIN ParcCotConf 
                                    ON ParcCotConf.Empresa_parc = SimulacoesConf.Empresa_Smlc 
                                    AND ParcCotConf.ObraCot_parc = SimulacoesConf.ObraCot_Smlc 
                                    AND ParcCotConf.NumCot_parc = SimulacoesConf.Numcot_Smlc 
                                    AND ParcCotConf.NumSimu_parc = SimulacoesConf.Numero_Smlc 
                                    AND parccotconf.CodForn_parc = ItensSimuladosConf.CodForn_Simc
                             LEFT JOIN (SELECT DISTINCT Cotacao.Empresa_cot, Cotacao.Num_cot, ItensCot_temp.NumContServico_temp 
                                            FROM Cotacao 
                                            LEFT JOIN ItensCot_temp ON  Cotacao.Empresa_cot = ItensCot_temp.Empresa_temp 
                                            AND Cotacao.Num_cot = ItensCot_temp.Cotacao_temp 
                                            WHERE  Cotacao.Tipo_cot = 1 OR (Cotacao.Tipo_cot = 5 AND COALESCE(NumContServico_temp, 0) <> 0) 
                                            UNION 
                                            SELECT DISTINCT Cotacao.Empresa_cot, Cotacao.Num_cot, ItensCotServ_temp.Contrato_ServTemp AS NumContServico_temp 
                                            FROM Cotacao 
                                            INNER JOIN ItensCotServ_temp ON Cotacao.Empresa_cot = ItensCotServ_temp.Empresa_ServTemp 
                                            AND Cotacao.Num_cot = ItensCotServ_temp.Cotacao_ServTemp 
                                            WHERE Cotacao.Tipo_cot = 12 OR (Cotacao.Tipo_cot = 9 AND COALESCE(Contrato_ServTemp, 0) <> 0) 
                                         ) AS TabNunCont 
                                    ON  TabNunCont.Empresa_cot = Cotacao.Empresa_cot 
                                       AND TabNunCont.Num_cot = Cotacao.Num_cot")

                ' The APPLY clauses must come after every join and before WHERE, since they
                ' reference Cotacao and SimulacoesConf and the WHERE tests their aliases.
                strSelect.AppendLine(sqlWhere.RetornaString)

                ' SQL incluído para não trazer nada quando for a primeira tela
                'carregada com filtros desligados para não ir para o servidor
                If blnInicia Then
                    strSelect.AppendLine(" WHERE 0 = 1 ")
                Else
                    strSelect.AppendLine("    WHERE ISNULL(Tipo_Cot,0) <> 4 AND Aprovada_Smlc <> 2")
                    ' MontaWhereMultEmpresa builds the company and work condition from the
                    ' selected works, over the SimulacoesConf columns.
                    If Trim(strObraEscolhida) <> "" Then
                        strSelect.AppendLine(String.Format(" AND {0}", compObras.MontaWhereMultEmpresa(strObraEscolhida, "Empresa_Smlc", "ObraCot_Smlc")))
                    End If

                    ' All four NULL tests and the reuse test must hold. Removing one would show
                    ' simulations whose quotation already has contracts, processes or reuse
                    ' without approval.
                    strSelect.AppendLine(" AND ProcCotGeral.Empresa_proc IS NULL 
                                 AND ProcCot.Empresa_proc IS NULL
                                 AND VincCotContrato.Empresa_ItCotServ IS NULL 
                                 AND VincCotGeralContrato.Empresa_ItCotServ IS NULL 
                                 AND (ItensReaproveitamento.Empresa_iroc IS NULL OR (ItensReaproveitamento.Empresa_iroc IS NOT NULL AND ItensReaproveitamento.qtde <> 0)) ")
                End If

                ' Both dates are required and are inserted as given. The caller must pass them
                ' already formatted as SQL date literals, and the AND also follows the WHERE 0 = 1
                ' form.
                If strDataInicio <> "" And strDataFim <> "" Then
                    strSelect.AppendLine(String.Format("AND Data_Smlc BETWEEN {0} AND {1}", strDataInicio, strDataFim))
                End If

                ' The GROUP BY is needed for the MIN aggregates. Any column added to the SELECT
                ' above must also be added here, or SQL Server rejects the query.
                strSelect.AppendLine("GROUP BY SimulacoesConf.Empresa_Smlc, SimulacoesConf.Numcot_Smlc, SimulacoesConf.Numero_Smlc, SimulacoesConf.ObraCot_Smlc,
                           SimulacoesConf.Frete_Smlc, SimulacoesConf.Usr_Smlc, SimulacoesConf.Data_Smlc, 
                           SimulacoesConf.UsrConf_Smlc, SimulacoesConf.DataConf_Smlc, SimulacoesConf.ValorTot_Smlc, Descricao_cot, Empresas.Desc_emp, CasaDecQtde_Cot, CasaDecPreco_Cot,TabNunCont.NumContServico_temp, ISNULL(Cotacao.Tipo_Cot,0), obras.descr_obr, Cotacao.Anexos_cot")

                If blnOrdena Then
                    strSelect.AppendLine(" ORDER BY SimulacoesConf.Empresa_Smlc, SimulacoesConf.NumCot_Smlc, SimulacoesConf.Numero_Smlc, Desc_emp")
                End If
            Else
                '4)Senão somento carrego as simulações que ainda não foram aprovadas
                strSelect.AppendLine(" SELECT Cotacao.Anexos_cot Anexos_sml, NumCot_Smlc, Numero_Smlc, ObraCot_Smlc, obras.descr_obr, ValorTot_Smlc,
                                     Frete_Smlc,Usr_Smlc, Data_Smlc, Empresa_Smlc, Descricao_cot, Desc_emp, TabNunCont.NumContServico_temp, Cotacao.Tipo_cot,
                                     MIN(ParcCotConf.Dtvenc_parc) AS Data_Venc,
                                    CASE WHEN MIN(ParcCotConf.Dtvenc_parc) IS NULL AND ISNULL(Cotacao.Tipo_Cot, 0) IN (2,9,10,11,12,13) THEN 'NAO' ELSE 'SIM' END PossuiParcela
                              FROM SimulacoesConf
                              INNER JOIN Empresas ON Empresas.Codigo_emp = SimulacoesConf.Empresa_Smlc
                              INNER JOIN Cotacao ON (Empresa_Smlc = Empresa_Cot)
                              INNER JOIN obras ON SimulacoesConf.ObraCot_Smlc = obras.cod_obr AND  SimulacoesConf.Empresa_Smlc = obras.Empresa_obr AND (NumCot_Smlc = Num_cot)
                              CROSS APPLY(SELECT ItensSimuladosConf.CodForn_Simc FROM ItensSimuladosConf
                                           WHERE ItensSimuladosConf.NumSimu_Simc = SimulacoesConf.Numero_Smlc
                                             AND ItensSimuladosConf.Cotacao_simc = SimulacoesConf.Numcot_Smlc
                                             AND ItensSimuladosConf.Obra_Simc = SimulacoesConf.ObraCot_Smlc
                                             AND ItensSimuladosConf.Empresa_Simc = SimulacoesConf.Empresa_Smlc
                                          UNION 
                                          SELECT ItensSimuladosConfServ.CodForn_SimcServ 
                                            FROM ItensSimuladosConfServ
                                           WHERE ItensSimuladosConfServ.NumSimu_SimcServ = SimulacoesConf.Numero_Smlc
                                             AND ItensSimuladosConfServ.Cotacao_SimcServ = SimulacoesConf.Numcot_Smlc
                                             AND ItensSimuladosConfServ.Obra_SimcServ = SimulacoesConf.ObraCot_Smlc
                                             AND ItensSimuladosConfServ.Empresa_SimcServ = SimulacoesConf.Empresa_Smlc) AS ItensSimuladosConf
                           LEFT JOIN ParcCotConf
                           ON  ParcCotConf.Empresa_parc = SimulacoesConf.Empresa_Smlc
                           AND ParcCotConf.ObraCot_parc = SimulacoesConf.ObraCot_Smlc
                           AND ParcCotConf.NumCot_parc = SimulacoesConf.Numcot_Smlc
                           AND ParcCotConf.NumSimu_parc = SimulacoesConf.Numero_Smlc
                           AND parccotconf.CodForn_parc = ItensSimuladosConf.CodForn_Simc 
                           LEFT JOIN (SELECT DISTINCT Cotacao.Empresa_cot, Cotacao.Num_cot, ItensCot_temp.NumContServico_temp 
                                      FROM Cotacao 
                                      LEFT JOIN ItensCot_temp ON  Cotacao.Empresa_cot = ItensCot_temp.Empresa_temp 
                                      AND Cotacao.Num_cot = ItensCot_temp.Cotacao_temp 
                                      WHERE  Cotacao.Tipo_cot = 1 OR (Cotacao.Tipo_cot = 5 AND COALESCE(NumContServico_temp, 0) <> 0) 
                                      UNION 
                                      SELECT DISTINCT Cotacao.Empresa_cot, Cotacao.Num_cot, ItensCotServ_temp.Contrato_ServTemp AS NumContServico_temp 
                                      FROM Cotacao 
                                      INNER JOIN ItensCotServ_temp ON Cotacao.Empresa_cot = ItensCotServ_temp.Empresa_ServTemp 
                                      AND Cotacao.Num_cot = ItensCotServ_temp.Cotacao_ServTemp 
                                      WHERE Cotacao.Tipo_cot = 12 OR (Cotacao.Tipo_cot = 9 AND COALESCE(Contrato_ServTemp, 0) <> 0) 
                                     ) AS TabNunCont 
                          ON  TabNunCont.Empresa_cot = Cotacao.Empresa_cot 
                           AND TabNunCont.Num_cot = Cotacao.Num_cot 
							INNER JOIN Simulacoes 
								ON Simulacoes.Empresa_sml = SimulacoesConf.Empresa_Smlc
									AND Simulacoes.NumCot_sml = SimulacoesConf.Numcot_Smlc
									AND Simulacoes.Numero_Sml = SimulacoesConf.Numero_Smlc")

                ' The extra join yields one row per temporary item. It lets the filter below keep
                ' simulations with at least one item whose PercExtrapolado_temp is not zero, and
                ' the GROUP BY collapses the rows again.
                If blnVerExtrapolados Then
                    strSelect.AppendLine(" INNER JOIN ItensCot_temp ON Cotacao.Empresa_cot = ItensCot_temp.Empresa_temp AND Cotacao.Num_cot = ItensCot_temp.Cotacao_temp ")
                End If
                strSelect.AppendLine(sqlWhere.RetornaString)

                If blnInicia Then
                    strSelect.AppendLine(" WHERE 0 = 1 ")
                Else
                    ' Only simulations with Aprovada_Smlc 0 are listed in this form, unlike the
                    ' all-simulations form, which excludes only 2.
                    strSelect.AppendLine(" WHERE ISNULL(Tipo_Cot,0) <> 4 AND Aprovada_Smlc = 0")
                    If Trim(strObraEscolhida) <> "" Then
                        strSelect.AppendLine(String.Format(" AND {0}", compObras.MontaWhereMultEmpresa(strObraEscolhida, "Empresa_Smlc", "ObraCot_Smlc")))
                    End If

                    strSelect.AppendLine(" AND ProcCotGeral.Empresa_proc IS NULL 
                                 AND ProcCot.Empresa_proc IS NULL 
                                 AND VincCotContrato.Empresa_ItCotServ IS NULL 
                                 AND VincCotGeralContrato.Empresa_ItCotServ IS NULL 
                                 AND (ItensReaproveitamento.Empresa_iroc IS NULL OR (ItensReaproveitamento.Empresa_iroc IS NOT NULL AND ItensReaproveitamento.qtde <> 0)) 
                              ")

                    ' Optionally removes quotations whose service items are the freight order of a
                    ' purchase requisition, matched through NumPedFrete_ReqComp.
                    If blnNaoRetornarServicoFreteAcordCorp Then
                        strSelect.AppendLine("AND NOT EXISTS( 
                                         SELECT NULL 
                                         FROM RequisicaoCompra rc 
                                         INNER JOIN ItensCotServ_temp  
                                         ON ItensCotServ_temp.Cotacao_ServTemp = Cotacao.Num_cot  
                                         AND ItensCotServ_temp.Empresa_ServTemp = Cotacao.Empresa_cot 
                                         WHERE rc.Empresa_ReqComp = ItensCotServ_temp.Empresa_ServTemp 
                                         AND rc.Obra_ReqComp = ItensCotServ_temp.Obra_ServTemp 
                                         AND rc.NumPedFrete_ReqComp = ItensCotServ_temp.NumPedido_ServTemp)")
                    End If
                End If

                If strDataInicio <> "" And strDataFim <> "" Then
                    strSelect.AppendLine(String.Format("AND Data_Smlc BETWEEN {0} AND {1}", strDataInicio, strDataFim))
                End If

                If blnVerExtrapolados Then
                    strSelect.AppendLine("AND  ISNULL(ItensCot_temp.PercExtrapolado_temp, 0)  <> 0 ")
                End If

                ' Aprovada_Smlc is grouped without being selected, so that the GROUP BY can follow
                ' the other listed columns.
                strSelect.AppendLine(" GROUP BY NumCot_Smlc, Numero_Smlc, ObraCot_Smlc, obras.descr_obr, ValorTot_Smlc, Aprovada_Smlc, Frete_Smlc, Usr_Smlc, Data_Smlc, Empresa_Smlc, 
                                        Descricao_cot, Desc_emp, TabNunCont.NumContServico_temp, Cotacao.Tipo_cot, Cotacao.Anexos_cot")

                If blnOrdena Then
                    strSelect.AppendLine(" ORDER BY SimulacoesConf.Empresa_Smlc, SimulacoesConf.NumCot_Smlc, SimulacoesConf.Numero_Smlc")
                End If
            End If
            Return strSelect.RetornaString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the feedback query and returns its recordset. The query reads #BCCONTA001, #EMPOBR001
    ''' and #ADIANT001, so these temporary tables must already exist on the same database session.
    ''' </summary>
    Public Function DadosFeedbackCompra(ByVal limitarRegistros As Boolean, ByVal filtroPeriodo As String) As UAUADODB.Recordset
        Dim strSqlConsulta As New Text.StringBuilder
        Dim rsDados As UAUADODB.Recordset
        Dim filtrosProc As New Text.StringBuilder
        Dim objEntity As New DAL.SqlClientEntity

        Try
            strSqlConsulta.AppendLine(MontarConsultaFeedbackCompras(limitarRegistros, filtroPeriodo))

            rsDados = objEntity.LoadSqlRecordset(strSqlConsulta.ToString, , UAUADODB.CommandTypeEnum.adCmdStoredProc)
            Return rsDados

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the purchase feedback query. It gathers regular, linked and advance installments of
    ''' processes into a derived table, joins suppliers and items, and adds surcharges and
    ''' discounts. It then works out each item's unit and total purchase price with its share of
    ''' those adjustments, newest process date first.
    ''' </summary>
    Public Function MontarConsultaFeedbackCompras(ByVal limitarRegistros As Boolean, ByVal filtroPeriodo As String) As String
        Dim strTSql As New Text.StringBuilder
        Dim confGeral As New Repositorio.ConfigGerais
        Dim intConfigWQtdeRegistrosLimite As Integer
        'Montar a condição de exibição de acordo com o que foi configurado para a utilização.
        Try
            ' The row limit comes from the ConfGeral value WQtdeRegistrosLimite. An empty value or
            ' "0" turns the limit off. Any other value is converted implicitly to Integer, so
            ' non-numeric text throws.
            If limitarRegistros Then
                confGeral.LoadByPrimaryKey("WQtdeRegistrosLimite", "ConfGeral")

                If confGeral.Valor_cfg = "" Or confGeral.Valor_cfg = "0" Then
                    limitarRegistros = False
                Else
                    intConfigWQtdeRegistrosLimite = confGeral.Valor_cfg
                End If
            End If

            ' Sums per process the surcharges (Tipo_Acd 0) and discounts (Tipo_Acd 1), so each
            ' process contributes at most one adjustment row to the later LEFT JOIN.
            strTSql.AppendLine("WITH AcrescDescSoma AS (
											SELECT
												Empresa_acd,
												NumProc_Acd,
												Obra_acd,
												SUM(CASE WHEN Tipo_Acd = 0 THEN Valor_Acd ELSE 0 END) AS Acrescimo,
												SUM(CASE WHEN Tipo_Acd = 1 THEN Valor_Acd ELSE 0 END) AS Desconto
											FROM AcrescDesc_proc WITH (NOLOCK)
											GROUP BY Empresa_acd, NumProc_Acd, Obra_acd)")


            ' TOP n is applied to the outer select, so with the final ORDER BY the newest n lines
            ' are returned. CompradoPrecoUnit adds to the unit price the item line's share of
            ' (surcharge minus discount), proportional to the line total within VlTotal and
            ' divided by quantity. For example, price 10, quantity 5, VlTotal 200 and surcharge 40
            ' give 40×50/200÷5 = 2, so 12 per unit and 60 in total before rounding.
            strTSql.AppendLine($"SELECT {If(limitarRegistros, $"TOP {intConfigWQtdeRegistrosLimite}", "")} * FROM (SELECT Empresa_Proc, Obra_Proc, Num_Proc, tipoInsumo, Data_Proc, user_proc, OrdemCompra_Proc
									 , CASE 
									      WHEN (ISNULL(oc.NumAc_Ocp, 0)) = 0
										     THEN 0
										  ELSE 1
									   END AS OcpAcordoCorp
									 , oc.NumAc_Ocp, NumCotProc_Item, CodInsProc_Item, CodForn_Proc, QtdeProc_Item, ValUnitProc_Item
									 , (QtdeProc_Item * ValUnitProc_Item) AS Total, nome_pes, Descr_ins, Unid_ins, Obras.descr_obr	,Empresas.Desc_emp, Contrato_Proc
									 , CASE 
									      WHEN oc.TemFrete_Ocp = 1
										     THEN '0'
										  WHEN oc.TemFrete_Ocp IN (0, 2, 3)
											 THEN '1'
										  ELSE NULL
									   END tipoFrete
  									 , Total AS ValorFinalProc, Acrescimo, desconto, Obras.uf_obr, Obras.cid_obr, PesEndereco.UF_pend ,PesEndereco.cidade_pend
									 ,(
									    (
											ValUnitProc_Item + 
											CASE 
												WHEN ISNULL(QtdeProc_Item, 0) = 0
													THEN 0
												ELSE (
														(Acrescimo - Desconto) * (
															(COALESCE(ValUnitProc_Item, 0) * COALESCE(QtdeProc_Item, 0)) / (
																CASE 
																	WHEN (ISNULL(VlTotal, 0)) = 0
																		THEN 1
																	ELSE VlTotal
																	END
																)
															)
														) / QtdeProc_Item
											END
										)
									  ) CompradoPrecoUnit

									 , ROUND(COALESCE(QtdeProc_Item, 0) * (
											(
												ValUnitProc_Item + CASE 
													WHEN ISNULL(QtdeProc_Item, 0) = 0
														THEN 0
													ELSE (
															(Acrescimo - Desconto) * (
																(COALESCE(ValUnitProc_Item, 0) * COALESCE(QtdeProc_Item, 0)) / (
																	CASE 
																		WHEN (ISNULL(VlTotal, 0)) = 0
																			THEN 1
																		ELSE VlTotal
																		END
																	)
																)
															) / QtdeProc_Item
												END
											)
										), dpp.CasaDecPreco_ProcPar) CompradoTotal
									 , Cotacao.Tipo_cot, marca.Marca_item")


            ' VlTotal is the sum of the item line totals per company, work and process, computed
            ' after the GROUP BY, so each line is counted once. tipoInsumo is '2' for composition
            ' codes and '1' otherwise, and the description falls back to 'Insumo inexistente'.
            strTSql.AppendLine("				FROM (
									SELECT *, 
											ISNULL(SUM(QtdeProc_Item * ValUnitProc_Item) OVER(PARTITION BY Empresa_proc, Obra_proc, Num_proc),0) AS VlTotal
									FROM 
									(
										SELECT Empresa_proc, Obra_proc, Num_proc, CASE WHEN c.Cod_comp IS NULL THEN '1' ELSE '2' END tipoInsumo, CodInsProc_item, Data_Proc, user_proc, OrdemCompra_Proc,
											COALESCE(InsumosGeral.Descr_ins, c.Descr_comp, 'Insumo inexistente') AS Descr_ins, UnidProc_Item AS Unid_ins, CodForn_proc,
											p.nome_pes, QtdeProc_Item, ValUnitProc_Item, QtdeProc_Item * ValUnitProc_Item AS Total,	isnull(acs.Acrescimo, 0) Acrescimo , isnull(acs.Desconto, 0) Desconto ,
											TipoProc_Des, Cap_des, (CASE WHEN Contrato_AdCont IS NULL THEN COALESCE(contrato_Proc, 0) ELSE (Contrato_AdCont) END) AS contrato_Proc, NumCotProc_item
						FROM (
									SELECT parc_proc.Empresa_proc, parc_proc.Obra_proc, parc_proc.Num_Proc, Parc_Proc.NumParc_Proc AS NumParc_des, 
										   CodInsProc_item, Parc_Proc.DtPagParc_Proc AS DtPgto_des, Parc_Proc.StatusParc_proc AS StatusParc_des, Dados_Proc.TipoDoc_Proc AS TipoProc_Des, 
										   Itens_Proc.CapInsProc_Item AS Cap_des, CodForn_Proc, Dados_Proc.Data_Proc, Itens_Proc.QtdeProc_Item, Itens_Proc.ValUnitProc_Item, Itens_Proc.UnidProc_Item, 
						           Dados_Proc.NumCot_Proc AS NumCotProc_item, Dados_Proc.Contrato_Proc, Dados_Proc.OrdemCompra_Proc, dados_proc.User_Proc
								 FROM   Parc_Proc 
								 INNER JOIN Dados_Proc 
										 ON  Parc_Proc.Empresa_proc = Dados_Proc.Empresa_proc 
										 AND Parc_Proc.Obra_Proc = Dados_Proc.Obra_Proc 
										 AND Parc_Proc.Num_Proc = Dados_Proc.Num_Proc 
								 INNER JOIN Itens_Proc 
										 ON Itens_Proc.Empresa_item = Parc_Proc.Empresa_proc
										 AND Itens_Proc.NumProc_Item = Parc_Proc.Num_proc
										 AND Itens_Proc.ObraProc_Item = Parc_Proc.Obra_proc
								 LEFT JOIN Composicoes   
									ON Itens_Proc.CodInsProc_Item = Composicoes.Cod_comp   
								 LEFT JOIN InsumosGeral   
									ON Itens_Proc.CodInsProc_Item = InsumosGeral.Cod_ins   
								 CROSS APPLY (
												SELECT TOP 1 *
								                FROM #BCCONTA001
												WHERE ((Empresa_banco = parc_proc.Empresa_proc
												AND Numero_banco = banContParc_proc
												AND ((Conta_banco = Conta_Proc)
												OR (ISNULL(Conta_Proc, '') = '')))
												OR (ISNULL(banContParc_proc, 0) = 0
												AND ISNULL(Conta_Proc, '') = ''))) AS tabBC

					INNER JOIN #EMPOBR001 ON Empresa = parc_proc.Empresa_proc AND Obra = parc_proc.Obra_proc")                'Fim INNER JOIN # EMPOBR 

            ' The fragment is appended right after the ON condition of #EMPOBR001, so it becomes
            ' part of that join. filtroPeriodo must therefore be a valid predicate tail such as a
            ' comparison or BETWEEN on Data_Proc.
            If filtroPeriodo <> "" Then
                strTSql.AppendLine($"AND Data_Proc {filtroPeriodo}")
            End If

            ' Installments with status 2 are left out of the regular and linked parts.
            strTSql.AppendLine(" WHERE  StatusParc_proc <> 2 ")

            'Parcelas vinculadas
            strTSql.AppendLine("UNION ALL 
											 SELECT ItemProcSIVinc.Empresa_proc, ItemProcSIVinc.Obra_proc, ItemProcSIVinc.Num_Proc, Parc_Proc.NumParc_Proc AS NumParc_des, 
										    	CodInsProc_item, Parc_Proc.DtPagParc_Proc AS DtPgto_des, Parc_Proc.StatusParc_proc AS StatusParc, TipoDoc_Proc AS TipoProc_Des, Itens_Proc.CapInsProc_Item AS Cap_des, 
										        CodForn_Proc, Data_Proc, Itens_Proc.QtdeProc_Item, Itens_Proc.ValUnitProc_Item, Itens_Proc.UnidProc_Item, NumCot_Proc AS NumCotProc_item, Contrato_Proc, OrdemCompra_Proc, User_Proc
						     FROM ( 
							      SELECT Empresa_proc, Obra_proc, NumProcVinc_PrVinc AS Num_Proc, SUM(Porc_itsi) AS Porc_itsi, Contrato_itsi, 
								         Prod_itsi, Item_itsi, Comp_itsi, PLMes_itsi, InsumoPL_itsi, Dados_Proc.TipoDoc_Proc, CodForn_Proc, 
								         Dados_Proc.Data_Proc, Dados_Proc.NumCot_Proc, Dados_Proc.Contrato_Proc, Dados_Proc.OrdemCompra_Proc, dados_proc.User_Proc
							      FROM   Dados_Proc 
									INNER JOIN ProcVinc 
											ON  Dados_Proc.Empresa_proc = ProcVinc.Empresa_PrVinc 
											AND Dados_Proc.Obra_Proc = ProcVinc.Obra_PrVinc 
											AND Dados_Proc.Num_Proc = ProcVinc.NumProcVinc_PrVinc 
									INNER JOIN ItemProcSI 
											ON  ProcVinc.Empresa_PrVinc = ItemProcSI.Empresa_itsi 
											AND ProcVinc.Obra_PrVinc = ItemProcSI.Obra_itsi 
											AND ProcVinc.InsumoProc_PrVinc = ItemProcSI.InsumoProc_itsi 
											AND ProcVinc.Item_PrVinc = ItemProcSI.Item_itsi 
											AND ProcVinc.Prod_PrVinc = ItemProcSI.Prod_itsi 
											AND ProcVinc.Contrato_PrVinc = ItemProcSI.Contrato_itsi 
											AND ProcVinc.Comp_PrVinc = ItemProcSI.Comp_itsi 
											AND ProcVinc.InsumoPL_PrVinc = ItemProcSI.InsumoPL_itsi 
											AND ProcVinc.PLMes_PrVinc = ItemProcSI.PLMes_itsi 
											AND ProcVinc.NumProc_PrVinc = ItemProcSI.NumProc_itsi 
									GROUP BY Empresa_proc, Obra_proc, NumProcVinc_PrVinc, Contrato_itsi, Item_itsi, 
										  Comp_itsi, PLMes_itsi, InsumoPL_itsi, Prod_itsi, Dados_Proc.TipoDoc_Proc, 
										  CodForn_Proc, Dados_Proc.Data_Proc, Dados_Proc.NumCot_Proc, Dados_Proc.Contrato_Proc, Dados_Proc.OrdemCompra_Proc, dados_proc.User_Proc
							      ) AS ItemProcSIVinc 
							     INNER JOIN Parc_Proc 
										 ON  ItemProcSIVinc.Empresa_proc = Parc_Proc.Empresa_proc 
										 AND ItemProcSIVinc.Obra_proc = Parc_Proc.Obra_Proc 
										 AND ItemProcSIVinc.Num_Proc = Parc_Proc.Num_Proc 
							     INNER JOIN Itens_Proc 
										 ON  Parc_Proc.Empresa_proc = Itens_Proc.Empresa_item 
										 AND Parc_Proc.Obra_Proc = Itens_Proc.ObraProc_Item 
										 AND Parc_Proc.Num_Proc = Itens_Proc.NumProc_Item 
						         LEFT JOIN Composicoes ON Itens_Proc.CodInsProc_Item = Composicoes.Cod_comp   
						         LEFT JOIN InsumosGeral   
								     ON Itens_Proc.CodInsProc_Item = InsumosGeral.Cod_ins   


				     INNER JOIN #EMPOBR001 ON Empresa = ItemProcSIVinc.Empresa_proc AND Obra = ItemProcSIVinc.Obra_proc")

            If filtroPeriodo <> "" Then
                strTSql.AppendLine($"AND Data_Proc {filtroPeriodo}")
            End If

            ' The second part covers installments of linked processes (ProcVinc), and the same
            ' status filter applies there.
            strTSql.AppendLine(" WHERE  StatusParc_proc <> 2 ")
            'Parcelas Adiantamento
            strTSql.AppendLine("UNION
											 SELECT Empresa_itsi AS Empresa_proc, Obra_itsi AS Obra_proc, NumProc_itsi AS Num_Proc, ContasPagas.NumParc_pag AS NumParc_des, 
										 	    InsumoProc_itsi AS CodInsProc_item, ContasPagas.DataEmissao_pag AS DtPgto_des, 2 AS StatusParc_des, ContasPagas.TipoProc_pag AS TipoProc_des,  Itens_Proc.CapInsProc_Item AS Cap_des, 
										    CodForn_Pag AS CodForn_proc, ContasPagas.DataProc_Pag AS Data_proc, Itens_Proc.QtdeProc_Item, Itens_Proc.ValUnitProc_Item, Itens_Proc.UnidProc_Item,
										    ContasPagas.NumCot_Pag AS NumCotProc_item, ContasPagas.Contrato_Pag, ContasPagas.OrdemCompra_Pag, ContasPagas.User_Pag
				   	  FROM   ItemProcSI 
				      INNER JOIN ContasPagas 
							    ON  Empresa_itsi = ContasPagas.Empresa_pag 
							    AND NumProc_itsi = ContasPagas.NumProc_Pag 
							    AND Obra_itsi = ContasPagas.ObraProc_Pag  
				      INNER JOIN Itens_Proc  
							    ON Itens_Proc.Empresa_item = ItemProcSI.Empresa_itsi  
							    AND Itens_Proc.NumProc_Item = ItemProcSI.NumProc_itsi  
							    AND Itens_Proc.ObraProc_Item = ItemProcSI.Obra_itsi 
							    AND Itens_Proc.CodInsProc_Item = ItemProcSI.InsumoProc_itsi 
				      LEFT JOIN Composicoes    
							    ON Itens_Proc.CodInsProc_Item = Composicoes.Cod_comp    
				      LEFT JOIN InsumosGeral    
							     ON Itens_Proc.CodInsProc_Item = InsumosGeral.Cod_ins

							INNER JOIN #EMPOBR001 ON Empresa = Empresa_itsi AND Obra = Obra_itsi")        'Fim INNER JOIN # EMPOBR 
            ' Here the period applies to DataProc_Pag and again joins the #EMPOBR001 condition.
            ' The LEFT JOIN that follows keeps one #BCCONTA001 row per bank and account through
            ' ROW_NUMBER. Its WHERE keeps payments whose bank is listed, or that have neither bank
            ' nor account.
            If filtroPeriodo <> "" Then
                strTSql.AppendLine($" AND DataProc_Pag  {filtroPeriodo}")
            End If

            'Join para pegar bancoProc_Pag
            strTSql.AppendLine("LEFT JOIN (SELECT bc.*
											   ,ROW_NUMBER() OVER (PARTITION BY bc.Empresa_banco, bc.Numero_banco, bc.Conta_banco ORDER BY (SELECT NULL)) AS rn
											FROM #BCCONTA001 bc ) tabBC
											ON tabBC.Empresa_banco = Empresa_itsi
											  AND tabBC.Numero_banco = BancoProc_Pag
											  AND (tabBC.Conta_banco = Conta_Pag OR ISNULL(Conta_Pag, '') = '') 
											  AND tabBC.rn = 1 
											WHERE (tabBC.Empresa_banco IS NOT NULL OR (ISNULL(BancoProc_Pag, 0) = 0 AND ISNULL(Conta_Pag, '') = ''))")

            'Parcelas Adiantamento
            strTSql.AppendLine("UNION ALL 
											SELECT Empresa_itsi AS Empresa_proc, Obra_itsi AS Obra_proc, NumProc_itsi AS Num_Proc, ContasPagas.NumParc_pag AS NumParc_des, 
											   		   CodInsProc_item, ContasPagas.DataEmissao_pag AS DtPgto_des, 2 AS StatusParc_des, ContasPagas.TipoProc_pag AS TipoProc_des, Itens_Proc.CapInsProc_Item AS Cap_des, 
											   CodForn_Pag AS CodForn_proc, ContasPagas.DataProc_Pag AS Data_proc, Itens_Proc.QtdeProc_Item, Itens_Proc.ValUnitProc_Item, Itens_Proc.UnidProc_Item,
											   ContasPagas.NumCot_Pag, ContasPagas.Contrato_Pag, ContasPagas.OrdemCompra_Pag, contaspagas.User_Pag
											FROM   Itens_Proc 
												INNER JOIN ( 
														 SELECT Empresa_itsi, Obra_itsi, NumProcVinc_PrVinc AS NumProc_itsi, SUM(Porc_itsi) AS Porc_itsi, 
																	Contrato_itsi, Prod_itsi, Item_itsi, Comp_itsi, PLMes_itsi, InsumoPL_itsi
														 FROM   ( 
																	SELECT DISTINCT Empresa_pag, ObraProc_pag, NumProc_pag, IntExt_Pag
																	FROM   ContasPagas 
																) AS ContasPagas 
																INNER JOIN ProcVinc 
																		 ON  ContasPagas.Empresa_pag = ProcVinc.Empresa_PrVinc 
																		 AND ContasPagas.ObraProc_Pag = ProcVinc.Obra_PrVinc 
																		 AND ContasPagas.NumProc_Pag = ProcVinc.NumProcVinc_PrVinc 
																INNER JOIN ItemProcSI 
																		 ON  ProcVinc.Empresa_PrVinc = ItemProcSI.Empresa_itsi 
																		 AND ProcVinc.Obra_PrVinc = ItemProcSI.Obra_itsi 
																		 AND ProcVinc.InsumoProc_PrVinc = ItemProcSI.InsumoProc_itsi 
																		 AND ProcVinc.Item_PrVinc = ItemProcSI.Item_itsi 
																		 AND ProcVinc.Prod_PrVinc = ItemProcSI.Prod_itsi 
																		 AND ProcVinc.Contrato_PrVinc = ItemProcSI.Contrato_itsi 
																		 AND ProcVinc.Comp_PrVinc = ItemProcSI.Comp_itsi 
																		 AND ProcVinc.InsumoPL_PrVinc = ItemProcSI.InsumoPL_itsi 
																		 AND ProcVinc.PLMes_PrVinc = ItemProcSI.PLMes_itsi 
																		 AND ProcVinc.NumProc_PrVinc = ItemProcSI.NumProc_itsi 
														 GROUP BY Empresa_itsi, Obra_itsi, NumProcVinc_PrVinc, Contrato_itsi, Item_itsi, 
																	Comp_itsi, PLMes_itsi, InsumoPL_itsi, Prod_itsi
														 ) AS ItemProcSIVinc 
														 ON  Itens_Proc.Empresa_item = Empresa_itsi 
														 AND Itens_Proc.NumProc_Item = NumProc_itsi 
														 AND Itens_Proc.ObraProc_Item = Obra_itsi 
												INNER JOIN ContasPagas 
														 ON  Itens_Proc.Empresa_item = ContasPagas.Empresa_pag 
														 AND Itens_Proc.NumProc_Item = ContasPagas.NumProc_Pag 
														 AND Itens_Proc.ObraProc_Item = ContasPagas.ObraProc_Pag 
									    LEFT JOIN Composicoes ON Itens_Proc.CodInsProc_Item = Composicoes.Cod_comp    
									    LEFT JOIN InsumosGeral    
										     ON Itens_Proc.CodInsProc_Item = InsumosGeral.Cod_ins   
									INNER JOIN #EMPOBR001 ON Empresa = Empresa_itsi AND Obra = Obra_itsi")

            ' The fourth part covers advance payments of linked processes, with the same period
            ' filter on DataProc_Pag. The closing parenthesis that follows ends the derived table
            ' t.
            If filtroPeriodo <> "" Then
                strTSql.AppendLine($"AND DataProc_Pag {filtroPeriodo}")
            End If
            strTSql.AppendLine($"     ) t ")

            ' The INNER JOIN on Pessoas drops lines whose supplier has no person record.
            ' #ADIANT001 supplies the advance contract number, which takes precedence over the
            ' process contract.
            strTSql.AppendLine("       INNER JOIN Pessoas p on p.cod_pes = CodForn_proc
									LEFT JOIN InsumosGeral WITH (NOLOCK) ON CodInsProc_item = InsumosGeral.Cod_ins
									LEFT JOIN Composicoes AS c ON c.Cod_comp = CodInsProc_item
									LEFT JOIN AcrescDescSoma acs
									   ON acs.Empresa_acd = Empresa_proc
									   AND acs.NumProc_Acd = Num_proc
									   AND acs.Obra_acd = Obra_proc
									LEFT JOIN #ADIANT001
										ON Empresa_AdCont = Empresa_proc
										AND NumProc_AdCont = Num_Proc
										AND Obra_AdCont = Obra_proc ")


            'O relatório 151, tem na sua tela uma seleção do item de insumo, cumprindo o pedido a seguir os itens da
            'tabela #InsumosSel, serão inseridos no relatório.
            If VerificarRegistroTemp("#InsumosSel") Then
                ' The insumo filter is applied only when #InsumosSel has rows, so an empty table
                ' means all items. VerificarRegistroTemp queries the table directly, so the table
                ' must exist even when unused.
                strTSql.AppendLine("		INNER JOIN #InsumosSel ON #InsumosSel.Item = CodInsProc_item")
            End If

            'E estes serão usados para filtrar a consulta , os fornecedores selecionados na tela.
            If VerificarRegistroTemp("#FornSel") Then
                ' Same rule for the selected suppliers in #FornSel.
                strTSql.AppendLine("		INNER JOIN #FornSel ON #FornSel.CodForn = CodForn_proc")
            End If


            ' In t each item appears once per installment. This GROUP BY collapses them to one row
            ' per process item line, so totals are not repeated per installment. The inner join on
            ' DadosProcParam supplies the price decimals used to round CompradoTotal, and the
            ' OUTER APPLY takes the brand of one approved simulated item.
            strTSql.AppendLine("GROUP BY Empresa_proc, Obra_proc, Num_Proc, CodInsProc_item, QtdeProc_Item, ValUnitProc_Item, TipoProc_Des, Cap_des, CodForn_proc, Data_Proc, 
									  InsumosGeral.Descr_ins, c.Descr_comp, UnidProc_Item, nome_pes, acs.Acrescimo , acs.Desconto , contrato_proc, NumCotProc_item, OrdemCompra_Proc, Cod_comp, User_proc, Contrato_AdCont
								) f
							) feed 
							LEFT JOIN OrdemCompra AS oc WITH (NOLOCK) 
										ON oc.Empresa_Ocp = Empresa_proc
										AND oc.Obra_Ocp = Obra_proc
										AND oc.NumeroOC_Ocp = OrdemCompra_Proc
							INNER JOIN Empresas WITH (NOLOCK) ON Empresa_proc = Empresas.Codigo_emp
								INNER JOIN OBRAS WITH (NOLOCK) ON Obras.cod_obr = Obra_proc
									AND OBRAS.Empresa_obr = Empresa_proc
								LEFT JOIN PesEndereco ON CodPes_pend = CodForn_proc
									AND Tipo_pend = 0
							LEFT JOIN Cotacao ON Cotacao.Empresa_cot = Empresas.Codigo_emp
									AND Cotacao.Num_cot <> 0
									AND Cotacao.Num_cot = (ISNULL(NumCotProc_item, 0))
						       INNER JOIN DadosProcParam dpp ON dpp.Empresa_ProcPar = Empresa_proc
						       AND dpp.Obra_ProcPar = Obra_proc
						       AND dpp.NumProc_ProcPar = Num_proc
							OUTER APPLY (
								SELECT TOP 1 ItensCotacao.Marca_item
								FROM Cotacao
								INNER JOIN ItensSimulados ON Empresa_sim = Cotacao.Empresa_cot
									AND cotacao_sim = Cotacao.Num_cot
								INNER JOIN ItensCotacao ON ItensCotacao.NumCot_item = ItensSimulados.cotacao_sim
									AND ItensCotacao.Empresa_item = ItensSimulados.Empresa_sim
									AND ItensCotacao.CodIns_item = ItensSimulados.CodIns_Sim
									AND ItensCotacao.CodForn_item = ItensSimulados.CodForn_Sim
									AND ItensCotacao.CondPag_Item = ItensSimulados.Condicao_Sim
								WHERE ItensCotacao.Empresa_Item = Empresa_proc
									AND ItensCotacao.CodIns_item = CodInsProc_item
									AND ItensCotacao.CodForn_item = CodForn_proc
									AND ItensCotacao.NumCot_item = NumCotProc_item
									AND Aprovado_Sim <> 0
								) Marca 
						 ) TabAux 
					    ORDER BY Data_Proc DESC")

            Return strTSql.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verifica se o registro temporário possui registro.
    ''' </summary>
    ''' <param name="tabela">Tabela temporário a ser validado.</param>
    ''' <returns>Retorna True, caso possua registro e False, caso contrário.</returns>
    Private Function VerificarRegistroTemp(tabela As String) As Boolean
        ' Reports whether a temporary table has at least one row. The name is inserted into the
        ' SQL text as given, so it must be a valid table name that exists on the session;
        ' otherwise the query fails and the exception is rethrown.
        Dim objEntity = New DAL.SqlClientEntity
        Dim strSql As New System.Text.StringBuilder
        Dim rsRegistro As UAUADODB._Recordset
        Try
            strSql.AppendLine($"SELECT 1 FROM {tabela}")
            rsRegistro = objEntity.LoadSqlRecordset(strSql.ToString, , UAUADODB.CommandTypeEnum.adCmdStoredProc)

            Return If(rsRegistro.EOF, False, True)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies the late-bound recordset into an ItemFornecedor array and stores it in the field that
    ''' OtimizarMelhorCompra reads. The filter is cleared and the cursor rewound first, so every row
    ''' is read. Numeric columns go through Dbl.
    ''' </summary>
    Public Function ConverterRecordsetParaVetor(ByVal rs As Object) As ItemFornecedor() Implements IOtimizadorMelhorCompra.ConverterRecordsetParaVetor
        rs.Filter = ""

        rs.MoveFirst()

        ' The array is sized from RecordCount, which must report the real row count. If fewer rows
        ' are read, ReDim Preserve trims the array to the rows actually filled; zero rows read
        ' gives an empty array.
        Dim linhas As Integer = rs.RecordCount
        Dim objetos(linhas - 1) As ItemFornecedor
        Dim j As Integer = 0
        While Not rs.EOF
            Dim o As New ItemFornecedor
            o.CodigoInsumo = rs.Fields("CodIns_item").Value
            o.CodigoFornecedor = rs.Fields("CodForn_item").Value
            o.Quantidade = Comp.MetodosGerais.Dbl(rs.Fields("QtdeCot_item").Value)
            o.Preco = Comp.MetodosGerais.Dbl(rs.Fields("Preco_item").Value)
            o.Total = Comp.MetodosGerais.Dbl(rs.Fields("Total").Value)
            o.Frete = Comp.MetodosGerais.Dbl(rs.Fields("Frete").Value)
            o.PrecoOriginal = Comp.MetodosGerais.Dbl(rs.Fields("PrecoOrig").Value)
            objetos(j) = o
            j += 1
            rs.MoveNext()
        End While

        If j < linhas Then
            ReDim Preserve objetos(j - 1)
        End If

        itensFornecedor = objetos

        Return objetos
    End Function

    ''' <summary>
    ''' Groups the stored alternatives by insumo code, keeping the recordset order inside each
    ''' group. It then casts every incoming element to Comp.InsumoMapaCot, which throws
    ''' InvalidCastException for any other type. The greedy swap runs on that array, updating
    ''' dblTotal through ByRef, and the resulting array is returned as the Object result.
    ''' </summary>
    Public Function OtimizarMelhorCompra(<MarshalAs(UnmanagedType.Struct)> ByVal insumos() As Object, ByRef dblTotal As Double) As <MarshalAs(UnmanagedType.Struct)> Object Implements IOtimizadorMelhorCompra.OtimizarMelhorCompra
        Dim altPorInsumo = New Dictionary(Of String, List(Of ItemFornecedor))()

        ' Indexar as alternativas por insumo
        For Each a In itensFornecedor
            If Not altPorInsumo.ContainsKey(a.CodigoInsumo) Then
                altPorInsumo(a.CodigoInsumo) = New List(Of ItemFornecedor)()
            End If
            altPorInsumo(a.CodigoInsumo).Add(DirectCast(a, ItemFornecedor))
        Next

        ' Converter para array tipado (aqui não instancia InsumoMapaCot, apenas cria o array)
        Dim insumosConvertidos(insumos.Length - 1) As Comp.InsumoMapaCot
        For i = 0 To insumos.Length - 1
            insumosConvertidos(i) = DirectCast(insumos(i), Comp.InsumoMapaCot)
        Next

        ' Substituição gulosa com rastreamento
        insumos = ProcessarTrocas(insumosConvertidos, altPorInsumo, dblTotal)

        Return insumos
    End Function

    ''' <summary>
    ''' Greedy improvement in rounds. Each round rebuilds the supplier map and tries, for every
    ''' item, the alternatives from other suppliers. A swap is accepted when it lowers the total,
    ''' adding or removing freight as suppliers gain their first item or lose their last one. Rounds
    ''' repeat until one makes no swap or the 1000-round cap is reached.
    ''' </summary>
    Private Function ProcessarTrocas(ByVal insumos As Comp.InsumoMapaCot(), ByVal altPorInsumo As Dictionary(Of String, List(Of ItemFornecedor)), ByRef dblTotal As Double) As Comp.InsumoMapaCot()
        Dim houveMelhora As Boolean = True
        ' Guarda iterações, para evitar loops infinitos
        Dim interacao As Integer = 0
        Dim copiaDblTotal As Double = dblTotal

        While houveMelhora
            interacao += 1
            ' The cap stops a run that keeps finding swaps. It logs the round count and current
            ' total, then returns the items as they are.
            If interacao > 1000 Then
                Call Sistema.UAUInfra.UAULogger.LogInformation($"ProcessarTrocas: loop não convergiu após {interacao} rodadas. Total={dblTotal}")
                Exit While
            End If

            houveMelhora = False

            ' Construir mapa de fornecedores existentes
            Dim mapaFornecedores = ConstruirMapaFornecedores(insumos)

            For i = 0 To insumos.Length - 1
                Dim insumo = insumos(i)

                If altPorInsumo.ContainsKey(insumo.CodigoInsumo) Then
                    Dim lstAlternativas = altPorInsumo(insumo.CodigoInsumo)

                    For j = 0 To lstAlternativas.Count - 1

                        Dim ra = lstAlternativas(j)

                        If ra.CodigoFornecedor <> insumo.CodigoFornecedorEscolhido Then
                            ' Example: total 1000, the item costs 200 from supplier A, its only
                            ' item, with freight 50; alternative B costs 180 and B already
                            ' supplies other items. The new total is 1000 − 200 − 50 + 180 = 930,
                            ' so the swap lowers the total.
                            Dim novoTotal = dblTotal

                            ' Remove o valor do insumo atual e o frete associado
                            novoTotal = novoTotal - insumo.Total

                            Dim fornecedorAtual As EntradaFornecedor = Nothing
                            ' The current supplier's freight is removed only when this item is its
                            ' last one; with more items the freight stays.
                            If mapaFornecedores.TryGetValue(insumo.CodigoFornecedorEscolhido, fornecedorAtual) AndAlso fornecedorAtual.Count = 1 Then
                                novoTotal = novoTotal - fornecedorAtual.Frete
                            End If

                            ' Adiciona o valor da alternativa
                            novoTotal = novoTotal + ra.Total

                            ' Verifica se o novo fornecedor já está presente no total
                            Dim fornecedorNovo As EntradaFornecedor = Nothing
                            Dim fornecedorExistente As Boolean = mapaFornecedores.TryGetValue(ra.CodigoFornecedor, fornecedorNovo)
                            ' Freight is added only when the new supplier has no item chosen yet,
                            ' absent from the map or with a count of zero.
                            If Not fornecedorExistente OrElse fornecedorNovo.Count = 0 Then
                                ' Se não está presente, adiciona o frete
                                novoTotal = novoTotal + ra.Frete
                            End If

                            ' A swap away from an item with zero original price to an alternative
                            ' with a positive one is accepted even when the total does not drop.
                            ' After the swap the item's original price is positive, so this case
                            ' cannot fire again for it.
                            Dim mudarApenasFrete As Boolean = (insumo.PrecoOriginal = 0) AndAlso (ra.PrecoOriginal > 0)
                            ' A cheaper swap is taken only if the alternative has a positive
                            ' original price, or if both the alternative and the current item have
                            ' zero.
                            If ((novoTotal < dblTotal) AndAlso ((ra.PrecoOriginal > 0) OrElse (ra.PrecoOriginal = 0 AndAlso insumo.PrecoOriginal = 0))) OrElse mudarApenasFrete Then
                                ' Se houve alguma melhoria ou mudou apenas o frete
                                If (mudarApenasFrete OrElse novoTotal < copiaDblTotal) Then
                                    ' Atualiza o mapa de fornecedores
                                    If fornecedorAtual IsNot Nothing Then
                                        ' The map is updated by hand so that later items in the
                                        ' same round see the new counts. It is rebuilt from
                                        ' scratch in the next round.
                                        fornecedorAtual.Count -= 1
                                    End If


                                    ' Atualiza o insumo com a nova alternativa
                                    insumo.CodigoFornecedorEscolhido = ra.CodigoFornecedor
                                    ' Every field of the chosen alternative is copied onto the
                                    ' item, so its total and freight match the new supplier for
                                    ' later comparisons.
                                    insumo.CodigoInsumo = ra.CodigoInsumo
                                    insumo.Quantidade = ra.Quantidade
                                    insumo.Preco = ra.Preco
                                    insumo.Total = ra.Total
                                    insumo.Frete = ra.Frete
                                    insumo.PrecoOriginal = ra.PrecoOriginal

                                    ' A supplier not yet in the map gets a new entry with count 1
                                    ' and the alternative's freight; an existing entry just gains
                                    ' one item.
                                    If (fornecedorNovo Is Nothing) Then
                                        Dim nfornecedorNovo As New EntradaFornecedor
                                        nfornecedorNovo.Count = 1
                                        nfornecedorNovo.Frete = ra.Frete
                                        mapaFornecedores(ra.CodigoFornecedor) = nfornecedorNovo
                                    Else
                                        fornecedorNovo.Count += 1
                                    End If
                                    ' Atualiza o total
                                    dblTotal = novoTotal
                                    copiaDblTotal = novoTotal
                                    houveMelhora = True
                                    ' Leaves only the alternatives loop. The outer loop continues
                                    ' with the next item, and the round ends with houveMelhora
                                    ' set, which starts another round.
                                    Exit For ' Sair do loop interno para recalcular o mapa
                                End If
                            End If
                        End If

                    Next
                End If
            Next
        End While

        ' Retorna os insumos e o total diminuindo os descontos de frete
        Return insumos
    End Function

    ''' <summary>
    ''' Counts the items currently assigned to each chosen supplier. It records as that supplier's
    ''' freight the first positive Frete found in array order, so items with freight 0, 40 and 60
    ''' give count 3 and freight 40.
    ''' </summary>
    Private Function ConstruirMapaFornecedores(ByVal insumos As Comp.InsumoMapaCot()) As Dictionary(Of String, EntradaFornecedor)
        Dim novoMapa As New Dictionary(Of String, EntradaFornecedor)

        ' Agrupar insumos por fornecedor e verificar qual fornecedor possui o maior frete
        For Each insumo In insumos
            Dim codigoFornecedor = insumo.CodigoFornecedorEscolhido
            Dim maiorFrete As EntradaFornecedor = Nothing

            If Not novoMapa.TryGetValue(codigoFornecedor, maiorFrete) Then
                maiorFrete = New EntradaFornecedor With {.Count = 0, .Frete = 0}
                novoMapa(codigoFornecedor) = maiorFrete
            End If

            maiorFrete.Count += 1

            If maiorFrete.Frete = 0 AndAlso insumo.Frete > 0 Then
                maiorFrete.Frete = insumo.Frete
            End If

        Next

        ' Retornar o mapa de fornecedores
        Return novoMapa
    End Function
End Class
