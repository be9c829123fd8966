' Receives bank-extract payments against financing contracts for sales and records audit entries
' for them. PreencherDadosBasicosRecebimento fills each simplified receipt's header.
' PodeReceberParcelasFinanciamento finds the sale's open financing installments, checks them,
' attaches them to the receipt and reserves them. RealizarRecebimentoFinanciamentoAssociativo then
' receives each receipt in its own transaction, collecting messages and audit INSERT text on the
' shared DTORecebimentoAssociativo. InserirExtratoAuditoriaRecebidas runs that text only after
' NumeroExtratoAuditoria and DataAuditoria are set on the same object.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.EnumeradoresBoleto
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.DTOs.Recebimento
Imports Talledex.UAU.Vendas.Enumeradores
Namespace Gerenciadores
Partial Public Class GerRecebimento

#Region "Recebimento de financiamento associativo"

    ''' <summary>
    ''' Loops over the receipts and gives each a single electronic credit for its net value. It
    ''' distributes the value over the installments and calls RealizarRecebimento. One receipt
    ''' failing only adds a not-received message and the loop moves on; everything is accumulated on
    ''' the ByRef recebimento.
    ''' </summary>
    Public Sub RealizarRecebimentoFinanciamentoAssociativo(ByRef recebimento As DTORecebimentoAssociativo, ExcluirBoletos As Boolean)
        Dim resultadoExec As New ResultadoExecucao With {.Sucesso = False}
        Dim credEletro As DTOCreditoEletronico
        Dim formaPagamento As DTOFormaPagamento
        Dim assistenteRecebimento As DTOAssistenteRecebimento
        Dim mensagem As New StringBuilder
        ' Appended after every message block so that each receipt's entry is visually separated in
        ' the received and not-received lists.
        Dim separador As String = "-----------------------------------------------------------------------------------------------------------------------"
        Dim extratoAuditoria As String = String.Empty
        ' Thread-wide transaction manager, used for the per-receipt transactions inside the loop
        ' and again by the Catch rollback.
        Dim transactionMgr As TransactionMgr = TransactionMgr.ThreadTransactionMgr

        Try

            ' An empty list returns at once, so no boletos are deleted even when ExcluirBoletos is
            ' True.
            If recebimento.Recebimentos.Count < 1 Then
                Exit Sub
            End If

            ' Receipts whose ContratoFinanciamento is null or empty are skipped without any
            ' message.
            Dim recebimentosFin As List(Of DTORecebimentoSimplificado) = recebimento.Recebimentos.Where(Function(x) Not String.IsNullOrEmpty(x.ContratoFinanciamento)).ToList

            For Each recebimentoFin As DTORecebimentoSimplificado In recebimentosFin

                ' NumControle is fixed at 1 because each form of payment carries exactly this one
                ' credit.
                credEletro = New DTOCreditoEletronico With {
                    .NumControle = 1,
                    .QuemRecebeu = recebimentoFin.UsuarioLogado,
                    .DataRecebimento = recebimentoFin.DataRecebimento,
                    .Valor = recebimentoFin.ValorLiquidoRecebido
                }

                formaPagamento = New DTOFormaPagamento
                formaPagamento.AdicionarCredEletro(credEletro)

                assistenteRecebimento = New DTOAssistenteRecebimento
                ' The assistant built from the receipt supplies TipoRecebimento and Parcelas,
                ' which every following step adjusts in place.
                assistenteRecebimento = PreencheDTOAssistenteRecebimento(recebimentoFin)

                ' Only these two receipt types redistribute values here; any other type keeps the
                ' installment values produced by PreencheDTOAssistenteRecebimento.
                Select Case assistenteRecebimento.TipoRecebimento
                    Case EnumeradoresVenda.TipoRecebimento.TotalParcelas
                        PreencheValoresRecebimentoTotalParc(assistenteRecebimento.Parcelas, False, recebimentoFin.ReceberResiduo)
                    Case EnumeradoresVenda.TipoRecebimento.ParteParcelas
                        ' For a partial receipt, the net received amount is spread across the
                        ' installments.
                        DistribuirParteParcela(assistenteRecebimento.Parcelas, recebimentoFin.ValorLiquidoRecebido)
                End Select

                ' Runs after the Select so that discount/surcharge and receipt percentage are
                ' computed from the values the distribution just set, all based on the same net
                ' amount.
                AtualizarParcelasComDescontoAcrescimo(assistenteRecebimento.Parcelas, assistenteRecebimento.TipoRecebimento, assistenteRecebimento.DataRecebimento, recebimentoFin.ValorLiquidoRecebido)

                AtualizaPorcRecParcela(assistenteRecebimento.Parcelas, assistenteRecebimento.TipoRecebimento, recebimentoFin.ValorLiquidoRecebido)

                assistenteRecebimento.NumControleFinanceiroVinculadoRecebimento = recebimentoFin.NumControleFinanceiroVinculadoRecebimento


                assistenteRecebimento.EhRecebimentoDeFinanciamentoAssociativo = True
                ' Reset per iteration so that a previous receipt's result and message text cannot
                ' leak into this one.
                resultadoExec = New ResultadoExecucao
                mensagem.Clear()

                ' Parcelas is filled by PodeReceberParcelasFinanciamento. When it is empty, the
                ' receipt fails without opening a transaction, and the header omits Obra/Venda
                ' because Parcelas(0) does not exist.
                If recebimentoFin.Parcelas.Count = 0 Then
                    mensagem.Append($"Empresa: {recebimentoFin.Empresa}, Banco: {recebimentoFin.Banco}, Conta: {recebimentoFin.Conta}, Data: {recebimentoFin.DataRecebimento.ToShortDateString}, Valor: {Format(recebimentoFin.ValorLiquidoRecebido, "Standard")}, Contrato financiamento: {recebimentoFin.ContratoFinanciamento}").AppendLine()
                    resultadoExec.Sucesso = False
                    resultadoExec.AddMensagem($"Não foram encontradas vendas para o recebimento.{vbNewLine}")
                Else
                    ' The first installment's Obra and contract number identify the sale in the
                    ' message.
                    mensagem.AppendFormat($"Empresa: {recebimentoFin.Empresa}, Banco: {recebimentoFin.Banco}, Conta: {recebimentoFin.Conta}, Data: {recebimentoFin.DataRecebimento.ToShortDateString}, Valor: {Format(recebimentoFin.ValorLiquidoRecebido, "Standard")}, Contrato financiamento: {recebimentoFin.ContratoFinanciamento}, Obra: {recebimentoFin.Parcelas(0).Obra}, Venda: {recebimentoFin.Parcelas(0).NumeroContrato}").AppendLine()

                    ' Each receipt gets its own transaction, so a failure rolls back only this
                    ' receipt; receipts committed earlier stay committed.
                    transactionMgr.BeginTransaction()
                    resultadoExec = RealizarRecebimento(assistenteRecebimento, formaPagamento)

                    If resultadoExec.Sucesso Then
                        transactionMgr.CommitTransaction()
                    Else
                        transactionMgr.RollbackTransaction()
                    End If
                End If

                If resultadoExec.Sucesso Then
                    recebimento.AdicionarMsgRecebidas(mensagem.ToString + separador + vbNewLine)

                    ' The audit INSERT text is stored, not executed, under the current
                    ' ChaveExtratoAuditoria; InserirExtratoAuditoriaRecebidas runs it later once
                    ' the audit number and date exist.
                    extratoAuditoria = RetornarInsertExtratoAuditoriaRecebidas(assistenteRecebimento)
                    recebimento.ParcelasRecebidasExtrato.Add(New DTORecebimentoParcelaAuditoriaExtrato() With {
                        .ChaveAuditoriaRecebidas = recebimento.ChaveExtratoAuditoria,
                        .InsertRecebidas = extratoAuditoria,
                        .ContratoFinanciamento = recebimentoFin.ContratoFinanciamento
                    })
                Else
                    ' The reason text comes from the result returned by RealizarRecebimento, or
                    ' from the no-sales message set above.
                    recebimento.AdicionarMsgNaoRecebidas(mensagem.ToString + "Motivo: " + resultadoExec.Mensagem + separador + vbNewLine)
                End If

                ' Receipt requests are collected only when the receipt succeeded and was committed.
                If resultadoExec.Sucesso AndAlso Not IsNothing(assistenteRecebimento.PedidoReceb) Then
                    ' Receipt requests accumulate across all receipts in the loop.
                    recebimento.PedidoRecebimento.AddRange(assistenteRecebimento.PedidoReceb)
                End If

            Next

            ' Runs once after the loop, whatever the individual outcomes, using the user of the
            ' first receipt in the unfiltered list.
            If ExcluirBoletos Then
                Using gerBoleto As New Boletos.GerBoleto
                    gerBoleto.ExcluiBoleto(recebimento.Recebimentos(0).UsuarioLogado, TipoBoleto.Venda)
                End Using
            End If

        Catch ex As Exception
            ' Rolls back whatever transaction is open, then rethrows with the original stack
            ' trace.
            transactionMgr.RollbackTransaction()
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds one INSERT ... SELECT per installment, concatenated into a single string.
    ''' ##DataAuditoria## and ##NumAuditoria## stay as placeholders until
    ''' InserirExtratoAuditoriaRecebidas replaces them. Num_ear is MAX+1 within the same audit date
    ''' and number under TABLOCKX: if rows 1 to 3 exist, the new row gets 4; with no rows, COALESCE
    ''' gives 0+1 = 1.
    ''' </summary>
    Private Function RetornarInsertExtratoAuditoriaRecebidas(recebimento As DTOAssistenteRecebimento) As String
        Dim insertExtrato As New StringBuilder
        Dim extratoRec As ExtratoAuditoriaRecebidas
        Try
            extratoRec = New ExtratoAuditoriaRecebidas

            For Each parcela As DTORecebimentoParcela In recebimento.Parcelas
                With insertExtrato
                    .AppendLine(" INSERT INTO ExtratoAuditoriaRecebidas ( ")
                    .AppendLine("	Num_ear, DataAudExa_ear, NumExa_ear, Empresa_ear, Obra_ear, NumVend_ear, NumParc_ear, ParcType_ear, Tipo_ear, ")
                    .AppendLine("   NumParcGer_ear, Valor_ear, DataVencimento_ear, DataRecebimento_ear) ")
                    .AppendLine(" SELECT COALESCE(MAX(Num_ear), 0) + 1 AS Contador, ##DataAuditoria## AS DataAudExa, ").AppendLine()
                    ' Text values have single quotes doubled, so an Obra of O'B becomes 'O''B';
                    ' numeric values are inserted unquoted.
                    .AppendFormat(" ##NumAuditoria##  AS NumExa, {0} AS Empresa, '{1}' AS Obra, ", recebimento.Empresa, Replace(parcela.Obra, "'", "''"))
                    ' ParcType is always written as the literal 'E'.
                    .AppendFormat(" {0} AS Venda, {1} AS Parcela, '{2}'  AS ParcType, ", parcela.NumVenda, parcela.NumParc, "E")
                    ' Str always uses a period as the decimal separator whatever the culture, for
                    ' example 1234.5 becomes " 1234.5" with a leading space, which keeps the SQL
                    ' numeric.
                    .AppendFormat(" '{0}'  AS TipoParc, {1}  AS ParcelaGeral, {2}  AS Valor, ", Replace(parcela.TipoParc, "'", "''"), parcela.NumParcGer, Str(parcela.ValorLiquidoRecebido))
                    .AppendFormat(" {0}  AS Vencimento, {1}  AS Recebimento ", MetodosGerais.FormatarDataBD(parcela.DataVencimento, False), MetodosGerais.FormatarDataBD(recebimento.DataRecebimento, False))
                    .AppendLine(" FROM ExtratoAuditoriaRecebidas WITH (TABLOCKX) ")
                    .AppendLine("WHERE DataAudExa_ear = ##DataAuditoria## ")
                    .AppendLine("AND NumExa_ear = ##NumAuditoria## ; ")
                End With
            Next

            Return insertExtrato.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Executes, one statement per stored entry, only the inserts saved under the current
    ''' ChaveExtratoAuditoria, after substituting NumeroExtratoAuditoria and the formatted
    ''' DataAuditoria. Both must be set before the call, or the placeholders resolve to whatever
    ''' those properties hold.
    ''' </summary>
    Public Sub InserirExtratoAuditoriaRecebidas(ByRef recebimento As DTORecebimentoAssociativo)

        Dim parcelasFiltradas As List(Of DTORecebimentoParcelaAuditoriaExtrato)
        Dim insert As String = String.Empty
        Dim extratoRec As ExtratoAuditoriaRecebidas
        With recebimento
            ' Entries stored under any other key are left out of this run.
            parcelasFiltradas = .ParcelasRecebidasExtrato.Where(Function(c) c.ChaveAuditoriaRecebidas = .ChaveExtratoAuditoria).ToList()
            extratoRec = New ExtratoAuditoriaRecebidas
        End With

        Try
            For Each parcela As DTORecebimentoParcelaAuditoriaExtrato In parcelasFiltradas
                insert = parcela.InsertRecebidas
                insert = insert.Replace("##NumAuditoria##", recebimento.NumeroExtratoAuditoria)
                insert = insert.Replace("##DataAuditoria##", MetodosGerais.FormatarDataBD(recebimento.DataAuditoria))
                extratoRec.ExecuteSql(insert)
            Next
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Joins the contract of every stored audit entry with "|", ignoring the audit key. Contracts A
    ''' and B give "A|B", the same contract received twice appears twice, and no entries give an
    ''' empty string.
    ''' </summary>
    Public Function RetornarContratosFinaciamentoRecebidos(recebimento As DTORecebimentoAssociativo) As String

        Dim contratos As String = String.Empty
        Try

            For Each parcela As DTORecebimentoParcelaAuditoriaExtrato In recebimento.ParcelasRecebidasExtrato
                contratos = contratos + parcela.ContratoFinanciamento + "|"
            Next

            If Not String.IsNullOrEmpty(contratos) Then
                ' Drops the trailing pipe left by the loop; the guard avoids Remove(-1) on an
                ' empty string.
                contratos = contratos.Remove(contratos.Length - 1)
            End If

            Return contratos
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns an empty string when the sale may be received; otherwise it returns a message block
    ''' or the validation text explaining why. Checks run in this order: open installments exist,
    ''' the amount does not exceed them, no installment is blocked, and the validation object
    ''' passes. Only then are the installments marked as separated.
    ''' </summary>
    Public Function PodeReceberParcelasFinanciamento(empresa As Short,
                                                     obra As String,
                                                     numVenda As Integer,
                                                     data As Date,
                                                     valorReceber As Double,
                                                     ByRef recebimentoSimplificado As DTORecebimentoSimplificado,
                                                     contratoFinanciamento As String,
                                                     banco As Short,
                                                     conta As String,
                                                     Optional empresaCli As Integer = 0) As String

        Dim parcelas As New List(Of DTORecebimentoParcela)
        Dim separador As String = "-----------------------------------------------------------------------------------------------------------------------"
        Dim mensagem As StringBuilder = New StringBuilder
        Dim motivoBloqueio As String = String.Empty
        Dim varRecebimento As String
        Dim anexos As New GerAnexo
        Dim numeroVerificacao As String

        Try

            ' The header is built first; each rejection appends sale details, a reason line and
            ' the separator.
            mensagem.AppendFormat($"Empresa: {empresa}, Banco: {banco}, Conta: {conta}, Data: {data.ToShortDateString}, Valor: {Format(valorReceber, "Standard")}, Contrato financiamento: {contratoFinanciamento}")

            parcelas = BuscarParcelasFinanciamento(empresa, obra, numVenda, data, recebimentoSimplificado.GerarResiduoDeCorrecao)

            'Excluindo parcelas que não estão em fase de recebimento
            parcelas = parcelas.Where(Function(x) x.StatusParc = 0).OrderBy(Function(c) c.Obra).ThenBy(Function(c) c.NumVenda).ThenBy(Function(c) c.DataVencimento).ThenBy(Function(c) c.NumParc).ToList()

            If parcelas.Count < 1 Then
                mensagem.AppendFormat($", Obra: {obra}, Venda: {numVenda}").AppendLine()
                mensagem.AppendLine($"Motivo: Não foi encontrada nenhuma parcela a receber categorizada como financiamento. As parcelas podem estar em fase de recebimento.")
                mensagem.AppendLine(separador)
                Return mensagem.ToString()
            End If

            ' Each sum is rounded to 2 places before subtracting. Principals of 1000.004 and 500
            ' give 1500.00; minus 20.00 in discounts gives 1480.00. A value of 1480.01 is
            ' rejected, while exactly 1480.00 is accepted.
            Dim valorTotalParc As Double = Math.Round(parcelas.Sum(Function(f) f.ValorPrincipal), 2) - Math.Round(parcelas.Sum(Function(f) f.ValorDescontoLanc), 2)

            If valorReceber > valorTotalParc Then
                mensagem.AppendFormat($", Obra: {obra}, Venda: {numVenda}, Valor da parcelas encontradas: {Format(valorTotalParc, "Standard")}").AppendLine()
                mensagem.AppendLine("Motivo: O valor do extrato é maior que o valor das parcelas que podem ser recebidas.")
                mensagem.AppendLine(separador)
                Return mensagem.ToString()
            End If

            ' From here on, rejections leave the installments attached to recebimentoSimplificado
            ' but not marked as separated.
            AdicionarParcelaNoRecebimento(parcelas, recebimentoSimplificado, Math.Round(valorReceber, 2))

            'Não será validado interdições mas sim, bloqueios
            For Each parcela As DTORecebimentoParcelaSimplificada In recebimentoSimplificado.Parcelas
                ' Key of the blocking occurrence: contract 12, installment 3, obra OB1, type P and
                ' general installment 5 give "PARCVENDA 12-3-OB1-P-5".
                varRecebimento = $"PARCVENDA {parcela.NumeroContrato}-{parcela.NumParc}-{parcela.Obra}-{parcela.TipoParc}-{parcela.NumParcGer}"

                ' Returns on the first blocked installment, appending the motivoBloqueio passed to
                ' the check.
                If Not anexos.ValidarRestOcorrenciaVinculo(GerAnexo.EnumOcorrenciaRestricao.BloqueiaRecebimentoDeParcela, varRecebimento, empresa, motivoBloqueio) Then

                    mensagem.AppendFormat($", Obra: {obra}, Venda: {numVenda}, Nº parcela: {parcela.NumParc}, Tipo: {parcela.TipoParc}, Nº parcela geral: {parcela.NumParcGer}").AppendLine()
                    mensagem.AppendLine($"Motivo: A parcela possui bloqueio.")
                    mensagem.AppendLine(motivoBloqueio)
                    mensagem.AppendLine(separador)
                    Return mensagem.ToString()

                End If
            Next

            'Verificar Objeto de validação de recebimentos
            Dim validacaoRec As Comp.Validacoes.Recebimentos = New Comp.Validacoes.Recebimentos()

            For Each parcela In recebimentoSimplificado.Parcelas
                ' The receipt date is passed as text in dd/MM/yyyy format.
                validacaoRec.AdicionarRecebimentos(recebimentoSimplificado.Empresa, parcela.Obra, parcela.NumeroContrato, parcela.NumParc,
                                      parcela.NumParcGer, parcela.TipoParc, String.Empty, $"{recebimentoSimplificado.DataRecebimento:dd/MM/yyyy}", String.Empty)
            Next

            numeroVerificacao = validacaoRec.ValidarRecebimentos(empresaCli)

            ' Any non-blank validation text is returned as is, without the header built in
            ' mensagem.
            If Not String.IsNullOrWhiteSpace(numeroVerificacao) Then
                Return numeroVerificacao
            End If

            'Atualiza parcelas que vão ser recebidas para não ser lançada em outro recebimento automático concorrente.
            For Each itemRec As DTORecebimentoParcelaSimplificada In recebimentoSimplificado.Parcelas
                ' Marks the installments with flag 1 only after every check has passed, so a
                ' concurrent automatic receipt does not pick them up.
                AtualizaParcelaSeparadaParaRecebimento(empresa, itemRec.Obra, itemRec.NumeroContrato, itemRec.NumParc, itemRec.NumParcGer,
                                                        itemRec.TipoParc, 1)
            Next

            Return String.Empty
        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Copies the arguments into the ByRef receipt DTO. DataCalculo equals the receipt date and
    ''' OrigemRecebimento is always Venda.
    ''' </summary>
    Public Sub PreencherDadosBasicosRecebimento(ByRef recebimentoSimplificado As DTORecebimentoSimplificado,
                                                empresa As Short,
                                                usuario As String,
                                                data As Date,
                                                banco As Short,
                                                conta As String,
                                                historicoPadrao As String,
                                                categMovFinPadrao As String,
                                                contratoFinanciamento As String,
                                                chaveAuditoria As String,
                                                valor As Double,
                                                gerarResiduoCorrecao As Boolean,
                                                antecipado As Boolean,
                                                Optional local As String = "")
        Try
            recebimentoSimplificado.Empresa = empresa
            recebimentoSimplificado.UsuarioLogado = usuario
            recebimentoSimplificado.DataRecebimento = data
            recebimentoSimplificado.DataCalculo = data
            recebimentoSimplificado.Antecipacao = antecipado
            recebimentoSimplificado.OrigemRecebimento = EnumeradoresVenda.OrigemRecebimento.Venda
            recebimentoSimplificado.Banco = banco
            recebimentoSimplificado.Conta = conta
            recebimentoSimplificado.HistContabil = historicoPadrao

            ' An empty category keeps whatever CategControleFinancDeposito the DTO already had.
            If Not String.IsNullOrEmpty(categMovFinPadrao) Then
                recebimentoSimplificado.CategControleFinancDeposito = categMovFinPadrao
            End If

            recebimentoSimplificado.ContratoFinanciamento = contratoFinanciamento
            recebimentoSimplificado.ChaveAuditoria = chaveAuditoria
            recebimentoSimplificado.ValorLiquidoRecebido = valor
            recebimentoSimplificado.GerarResiduoDeCorrecao = gerarResiduoCorrecao

            If Not String.IsNullOrEmpty(local) Then
                ' Only the exact, case-sensitive values "ProUAU" and "Auditoria" are mapped; any
                ' other text leaves LocalRecebimento unchanged.
                Select Case local
                    Case "ProUAU"
                        recebimentoSimplificado.LocalRecebimento = EnumeradoresVenda.LocalRecebimento.ProUau
                    Case "Auditoria"
                        recebimentoSimplificado.LocalRecebimento = EnumeradoresVenda.LocalRecebimento.Auditoria
                End Select
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

End Class
End Namespace
