Imports System.Runtime.InteropServices
Imports System.Text
Imports UAU.CalculoParcelas.DTO
Imports UAU.Comp.Repositores.DATACLASS
Imports Talledex.UAU.Comp

Partial Public Class GerFechamentoMes

    ''' <summary>
    ''' Metodo inserir confirmacao qtde nos processos que não possuem pela data de prorrogação do pagto no mes do fechamento  do mes
    ''' </summary>
    ''' <param name="listaParcelas">Colecao de objetos</param>
    ''' <param name="mesFechamento">coluna dtPagParc_Proc = mes do fechamnento do mes</param>
    ''' <param name="usuario">Usuario logado no sistema</param>
    ''' <returns>True quando executado com sucessso  False neste caso existe erro e apresente mensagem referente</returns>
    ''' <remarks></remarks>
    <ComVisible(False)>
    Public Function InserirConfirmacaoQtdeProcessosSemConfQ(listaParcelas As List(Of DadosParcelaProc), mesFechamento As Date, usuario As String) As ResultadoExecucao
        Try
            Dim mensagemLog As String = String.Empty
            Dim resultadoExecucao As ResultadoExecucao = New ResultadoExecucao
            Dim parcelaDVQ As GerProcessoPagamento.ParcelaDVQ = New GerProcessoPagamento.ParcelaDVQ
            Dim gerProcessoPagamento As GerProcessoPagamento = New GerProcessoPagamento

            ' Only installments whose MesFechamento equals the requested month get a Q record.
            For Each itemLista In (From dp In listaParcelas Where dp.MesFechamento = mesFechamento)
                ' The one parcelaDVQ instance is refilled for each installment.
                parcelaDVQ.PreencheParcela(itemLista.Empresa, itemLista.Obra, itemLista.NumProcesso, itemLista.NumParcela, itemLista.Status, itemLista.TipoDocumento, itemLista.Adiantamento,,,"D", itemLista.ValorParcela, itemLista.CodDepartamento, False)
                ' Stops at the first installment GravarDVQ rejects. Q records written for earlier
                ' installments stay in place, and messages are cleared so only this failure is
                ' reported.
                If (Not gerProcessoPagamento.GravarDVQ(usuario, True, True, "Q", parcelaDVQ, True)) Then
                    resultadoExecucao.LimparMensagem()
                    resultadoExecucao.AddMensagem("Não foi possível prosseguir com o fechamento do mês.")
                    resultadoExecucao.AddMensagem("Empresa: " & itemLista.Empresa & " - " & DescEmpresa)
                    resultadoExecucao.AddMensagem("Obra: " & itemLista.Obra & " - " & DescObra)
                    resultadoExecucao.AddMensagem(gerProcessoPagamento.MensagemDeValidacao)
                    Return resultadoExecucao
                End If
                ' Builds the summary, e.g. "Proc: 25 Parc: 1, Proc: 26 Parc: 3".
                mensagemLog &= If(mensagemLog <> "", ", ", "") & "Proc: " & itemLista.NumProcesso & " Parc: " & itemLista.NumParcela
            Next

            If (listaParcelas.Count <> 0) Then
                resultadoExecucao.AddMensagem("Foi inserido a aprovação Q para os processos listados.")
                resultadoExecucao.AddMensagem("Empresa: " & listaParcelas.First().Empresa & " - " & DescEmpresa)
                resultadoExecucao.AddMensagem("Obra: " & listaParcelas.First().Obra & " - " & DescObra)
                resultadoExecucao.AddMensagem(mensagemLog)
            End If

            resultadoExecucao.Sucesso = True
            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Preparar os valores para prepar custo de transferencia de custo de todos os processos que não tiveram qtde inserido para a data de prorrogação do pagto mes do fechamento
    ''' </summary>
    ''' <param name="dadosObra"></param>
    ''' <param name="mesSubSequente"></param>
    ''' <param name="mesFechamento"></param>
    ''' <remarks></remarks>
    Private Sub PreparaValoresTransferenciaCustoProcSemConfirmacaoQ(dadosObra As DadosObraFecharMes, mesSubSequente As String, mesFechamento As Date)
        Try
            Dim resultadoExecucao As ResultadoExecucao = New ResultadoExecucao

            InserirCustoTransferirProcessosPendentesConfirmacaoQ(dadosObra.Empresa, dadosObra.Obra, mesFechamento)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Carregar as listas processos sem confirmação Q
    ''' </summary>
    ''' <param name="dadosObra"></param>
    ''' <param name="mesFechamento"></param>
    ''' <remarks></remarks>
    Private Sub CarregarListasProcessoSemConfirmacaoQ(dadosObra As DadosObraFecharMes, mesFechamento As Date)
        Try
            ' ListaParcelasProrrogacao is appended to, so it grows with each call.
            ' ListaParcelasSemConfQ is replaced with the current obra's rows.
            ListaParcelasProrrogacao.AddRange(MontarListaProcPendenteConfQApropCustoDtPgto(dadosObra, mesFechamento))
            ListaParcelasSemConfQ = MontarListaProcessosPendentesConfirmacaoQ(dadosObra, mesFechamento)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validar novo data de prorrogação do pagamento e tambem saldo financeiro disponel antes do mes subsequente
    ''' </summary>
    ''' <param name="listaParcelas">Colecao de objetos</param>
    ''' <param name="mesSubsequente">Data primeira dia do mês subsequente ao mês de fechamento</param>
    ''' <param name="usuario">Usuario logado no sistema</param>
    ''' <returns>True quando executado com sucessso  False neste caso existe erro e apresente mensagem referente</returns>
    ''' <remarks></remarks>
    Private Function ValidarParcelasProrrogarDtPgto(listaParcelas As List(Of DadosParcelaProc), mesSubsequente As Date, usuario As String) As ResultadoExecucao
        Try
            Dim mensagemRetorno As String = String.Empty
            Dim resultadoExecucao As ResultadoExecucao = New ResultadoExecucao
            Dim novaDtProrrogacaoParcela As Date
            Dim gerFinanceiro As GerFinanceiro = New GerFinanceiro
            Dim gerDesembolso As GerDesembolso = New GerDesembolso
            Dim total As Double
            Dim mensagemLog As String = String.Empty

            resultadoExecucao.Sucesso = True
            ' An empty list is a success with no messages.
            If (listaParcelas.Count = 0) Then
                Return resultadoExecucao
            End If

            'Verifico se existe mês subsequente apenas o mês de fechamento para a obra é menor que 12 é validado no método ValidarMesSubsequente()
            If (mesSubsequente = Nothing) Then
                ' A Date compared with Nothing is compared with its default value. The caller
                ' therefore signals that no month remains open by passing the default date.
                mensagemRetorno = "Todos os meses da obra serão fechados. Assim não terá mês disponível para efetuar a prorrogação do pagamento das parcelas. " & vbNewLine &
                                  "Empresa = " & listaParcelas.First().Empresa & " - " & DescEmpresa & vbNewLine &
                                  "Obra: " & listaParcelas.First().Obra & " - " & DescObra & vbNewLine

                For Each itemLista In listaParcelas
                    mensagemRetorno &= If(mensagemRetorno <> "", ", ", "") & "Proc: " & itemLista.NumProcesso & " Parc: " & itemLista.NumParcela
                Next

                resultadoExecucao.Sucesso = False
                resultadoExecucao.Mensagem = mensagemRetorno
                Return resultadoExecucao
            End If

            ' Each installment is moved by the number of calendar-month boundaries between its
            ' payment date and mesSubsequente, and keeps its day. AddMonths clamps to the last day
            ' of the month, so a payment on the 31st moved one month from January lands on the
            ' 28th or 29th of February. If the result is earlier than today, today is used for the
            ' validation.
            For Each itemLista In listaParcelas
                'Faço a inclusão deste mês na data de pagamento para enviar a validação de alterar data de prorrogação do pagamento
                novaDtProrrogacaoParcela = itemLista.DataPagamento.AddMonths(DateDiff(DateInterval.Month, itemLista.DataPagamento, mesSubsequente))

                'Verifica se nova data esta menor que a data de hoje
                If (novaDtProrrogacaoParcela < Date.Today) Then
                    'Se menor atribui data de HOJE
                    novaDtProrrogacaoParcela = Date.Today
                End If

                ' Limpa a mensagem anterior se tiver
                resultadoExecucao.LimparMensagem()

                ' resultadoExecucao is replaced by each validation result. Failures are collected
                ' in mensagemRetorno, so every installment is still validated and all failures are
                ' reported together.
                resultadoExecucao = gerFinanceiro.ValidarAlteracaoDataProrrogacaoParcela(itemLista.Empresa, itemLista.Obra, itemLista.NumProcesso, itemLista.NumParcela, novaDtProrrogacaoParcela, usuario)
                If (Not resultadoExecucao.Sucesso) Then
                    mensagemRetorno &= resultadoExecucao.Mensagem & vbNewLine & "Empresa = " & itemLista.Empresa & " - " & DescEmpresa & vbNewLine & "Obra: " & itemLista.Obra & " - " & DescObra & vbNewLine & "Processo: " & itemLista.NumProcesso & " Parcela: " & itemLista.NumParcela & vbNewLine & vbNewLine
                End If

                ' The total also counts installments whose validation failed, but it is only used
                ' when none failed.
                total += itemLista.ValorParcela
                mensagemLog &= If(mensagemLog <> "", ", ", "") & "Proc: " & itemLista.NumProcesso & " Parc: " & itemLista.NumParcela
            Next

            'Faço a validação de pagamento e tb o limitador de fluxo financeiro por mes
            If (String.IsNullOrEmpty(mensagemRetorno) AndAlso total > 0) Then
                ' The disbursement check runs once, for the sum of all listed installments against
                ' the next month given as "MM/yyyy" text. It runs only when no installment failed
                ' and the sum is positive.
                resultadoExecucao = gerDesembolso.VerificarDesembolsoObra(listaParcelas.First().Empresa, listaParcelas.First().Obra, Date.Parse(mesSubsequente).ToString("MM/yyyy"), total)
                If Not resultadoExecucao.Sucesso Then
                    mensagemRetorno &= resultadoExecucao.Mensagem & vbNewLine & "Empresa = " & listaParcelas.First().Empresa & " - " & DescEmpresa & vbNewLine & "Obra: " & listaParcelas.First().Obra & " - " & DescObra & vbNewLine & mensagemLog
                End If
            End If

            ' After the loop, resultadoExecucao holds only the last validation or the disbursement
            ' check. Any collected message therefore decides the outcome here.
            If (Not String.IsNullOrEmpty(mensagemRetorno)) Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.LimparMensagem()
                resultadoExecucao.AddMensagem("Não será possível prorrogar a data de pagamento das parcelas listadas.")
                resultadoExecucao.AddMensagem(mensagemRetorno)
            End If

            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fazer a prorrogação para o mês subsequente dos processos com confirmação de entrega ou não porém que estão no mês do fechamento.
    ''' </summary>
    ''' <param name="listaParcelas"></param>
    ''' <param name="mesFechamento"></param>
    ''' <param name="mesSubsequente"></param>
    ''' <param name="moedaAtiva"></param>
    ''' <param name="usuario"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ProrrogarApropriarCustoDtPgtoProcessos(listaParcelas As List(Of DadosParcelaProc),
                                                            mesFechamento As Date, mesSubsequente As String, moedaAtiva As String, usuario As String) As ResultadoExecucao
        Try
            Dim resultadoExecucao As ResultadoExecucao = New ResultadoExecucao
            Dim siaprov As GerSiAprov = New GerSiAprov
            Dim novaDtProrrogacaoParcela As Date
            Dim gerFinanceiro As GerFinanceiro = New GerFinanceiro
            Dim log As StringBuilder = New StringBuilder
            Dim logBanco As String = String.Empty
            Dim chaveComentario As String = String.Empty
            Dim gerAnexo As GerAnexo = New GerAnexo
            Dim gerProcessoPagamento As GerProcessoPagamento = New GerProcessoPagamento
            Dim apropriacao As ApropriacaoDataPagamento = New ApropriacaoDataPagamento
            Dim listaDadosParcelaProc As List(Of DadosParcelaProc)
            Dim mensagensProrrogacao As List(Of String) = New List(Of String)

            resultadoExecucao.Sucesso = True
            ' An empty list is a success, and nothing is moved.
            If (listaParcelas.Count = 0) Then
                Return resultadoExecucao
            End If
            ' Only installments paid up to mesFechamento are moved. The cache key lists each
            ' process once as "Empresa-Obra/NumProcesso": two installments of process 25 in obra
            ' OB1 of empresa 1 give a single "1-OB1/25".
            listaDadosParcelaProc = listaParcelas.Where(Function(pp) pp.DataPagamento <= mesFechamento).ToList()
            apropriacao.MontarCacheApropriacaoCusto(String.Join(",", listaDadosParcelaProc.[Select](Function(x) $"{x.Empresa}-{x.Obra}/{x.NumProcesso}").Distinct()))
            For Each itemLista In listaDadosParcelaProc
                'Faço o processamento da apropriacao de custo
                novaDtProrrogacaoParcela = itemLista.DataPagamento.AddMonths(DateDiff(DateInterval.Month, itemLista.DataPagamento, Date.Parse(mesSubsequente)))
                ' The same ApropriacaoDataPagamento instance is used for every installment, so the
                ' cache built above stays in use. Only its lists are reset for each installment.
                apropriacao.InicializarListas()
                ' The cost is adjusted before the date changes. On failure the method returns
                ' before AtualizacoesDataProrrogacaoParcela, so this installment keeps its date,
                ' while installments handled earlier in this loop stay moved.
                resultadoExecucao = apropriacao.AjustarCustoApropriacaoDtPgto(itemLista.Empresa, itemLista.Obra, itemLista.DataPagamento, novaDtProrrogacaoParcela, itemLista.TipoDocumento = 3,
            itemLista.NumProcesso, itemLista.NumParcela, itemLista.ValorParcela, moedaAtiva, usuario,,, True)

                If Not resultadoExecucao.Sucesso Then
                    resultadoExecucao.AddMensagem($"Processo: {itemLista.NumProcesso} Parcela: {itemLista.NumParcela}")

                    Return resultadoExecucao
                End If

                'Faco a prorrogação
                gerFinanceiro.AtualizacoesDataProrrogacaoParcela(itemLista.Empresa, itemLista.Obra, itemLista.NumProcesso, itemLista.NumParcela, novaDtProrrogacaoParcela, itemLista.TipoDocumento, usuario)

                'Preencher o log
                log.Clear()
                log.Append("O campo Data de Prorrogação da parcela foi alterado.")
                ' Append above adds no line break, so this text continues the same line. log is
                ' cleared for each installment, so each comment written below carries only the
                ' entry of its own installment.
                log.AppendLine($"Valor antigo: `{itemLista.DataPagamento}`. Novo valor: `{novaDtProrrogacaoParcela}`")
                log.AppendLine("".ToString().PadLeft(40, Convert.ToChar("-")))

                logBanco = $"Campo alterado na parcela pelo Fechamento de mês automático/Transferência de custo e apropriação de custo de processos sem confirmação de entrega: - Identificação: processo {itemLista.NumProcesso}, Obra {itemLista.Obra}, parcela {itemLista.NumParcela}" & vbNewLine & vbNewLine
                ' The comment and the link update below use the same uppercase key, e.g. "PROCESSO
                ' 25-OB1".
                chaveComentario = $"PROCESSO {itemLista.NumProcesso}-{itemLista.Obra}".ToUpper()
                gerAnexo.InserirComentario(GerAnexo.TipoComentario.Processo, chaveComentario, logBanco + log.ToString, DateTime.Now, usuario.ToUpper, itemLista.Empresa, Nothing, GerAnexo.TipoSelecaoComentario.Todos, Nothing)
                gerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, chaveComentario, itemLista.Empresa, True)

                mensagensProrrogacao.Add($"O campo Data de Prorrogação da parcela {itemLista.NumParcela} foi alterado.")
                mensagensProrrogacao.Add("Empresa: " & itemLista.Empresa & " - " & DescEmpresa)
                mensagensProrrogacao.Add("Obra: " & itemLista.Obra & " - " & DescObra)
                mensagensProrrogacao.Add($"Processo: {itemLista.NumProcesso}")
                mensagensProrrogacao.Add($"Valor antigo: `{itemLista.DataPagamento}`. Novo valor: `{novaDtProrrogacaoParcela}`")

            Next

            'Validar o custo e desembolso apos prorrogação e apropriacao
            For Each itemLista In (From dp In listaParcelas Where dp.DataPagamento <= CDate(mesSubsequente))

                ' The filter reads the payment dates held in the list, which the loop above did
                ' not update, so installments are selected by their original date. A process with
                ' several installments is processed once per installment.
                apropriacao = New ApropriacaoDataPagamento()
                apropriacao.ProcessoVinculado = False
                apropriacao.AtualizarAcrescDescApropDataPagamento(itemLista.Empresa, itemLista.Obra, itemLista.NumProcesso, moedaAtiva, usuario)

                ' Stops at the first process that fails. Date and cost changes made in the loop
                ' above are not undone here.
                resultadoExecucao = gerProcessoPagamento.ValidarCustoDesembolsoDataPgtoProcesso(itemLista.Empresa, itemLista.Obra, itemLista.NumProcesso, False)
                If Not resultadoExecucao.Sucesso Then
                    resultadoExecucao.AddMensagem($"Processo: {itemLista.NumProcesso} Parcela: {itemLista.NumParcela}")

                    Return resultadoExecucao
                End If


            Next

            ' Success is reported only once every selected process has passed validation.
            mensagensProrrogacao.ForEach(Sub(m) resultadoExecucao.AddMensagem(m))
            resultadoExecucao.Sucesso = True
            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Preparar os valores para prepar custo de transferencia apropriar e prorrogar processos do mes do fechamento com parcelas pendente com qtde
    ''' </summary>
    ''' <param name="mesSubSequente"></param>
    ''' <remarks></remarks>
    Private Function PreparaValoresTransferirProcApropDtPgto(
                                            mesSubSequente As String) As ResultadoExecucao
        Dim resultadoExecucao As ResultadoExecucao = New ResultadoExecucao
        Dim listaDadosParcelaProc = New List(Of DadosParcelaProc)
        Dim novaDtProrrogacaoParcela As Date
        Dim apropriacao As ApropriacaoDataPagamento = New ApropriacaoDataPagamento
        Try
            resultadoExecucao.Sucesso = True
            If (ListaParcelasProrrogacao.Count = 0) Then
                Return resultadoExecucao
            End If

            ' Uses the list accumulated by CarregarListasProcessoSemConfirmacaoQ, limited to
            ' installments dated up to mesSubSequente. An installment already in that month gets a
            ' shift of zero months.
            listaDadosParcelaProc = ListaParcelasProrrogacao.Where(Function(pp) pp.DataPagamento <= CDate(mesSubSequente)).ToList()
            apropriacao.MontarCacheApropriacaoCusto(String.Join(",", listaDadosParcelaProc.[Select](Function(x) $"{x.Empresa}-{x.Obra}/{x.NumProcesso}").Distinct()))

            For Each itemLista In listaDadosParcelaProc
                'Faço o processamento da apropriacao de custo
                novaDtProrrogacaoParcela = itemLista.DataPagamento.AddMonths(DateDiff(DateInterval.Month, itemLista.DataPagamento, Date.Parse(mesSubSequente)))
                apropriacao.InicializarListas()
                ' Only the cost is adjusted here. Payment dates are not changed and no comment is
                ' written.
                resultadoExecucao = apropriacao.AjustarCustoApropriacaoDtPgto(itemLista.Empresa, itemLista.Obra, itemLista.DataPagamento, novaDtProrrogacaoParcela, itemLista.TipoDocumento = 3, itemLista.NumProcesso, itemLista.NumParcela, itemLista.ValorParcela,,,, True, True)
                If Not resultadoExecucao.Sucesso Then
                    Return resultadoExecucao
                End If
            Next
            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Metodo montar a colecao de objetos do tipo DadosParcelas com os dados que contenham os processos que estão com dta prorrogação no mês do fechamento
    ''' </summary>
    ''' <param name="dadosObra">Dados da obra e empresa</param>
    ''' <param name="mesFechamento">Mês que está sendo fechado</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function MontarListaProcPendenteConfQApropCustoDtPgto(dadosObra As DadosObraFecharMes, mesFechamento As Date) As List(Of DadosParcelaProc)
        Dim dtProcessosPendentesConfirmacaoQ As Repositorio.Dados_Proc = New Repositorio.Dados_Proc
        Dim listaParcelas As List(Of DadosParcelaProc) = New List(Of DadosParcelaProc)
        Try
            dtProcessosPendentesConfirmacaoQ = ConsultarProcPendentesConfQApropCustoDtPgto(dadosObra.Empresa, dadosObra.Obra, mesFechamento)
            While Not dtProcessosPendentesConfirmacaoQ.DefaultView.EOF
                ' Compared as "MM/yyyy" text, so only rows paid in the closing month and year
                ' pass, whatever the day or time. MesFechamento is set to the closing month so
                ' that filters on it select these rows.
                If CDate(dtProcessosPendentesConfirmacaoQ.DefaultView.Fields("DtPagParc_Proc").Value).ToString("MM/yyyy") = mesFechamento.ToString("MM/yyyy") Then
                    listaParcelas.Add(New DadosParcelaProc() With {
                    .Empresa = CShort(dtProcessosPendentesConfirmacaoQ.DefaultView.Fields("Empresa_Proc").Value),
                    .Obra = CStr(dtProcessosPendentesConfirmacaoQ.DefaultView.Fields("Obra_proc").Value),
                    .NumProcesso = CInt(dtProcessosPendentesConfirmacaoQ.DefaultView.Fields("Num_Proc").Value),
                    .NumParcela = CInt(dtProcessosPendentesConfirmacaoQ.DefaultView.Fields("NumParc_Proc").Value),
                                        .ValorParcela = CDbl(dtProcessosPendentesConfirmacaoQ.DefaultView.Fields("ValorParc_Proc").Value),
                                        .DataVencimento = CDate(dtProcessosPendentesConfirmacaoQ.DefaultView.Fields("DtVencParc_Proc").Value),
                                        .DataPagamento = CDate(dtProcessosPendentesConfirmacaoQ.DefaultView.Fields("DtPagParc_Proc").Value),
                                        .TipoDocumento = CByte(dtProcessosPendentesConfirmacaoQ.DefaultView.Fields("TipoDoc_Proc").Value),
                                        .MesFechamento = mesFechamento
                                        })
                End If
                ' Without MoveNext the loop never reaches EOF.
                dtProcessosPendentesConfirmacaoQ.DefaultView.MoveNext()
            End While
            Return listaParcelas
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Metodo montar a colecao de objetos do tipo DadosParcelas com os dados que contenham os processos que não possuem confirmação Q ou validação de pgto
    ''' </summary>
    ''' <param name="dadosObra">Dados da obra e empresa</param>
    ''' <param name="mesFechamento">Mês que está sendo fechado</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function MontarListaProcessosPendentesConfirmacaoQ(dadosObra As DadosObraFecharMes, mesFechamento As Date) As List(Of DadosParcelaProc)
        Dim dtProcessosPendentesConfirmacaoQ As Repositorio.Dados_Proc = New Repositorio.Dados_Proc
        Dim listaParcelas As List(Of DadosParcelaProc) = New List(Of DadosParcelaProc)
        Try
            dtProcessosPendentesConfirmacaoQ = ConsultarProcessosPendentesConfirmacaoQ(dadosObra.Empresa, dadosObra.Obra, mesFechamento)
            While Not dtProcessosPendentesConfirmacaoQ.DefaultView.EOF
                ' ValorParcela comes from ValPagar here, not from ValorParc_Proc as in
                ' MontarListaProcPendenteConfQApropCustoDtPgto. Status, Adiantamento and
                ' CodDepartamento are filled only here, and PreencheParcela reads them. A null
                ' CodDepartamento becomes an empty string, while a null in any other converted
                ' column throws.
                listaParcelas.Add(New DadosParcelaProc() With {
                    .Empresa = CShort(dtProcessosPendentesConfirmacaoQ.DefaultView.Fields("Empresa_Proc").Value),
                    .Obra = CStr(dtProcessosPendentesConfirmacaoQ.DefaultView.Fields("Obra_proc").Value),
                    .NumProcesso = CInt(dtProcessosPendentesConfirmacaoQ.DefaultView.Fields("Num_Proc").Value),
                    .NumParcela = CInt(dtProcessosPendentesConfirmacaoQ.DefaultView.Fields("NumParc_Proc").Value),
                                        .ValorParcela = CDbl(dtProcessosPendentesConfirmacaoQ.DefaultView.Fields("ValPagar").Value),
                                        .DataVencimento = CDate(dtProcessosPendentesConfirmacaoQ.DefaultView.Fields("DtVencParc_Proc").Value),
                                        .DataPagamento = CDate(dtProcessosPendentesConfirmacaoQ.DefaultView.Fields("DtPagParc_Proc").Value),
                                        .TipoDocumento = CByte(dtProcessosPendentesConfirmacaoQ.DefaultView.Fields("TipoDoc_Proc").Value),
                                        .Status = CByte(dtProcessosPendentesConfirmacaoQ.DefaultView.Fields("StatusParc_proc").Value),
                                        .Adiantamento = CBool(dtProcessosPendentesConfirmacaoQ.DefaultView.Fields("Adiantamento_ProcPar").Value),
                                        .CodDepartamento = If(IsDBNull(dtProcessosPendentesConfirmacaoQ.DefaultView.Fields("CodDepartamento_ProcPar").Value), "", dtProcessosPendentesConfirmacaoQ.DefaultView.Fields("CodDepartamento_ProcPar").Value),
                                        .MesFechamento = mesFechamento
                                        })
                dtProcessosPendentesConfirmacaoQ.DefaultView.MoveNext()
            End While
            Return listaParcelas
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
