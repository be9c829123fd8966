' Validates and rearranges installments (parcelas) of payment processes around their edition. Two
' checks return a ResultadoExecucao that fails when an installment is tied to an approved
' site-administration report or carries a DV approval. The other routines detach cheques, delete
' attachments and pending items keyed by a document string, and renumber discounts onto a target
' installment. Most routines build SQL text in a StringBuilder and send it as one batch through a
' repository's ExecuteSql, so statements run in the order they were appended.
' AtualizarDescontosManutencaoParcela calls ExcluirPendenciasAnexo for each discount before moving
' the discount rows. Every Catch only rethrows with Throw, which keeps the original stack trace.
Imports System.Text
Imports System.Math
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerFinanceiro

#Region "Métodos Públicos"

    ''' <summary>
    ''' Valida se o relatório de admin. da obra está aprovado para a parcela do processo ser liberada para edição .sloc.
    ''' </summary>
    Public Function ValidarRelAdmObra(listaParcelas As List(Of Parc_ProcInfo)) As ResultadoExecucao

        Dim repNotfisc_proc As New Notfisc_Proc
        Dim repRelAdmObraInfo As New GerRelAdmObra
        Dim resultado As New ResultadoExecucao
        Dim repEmpresa As New GerEmpresas
        Dim repObras As New GerObras
        Dim Mensagem As New StringBuilder

        Dim gerProcessoPagamento As New GerProcessoPagamento
        Dim tipoProcessoPagamento As Integer

        Try
            resultado.Sucesso = True

            ' Every installment is checked without stopping at the first match, so the message
            ' lists every approved report found, with one block of company, site and report number
            ' per installment.
            For Each parcela In listaParcelas

                tipoProcessoPagamento = gerProcessoPagamento.BuscarTipoProcessoPagamento(parcela.Empresa_proc, parcela.Obra_Proc, parcela.Num_Proc)

                ' Processes whose payment type is 3 are skipped entirely, so their installments
                ' never block edition here.
                If tipoProcessoPagamento <> 3 Then

                    repNotfisc_proc = repRelAdmObraInfo.BuscarRelAdmObraPorProcesso(parcela.Empresa_proc, parcela.Obra_Proc, parcela.Num_Proc, parcela.NumParc_Proc)

                    ' The approval query runs only when some report is linked to the installment;
                    ' an installment with no linked report passes.
                    If repNotfisc_proc.RowCount > 0 Then

                        repNotfisc_proc = repRelAdmObraInfo.ConsultarProcessoOUNFPossuiRelAdmObraAprovado(parcela.Empresa_proc, parcela.Obra_Proc, parcela.Num_Proc, parcela.NumParc_Proc)
                        If repNotfisc_proc.RowCount > 0 Then
                            Mensagem.AppendLine(String.Format("Empresa: {0} - {1}", parcela.Empresa_proc, repEmpresa.ConsultarDescricaoEmpresa(parcela.Empresa_proc)))
                            Mensagem.AppendLine(String.Format("Obra {0} - {1}", parcela.Obra_Proc, repObras.ConsultarDescricaoObra(parcela.Empresa_proc, parcela.Obra_Proc)))
                            ' Num_RelAdmObr is read from the current row of the approved-report
                            ' result.
                            Mensagem.AppendLine(String.Format("Relatório: {0}", repNotfisc_proc.GetColumn("Num_RelAdmObr")))
                            Mensagem.AppendLine()
                        End If

                    End If

                End If
            Next

            ' The builder stays empty unless an approved report was found, so its text doubles as
            ' the failure flag; with an empty list Sucesso stays True and no message is added.
            If Not String.IsNullOrEmpty(Mensagem.ToString) Then
                resultado.Sucesso = False
                resultado.AddMensagem(String.Format("A parcela do processo de pagamento está vinculado a um relatório de administração da obra que encontra-se aprovado. Verifique. {0} {1}", vbNewLine, Mensagem.ToString))
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Exclui a relação de uma parcela com o cheque emitido, caso o mesmo esteja vinculado.
    ''' </summary>
    Public Sub RemoverVinculoChequeEmissao(ByVal empresa As Short, ByVal processo As Integer, ByVal parcela As Integer)
        Dim sql As New StringBuilder
        Dim repCheqEmissao As New CheqEmissao

        Try
            ' The three key values are formatted directly into the SQL text to select the cheque
            ' rows of this company, process and installment.
            sql.AppendLine(String.Format(" SELECT * FROM CheqEmissao 
                          WHERE Empresa_chq = {0}
                         And NumProc_Chq = {1}
                         And NumParc_Chq = {2} ", empresa, processo, parcela))
            repCheqEmissao.loadDefaultView(sql.ToString)

            ' When no cheque references the installment, nothing is executed.
            If repCheqEmissao.RowCount > 0 Then
                ' Detaching sets process and installment to 0 instead of deleting the cheque, so
                ' the cheque row survives unlinked.
                sql.AppendLine(String.Format(" UPDATE CheqEmissao SET NumProc_Chq = 0, NumParc_Chq = 0 
                       WHERE Empresa_chq = {0}
                       And NumProc_Chq = {1}
                       And NumParc_Chq = {2} ", empresa, processo, parcela))
                repCheqEmissao.ExecuteSql(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Se a parcela estiver com a aprovação de DV, não deixa a mesma "entrar em modo de edição", retornando mensagem de erro.
    ''' </summary>
    ''' <param name="listaParcelas">Lista de parcelas a ser consultado</param>
    Public Function ValidarAprovacaoDVParcela(listaParcelas As List(Of Parc_ProcInfo)) As ResultadoExecucao
        Dim result As New ResultadoExecucao
        Dim repParc_Proc As New Parc_Proc
        Dim gerProcessoPagamento As New GerProcessoPagamento

        Try

            result.Sucesso = True

            ' Stops at the first installment found with a DV approval, so the message names only
            ' that one; installments absent from the table or whose StatusParc_proc is not 0 are
            ' passed over.
            For Each item In listaParcelas

                repParc_Proc = gerProcessoPagamento.ConsultarParcProcPorChave(item.Empresa_proc, item.Obra_Proc, item.Num_Proc, item.NumParc_Proc)

                If repParc_Proc.RowCount > 0 Then
                    If repParc_Proc.StatusParc_proc = 0 Then

                        ' Contains matches DV anywhere in Conf_Proc, and the whole Conf_Proc value
                        ' is quoted in the message.
                        If repParc_Proc.Conf_Proc.Contains("DV") Then
                            result.Sucesso = False
                            result.AddMensagem(String.Format("Não será possível dar manutenção na parcela {0} do processo {1}, pois a mesma está com aprovação de '{2}'.", item.NumParc_Proc, item.Num_Proc, repParc_Proc.Conf_Proc))
                            Return result
                        End If
                    End If
                End If

            Next

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Saves each measurement addition or discount in list order, one call per item; an exception
    ''' on one item stops the remaining ones.
    ''' </summary>
    Public Sub GravarAcresDescMedicao(listaAcresDescMedicao As List(Of AcresDescMedicaoInfo))
        Dim gerProcessoPagamento As New GerProcessoPagamento

        Try

            For Each acresDescMedicao In listaAcresDescMedicao
                gerProcessoPagamento.GravarAcresDescMedicao(acresDescMedicao)
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub ExcluirAnexosDescontosParcela(empresa As Short, obra As String, processo As Integer, parcela As Integer, chave As String)
        Dim repComentario As New Comentario
        Dim sql As New StringBuilder

        Try
            ' A nonzero company narrows the deletes: Comentario by Empresa_Com, and the
            ' questionnaire tables by the key suffixed with the company, e.g. chave 'ACRESDESC
            ' 5-1-2-OB1-10' with empresa 3 matches 'ACRESDESC 5-1-2-OB1-10-3'. With company 0
            ' every table is matched on the bare key.
            If empresa <> 0 Then
                ' Single quotes in chave are doubled so the value stays inside the SQL string
                ' literal.
                sql.AppendLine(String.Format("DELETE From Comentario Where Comentario.NumDoc_Com Like '{0}' AND Empresa_Com = {1}", Replace(chave, "'", "''"), empresa))
                sql.AppendLine(String.Format("DELETE FROM RespostasQuest WHERE RespostasQuest.IdentQuest_Resp LIKE '{0}-{1}'", Replace(chave, "'", "''"), empresa))
                sql.AppendLine(String.Format("DELETE FROM Questionario WHERE Questionario.Identificador_Quest LIKE '{0}-{1}'", Replace(chave, "'", "''"), empresa))
                sql.AppendLine(String.Format("DELETE FROM QuestionarioPocket WHERE QuestionarioPocket.Identificador_qtp LIKE '{0}-{1}'", Replace(chave, "'", "''"), empresa))
            Else
                sql.AppendLine(String.Format("DELETE From Comentario Where Comentario.NumDoc_Com Like '{0}'", Replace(chave, "'", "''")))
                sql.AppendLine(String.Format("DELETE FROM RespostasQuest WHERE RespostasQuest.IdentQuest_Resp LIKE '{0}'", Replace(chave, "'", "''")))
                sql.AppendLine(String.Format("DELETE FROM Questionario WHERE Questionario.Identificador_Quest LIKE '{0}'", Replace(chave, "'", "''")))
                sql.AppendLine(String.Format("DELETE FROM QuestionarioPocket WHERE QuestionarioPocket.Identificador_qtp LIKE '{0}'", Replace(chave, "'", "''")))
            End If


            ' All four deletes run as one batch through the Comentario repository.
            If Not String.IsNullOrEmpty(sql.ToString) Then
                repComentario.ExecuteSql(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
            End If

            ' Pending items tied to the same key are removed afterwards, in their own batch.
            ExcluirPendenciasAnexo(empresa, chave)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub ExcluirPendenciasAnexo(empresa As Short, chave As String)
        Dim repPendencia As New Pendencia
        Dim listaPendencia As New List(Of PendenciaInfo)
        Dim repWorkFlow As New GerWorkFlow
        Dim repGerPendencia As New GerPendencia
        Dim repAnexo As New GerAnexo
        Dim sql As New StringBuilder

        Try
            If empresa <> 0 Then
                ' Pending items are looked up by document number, with the company filter only
                ' when empresa is nonzero, mirroring the branch in ExcluirAnexosDescontosParcela.
                repPendencia.loadDefaultView(($"SELECT * FROM Pendencia Where NumDoc_pen Like '{Replace(chave, "'", "''")}' AND Empresa_pen = {empresa}"))
            Else
                repPendencia.loadDefaultView(($"SELECT * FROM Pendencia Where NumDoc_pen Like '{Replace(chave, "'", "''")}' "))
            End If

            listaPendencia = repPendencia.GetToList(Of PendenciaInfo)

            ' For each pending item, statements generated by the workflow, pending and attachment
            ' managers are appended in this order: unlink from the workflow step, delete its
            ' observation, delete the item, delete its temporary copy, update attachment links.
            For Each item In listaPendencia

                sql.AppendLine(repWorkFlow.GerarSqlParaRemoverVinculoPendenciaComPassoWorkFlowPend(item.QuemR_Pen, item.QdoL_pen, item.Num_pen))
                sql.AppendLine(repGerPendencia.GerarSqlParaExcluirObservacaoDaPendencia(item.Num_pen, item.QdoL_pen, item.QuemR_Pen, 0))
                sql.AppendLine(repGerPendencia.GerarSqlParaExcluirPendenciaPorChave(item.Num_pen, item.QdoL_pen, item.QuemR_Pen))
                sql.AppendLine(repGerPendencia.GerarSqlParaExcluirPendenciaTemporaria(item.Num_pen, item.QdoL_pen, item.QuemR_Pen))
                ' The document number for the attachment update is read, trimmed, from the
                ' NumDoc_pen field of the loaded recordset, while the company comes from the list
                ' item.
                sql.AppendLine(repAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Pendencia, Trim(CStr(CType(repPendencia.DefaultView, UAUADODB.RecordsetClass).Fields(item.ColumnNames.NumDoc_pen).Value)), CStr(item.Empresa_pen), False))

            Next


            ' Nothing runs when no pending item matched.
            If Not String.IsNullOrEmpty(sql.ToString) Then
                repPendencia.ExecuteSql(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub AtualizarDescontosManutencaoParcela(numParcela As Integer, listaParcelas As List(Of Parc_ProcInfo), procVinculado As Boolean, parcelaSimulada As Parc_ProcInfo, contrato As Integer, medicao As Integer)
        Dim repAcrescDesc_Proc As New AcrescDesc_Proc
        Dim repAcresDescMedicao As New AcresDescMedicao

        Dim listaAcrescDesc_ProcInfo As New List(Of AcrescDesc_ProcInfo)
        Dim listaAcresDescMedicaoInfo As New List(Of AcresDescMedicaoInfo)
        Dim listaParcProcMedicao As New List(Of ParcProcMedicaoInfo)
        Dim gerProcessoPagamento As New GerProcessoPagamento

        Dim sql As New StringBuilder
        Dim chavePendencia As String
        Dim numSeq As Integer

        Try

            ' An empty list returns at once, before listaParcelas(0) is read in the measurement
            ' pass below.
            If listaParcelas.Count = 0 Then
                Exit Sub
            End If

            'Parcela Normal - Anexos de Descontos
            numSeq = 1
            ' Installments are sorted by company, site, process and installment so that numSeq
            ' hands out the new discount numbers in a fixed order across all of them.
            For Each parcela In listaParcelas.OrderBy(Function(x) x.Empresa_proc).ThenBy(Function(x) x.Obra_Proc).ThenBy(Function(x) x.Num_Proc).ThenBy(Function(x) x.NumParc_Proc)

                ' Only discounts with Tipo_acd = 1 are moved.
                repAcrescDesc_Proc.loadDefaultView(String.Format("SELECT * FROM AcrescDesc_Proc WHERE Empresa_acd = {0} AND Obra_acd = '{1}' AND NumProc_acd = {2} AND NumParc_acd = {3} AND Tipo_acd = 1 ", parcela.Empresa_proc, Replace(parcela.Obra_Proc, "'", "''"), parcela.Num_Proc, parcela.NumParc_Proc))
                listaAcrescDesc_ProcInfo = repAcrescDesc_Proc.GetToList(Of AcrescDesc_ProcInfo)

                For Each acrescDesc_ProcInfo In listaAcrescDesc_ProcInfo
                    ' The key has the same shape as the attachment documents of a discount, so
                    ' that discount's pending items are removed first; ExcluirPendenciasAnexo
                    ' executes immediately, while the UPDATEs built here wait for the batch below.
                    chavePendencia = String.Format("ACRESDESC {0}-{1}-{2}-{3}-{4}", acrescDesc_ProcInfo.Numero_acd, acrescDesc_ProcInfo.Tipo_acd, acrescDesc_ProcInfo.NumParc_acd, parcela.Obra_Proc, parcela.Num_Proc)
                    ExcluirPendenciasAnexo(acrescDesc_ProcInfo.Empresa_acd, chavePendencia)
                    ' Example: installments 2 and 3 of one process each hold discount 1; moved to
                    ' numParcela 5, they become installment 5 numbers -1 and -2, with their
                    ' attachments cleared.
                    sql.AppendLine(String.Format(" UPDATE AcrescDesc_Proc SET NumParc_acd = {0}, Numero_Acd = {1}, Anexos_Acd = NULL
                                      WHERE Empresa_acd = {2} 
                                      AND Obra_acd = '{3}' 
                                      AND NumProc_acd = {4} 
                                      AND NumParc_acd = {5} 
                                      AND Numero_Acd = {6}
                                      AND Tipo_acd = 1 ", numParcela, -numSeq, parcela.Empresa_proc, Replace(parcela.Obra_Proc, "'", "''"), parcela.Num_Proc, parcela.NumParc_Proc, acrescDesc_ProcInfo.Numero_acd))
                    numSeq = numSeq + 1
                Next

            Next

            ' New numbers are first written negated so no later update matches a row already
            ' moved; the sign is restored here once every row has been renumbered. Every row now
            ' sits under numParcela, so one statement per process is enough.
            For Each processo In listaParcelas.Select(Function(x) New With {Key x.Empresa_proc, Key x.Obra_Proc, Key x.Num_Proc}).Distinct()
                ' Key fields make the anonymous type compare by value, so Distinct yields one
                ' entry per company, site and process; continuing the example, -1 and -2 become 1
                ' and 2.
                sql.AppendLine(String.Format(" UPDATE AcrescDesc_Proc SET Numero_Acd = -Numero_Acd
                                      WHERE Empresa_acd = {0} 
                                      AND Obra_acd = '{1}' 
                                      AND NumProc_acd = {2} 
                                      AND NumParc_acd = {3} 
                                      AND Numero_Acd < 0
                                      AND Tipo_acd = 1 ", processo.Empresa_proc, Replace(processo.Obra_Proc, "'", "''"), processo.Num_Proc, numParcela))
            Next

            ' Both renumbering passes run in one batch, in the order appended.
            If Not String.IsNullOrEmpty(sql.ToString) Then
                repAcrescDesc_Proc.ExecuteSql(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
            End If

            'Medição
            'Verifica se possui medição vinculada pois o processo pode ser sem medição
            listaParcProcMedicao = gerProcessoPagamento.ConsultarParcProcMedicaoPorParcela(listaParcelas(0).Empresa_proc, listaParcelas(0).Num_Proc, listaParcelas(0).NumParc_Proc, contrato, medicao).GetToList(Of ParcProcMedicaoInfo)()
            ' The builder is cleared so the discount statements already executed are not sent
            ' again.
            sql.Clear()
            numSeq = 1
            ' Measurement links come only from the first installment's company, process and
            ' installment plus the given contract and measurement; an empty result skips this
            ' pass.
            For Each parcProcMedicao In listaParcProcMedicao.OrderBy(Function(x) x.Empresa_Proc).ThenBy(Function(x) x.Num_Proc).ThenBy(Function(x) x.NumParc_Proc)
                repAcresDescMedicao.loadDefaultView(String.Format("SELECT * FROM AcresDescMedicao WHERE Empresa_Acd = {0} AND Contrato_Acd = {1} AND CodMed_Acd = {2} AND NumProc_Acd = {3} AND NumParc_Acd = {4} AND Tipo_Acd = 1", parcProcMedicao.Empresa_Proc, parcProcMedicao.Contrato_Proc, parcProcMedicao.CodMed_Proc, parcProcMedicao.Num_Proc, parcProcMedicao.NumParc_Proc))
                listaAcresDescMedicaoInfo = repAcresDescMedicao.GetToList(Of AcresDescMedicaoInfo)

                For Each acresDescMedicao In listaAcresDescMedicaoInfo
                    ' Measurement discounts receive Num_Acd from 1 upward directly, without the
                    ' negative intermediate step used for AcrescDesc_Proc.
                    sql.AppendLine(String.Format("UPDATE AcresDescMedicao SET NumParc_Acd = {0}, Num_Acd = {1}
                                    WHERE Empresa_Acd = {2}
                                    AND NumProc_Acd = {3}
                                    AND Contrato_Acd = {4}
                                    AND CodMed_Acd = {5}
                                    AND NumParc_Acd = {6}
                                    AND Num_Acd = {7}
                                    AND Tipo_Acd = 1 ", numParcela, numSeq, parcProcMedicao.Empresa_Proc, parcProcMedicao.Num_Proc, parcProcMedicao.Contrato_Proc, parcProcMedicao.CodMed_Proc, parcProcMedicao.NumParc_Proc, acresDescMedicao.Num_Acd))

                    numSeq = numSeq + 1
                Next


            Next

            ' Nothing runs when no measurement discount was found.
            If Not String.IsNullOrEmpty(sql.ToString) Then
                repAcresDescMedicao.ExecuteSql(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
            End If

            ' When the process is linked, the simulated installment is handed on for the
            ' linked-discount update only after both batches have run.
            If procVinculado Then
                AtualizarDescontoVinculadoManutencaoParcela(parcelaSimulada)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

End Class
