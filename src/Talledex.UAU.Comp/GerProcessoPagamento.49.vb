' Queries and approval updates for payment processes and their installments. Three query helpers
' build SQL with String.Format, doubling single quotes in the obra text, and load the rows through
' ItensContrato.loadDefaultView. One helper also records each service/material type it returns in
' the shared _listaSequenciaAgrupamentoItemProcesso list, so a group's direct-billing value is
' returned once while that entry stays in the list. Approval runs in two steps:
' ValidaEstruturaDeAprovacaoEmissaoPagamentos checks the approval structure and can fill an
' AprovEmissao with pending out-of-sequence departments, then AprovarEmissaoPagamento writes or
' deletes approval rows inside the thread's transaction. Both the approve and reverse paths end in
' AlterarStatusEmissaoPagamento, which logs a comment and stores the installment's
' ConfEmissao_Proc.
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public Class GerProcessoPagamento

    ''' <summary>
    ''' Returns the contract items of the process's measurement that are also items of the process
    ''' and whose TipoServMat_Itens matches a type found among the process's items. The subquery
    ''' collects those types for company, process and obra. The outer query joins Dados_Proc,
    ''' ItensMedicao on the process's CodMed_Proc, and Itens_Proc, and GROUP BY removes the
    ''' duplicate rows these joins can produce.
    ''' </summary>
    Private Function RetornarItensMedicaoDoMesmoTipoPorProcesso(ByVal empresa As Integer, ByVal obra As String, ByVal numprocesso As Integer) As ItensContrato
        Dim sbQuery As New StringBuilder
        Dim rpItensContrato As New ItensContrato

        Try
            ' Placeholders {0} and {2} are used in both the subquery and the outer query, and
            ' numprocesso fills both {1} and {3}. Only the obra text is quoted and has its single
            ' quotes doubled, because the numeric arguments are formatted as numbers.
            sbQuery.AppendLine(String.Format("SELECT ic.Empresa_itens, ic.Contrato_itens, im.CodMed_Item, ic.Item_itens, ic.Serv_itens, ic.Descr_itens 
                              FROM ItensContrato ic 
		                           INNER JOIN Dados_Proc vw 
		                               ON  vw.Empresa_proc = ic.Empresa_itens
						                   AND vw.Contrato_Proc = ic.Contrato_itens
		                           INNER JOIN ItensMedicao im 
					                       ON im.Empresa_Item = ic.Empresa_itens
						                   AND im.Contrato_Item = ic.Contrato_itens
						                   AND im.CodMed_Item = vw.CodMed_Proc
								   INNER JOIN Itens_Proc Iproc
										ON Iproc.Empresa_item = vw.Empresa_proc
										  AND Iproc.ObraProc_Item = vw.Obra_Proc
										  AND Iproc.NumProc_Item = vw.Num_Proc
                                          AND Iproc.ItemContProc_Item = ic.Item_itens
                              WHERE ic.TipoServMat_Itens IN (SELECT ic.TipoServMat_Itens 
                                                               FROM Itens_Proc iproc 
				                                                      INNER JOIN Dados_Proc vw 
					                                                      ON vw.Empresa_proc = iproc.Empresa_item
						                                                      AND vw.Obra_Proc = iproc.ObraProc_Item
						                                                      AND vw.Num_Proc = iproc.NumProc_Item
				                                                      INNER JOIN ItensContrato ic 
					                                                      ON ic.Empresa_itens = iproc.Empresa_item 
						                                                      AND ic.Contrato_itens = vw.Contrato_Proc
						                                                      AND ic.Item_itens = iproc.ItemContProc_Item
                                                               WHERE iproc.Empresa_item = {0}
	                                                               AND iproc.NumProc_Item = {1}
	                                                               AND iproc.ObraProc_Item = '{2}')
                              AND vw.Num_Proc = {3}
                              AND vw.Empresa_proc = {0}
                              AND vw.Obra_Proc = '{2}'
                              GROUP BY ic.Empresa_itens, ic.Contrato_itens, im.CodMed_Item, ic.Item_itens, ic.Serv_itens, ic.Descr_itens", empresa, numprocesso, Replace(obra, "'", "''"), numprocesso))

            rpItensContrato.loadDefaultView(sbQuery.ToString)
            Return rpItensContrato
        Catch ex As Exception
            ' Throw without an argument rethrows the same exception and keeps its stack trace, so
            ' the Catch adds no handling of its own.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists the ItensCont_Item values of one measurement (empresa, contrato, medicao) whose total
    ''' is fully covered by direct billing, limited to the types present in the process. The CROSS
    ''' APPLY sums Valor_AdSiMed minus ValorExcedente_AdSiMed for each measurement item. It is an
    ''' aggregate without GROUP BY, so it yields one row even when there are no AdContSiMed rows,
    ''' and ISNULL turns that case into 0. Example: Total_Item 1500.00 with rows 1000 (no excedente)
    ''' and 600 (excedente 100) gives 1000 + 500 = 1500, and ROUND(1500 - 1500, 2) = 0 keeps the
    ''' item.
    ''' </summary>
    Private Function RetornarItensMedicaoZeradasComFaturamentoDireto(ByVal empresa As Integer, ByVal obra As String, ByVal numprocesso As Integer, ByVal contrato As Integer, ByVal medicao As Integer, sequenciaProcesso As Integer) As ItensContrato
        Dim sbQuery As New StringBuilder
        Dim rpItensContrato As New ItensContrato

        Try
            ' ROW_NUMBER numbers the repeated rows of each Ins_Item from 0, and {6} chooses the
            ' occurrence to match. A sequenciaProcesso of -1 becomes '>= 0' and matches all rows;
            ' 0 becomes '= 0' and also matches every Ins_Item; 1 becomes '= 1' and matches only
            ' Ins_Item values with at least two rows. The outer IN then keeps all measurement rows
            ' of each matched Ins_Item, not just that one occurrence. Placeholders {3}-{5} repeat
            ' {0}-{2} for the inner query.
            sbQuery.AppendLine(String.Format("select IM.ItensCont_Item
                                from ItensMedicao im
                                INNER JOIN ItensContrato ic
					                       ON im.Empresa_Item = ic.Empresa_itens
						                   AND im.Contrato_Item = ic.Contrato_itens
						                   AND im.ItensCont_Item = ic.Item_itens
                                cross APPLY (
	                                select sum(ad.Valor_AdSiMed - isnull(ad.ValorExcedente_AdSiMed, 0)) Valor_AdSiMed
	                                from AdContSiMed ad 
	                                where ad.Empresa_AdSiMed = im.Empresa_Item
	                                and ad.Contrato_AdSiMed = im.Contrato_Item
	                                and ad.CodMed_AdSiMed = im.CodMed_Item
	                                and ad.ItemContrato_AdSiMed = im.ItensCont_Item
                                ) ad
                                WHERE IM.Empresa_Item = {0}
                                AND IM.Contrato_Item = {1}
                                AND IM.CodMed_Item = {2}
                                and im.Ins_Item in (
		                            select m.Ins_Item 
		                            from (
			                            select m.Ins_Item, m.ItensCont_Item, ROW_NUMBER() over(partition by m.Ins_Item order by m.Ins_Item)-1 seq
			                            from ItensMedicao m 
			                            where m.Empresa_Item = {3}
			                            and m.Contrato_Item = {4}
			                            and m.CodMed_Item = {5}
		                            ) m 
		                            where m.seq {6}  /*Se o valor da sequencia for -1 deve pegar todos itens de medição zerados com o faturamento*/
	                            )
                                AND ic.TipoServMat_Itens IN (SELECT ic.TipoServMat_Itens 
                                                               FROM Itens_Proc iproc 
				                                                      INNER JOIN Dados_Proc vw 
					                                                      ON vw.Empresa_proc = iproc.Empresa_item
						                                                      AND vw.Obra_Proc = iproc.ObraProc_Item
						                                                      AND vw.Num_Proc = iproc.NumProc_Item
				                                                      INNER JOIN ItensContrato ic 
					                                                      ON ic.Empresa_itens = iproc.Empresa_item 
						                                                      AND ic.Contrato_itens = vw.Contrato_Proc
						                                                      AND ic.Item_itens = iproc.ItemContProc_Item
                                                               WHERE iproc.Empresa_item = {7}
	                                                               AND iproc.NumProc_Item = {8}
	                                                               AND iproc.ObraProc_Item = '{9}')
                                AND ROUND(im.Total_Item - ISNULL(ad.Valor_AdSiMed, 0), 2) = 0 ", empresa, contrato, medicao, empresa, contrato, medicao, If(sequenciaProcesso = -1, " >= 0", " = " & sequenciaProcesso), empresa, numprocesso, Replace(obra, "'", "''")))

            rpItensContrato.loadDefaultView(sbQuery.ToString)
            Return rpItensContrato
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna o valor do faturamento direto de um item zerado de medição se caso o agrupamento não tenha sido tratado no processo.
    ''' </summary>
    Public Function RetornarValorFatDiretoItemZeradoPorAgrupamentoItemDoProcesso(ByVal empresa As Integer, ByVal contrato As Integer, ByVal medicao As Integer, ByVal codigoItemMedicao As Integer) As Double
        Dim sbQuery As New StringBuilder
        Dim rpItensContrato As New ItensContrato
        Try
            ' Sums the net direct billing of all zeroed items of the measurement that share the
            ' TipoServMat_Itens of contract item codigoItemMedicao. The correlated subquery reads
            ' that item's type, and grouping by a single filtered type leaves at most one row. The
            ' zero test is the same ROUND(Total_Item - net direct billing, 2) = 0 used above, and
            ' the outer ISNULL makes items with no AdContSiMed rows add 0.
            sbQuery.AppendLine(String.Format("select sum(ISNULL(ad.Valor_AdSiMed, 0)) Valor_AdSiMed, TipoServMat_Itens
                                from ItensMedicao im
                                INNER JOIN ItensContrato ic
					                        ON im.Empresa_Item = ic.Empresa_itens
					                        AND im.Contrato_Item = ic.Contrato_itens
					                        AND im.ItensCont_Item = ic.Item_itens
                                cross APPLY (
	                                select sum(ad.Valor_AdSiMed - isnull(ad.ValorExcedente_AdSiMed, 0)) Valor_AdSiMed
	                                from AdContSiMed ad 
	                                where ad.Empresa_AdSiMed = im.Empresa_Item
	                                and ad.Contrato_AdSiMed = im.Contrato_Item
	                                and ad.CodMed_AdSiMed = im.CodMed_Item
	                                and ad.ItemContrato_AdSiMed = im.ItensCont_Item
                                ) ad
                                WHERE IM.Empresa_Item = {0}
                                AND IM.Contrato_Item = {1}
                                AND IM.CodMed_Item = {2}
                                AND ic.TipoServMat_Itens = (SELECT TipoServMat_Itens  
                                                              FROM ItensContrato
					                                         WHERE im.Empresa_Item = ItensContrato.Empresa_itens
					                                           AND im.Contrato_Item = ItensContrato.Contrato_itens
											                   AND ItensContrato.Item_itens = {3}) 	       
                                AND ROUND(im.Total_Item - ISNULL(ad.Valor_AdSiMed, 0), 2) = 0 
	                        group by ic.TipoServMat_Itens", empresa, contrato, medicao, codigoItemMedicao))

            rpItensContrato.loadDefaultView(sbQuery.ToString)

            ' _listaSequenciaAgrupamentoItemProcesso works as a seen-set of types. The first call
            ' for a type adds the type and returns the sum, and later calls for any item of that
            ' type return 0. Example: items 3 and 5 share type X, whose sum is 800; the call for
            ' item 3 returns 800 and the call for item 5 returns 0. An empty result also returns
            ' 0.
            If rpItensContrato.RowCount = 0 OrElse _listaSequenciaAgrupamentoItemProcesso.Exists(Function(x) x = rpItensContrato.GetColumn("TipoServMat_Itens")) Then
                Return 0
            Else
                _listaSequenciaAgrupamentoItemProcesso.Add(rpItensContrato.GetColumn("TipoServMat_Itens"))
                Return CDbl(rpItensContrato.GetColumn("Valor_AdSiMed"))
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the EventoREINFProcessoPagamento rows for one paid installment, matched on all seven
    ''' key fields. Because of the INNER JOIN, rows are returned only when a ContasPagas row with
    ''' the same key exists. String keys are quoted with their single quotes doubled, numeric keys
    ''' are interpolated directly, and LoadSqlRecordset returns the result as an ADO Recordset.
    ''' </summary>
    Public Function ConsultarEventoREINFProcessoPagamentoEmContasPagas(ByVal empresaPag As Integer, ByVal obraProcPag As String, ByVal bancoProcPag As Integer, ByVal numProcPag As Integer, numParcPag As Integer, numChqPag As String, capPag As String) As Recordset
        Dim sb As New StringBuilder
        Dim rep As New EventoREINFProcessoPagamento
        Try
            sb.Append($"
                       SELECT  NumEvento_evtrp, ObraProcPag_evtrp, EmpresaPag_evtrp, BancoProcPag_evtrp, 
                               NumProcPag_evtrp, NumParcPag_evtrp, NumChqPag_evtrp, CapPag_evtrp
                       FROM  EventoREINFProcessoPagamento
                       INNER JOIN ContasPagas
						 ON EventoREINFProcessoPagamento.EmpresaPag_evtrp = ContasPagas.Empresa_pag 
							AND EventoREINFProcessoPagamento.ObraProcPag_evtrp = ContasPagas.ObraProc_Pag 
							AND EventoREINFProcessoPagamento.BancoProcPag_evtrp = ContasPagas.BancoProc_Pag 
							AND EventoREINFProcessoPagamento.NumProcPag_evtrp = ContasPagas.NumProc_Pag
							AND EventoREINFProcessoPagamento.NumParcPag_evtrp = ContasPagas.NumParc_Pag 
							AND EventoREINFProcessoPagamento.NumChqPag_evtrp = ContasPagas.NumChq_Pag 
							AND EventoREINFProcessoPagamento.CapPag_evtrp = ContasPagas.Cap_Pag                    
                       WHERE EmpresaPag_evtrp = {empresaPag}
                            AND ObraProcPag_evtrp = '{Replace(obraProcPag, "'", "''")}'
                            AND BancoProcPag_evtrp = {bancoProcPag}
                            AND NumProcPag_evtrp = {numProcPag}
                            AND NumParcPag_evtrp = {numParcPag}
                            AND NumChqPag_evtrp = '{Replace(numChqPag, "'", "''")}'
                            AND CapPag_evtrp = '{Replace(capPag, "'", "''")}'
                      ")
            Return rep.LoadSqlRecordset(sb.ToString())
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Logs a change of approval state for one installment and stores a new ConfEmissao_Proc. Two
    ''' inputs act separately here: acao decides whether an internal comment is written, and
    ''' statusEmissao is the value saved. When LoadByPrimaryKey finds no installment, the method
    ''' does nothing.
    ''' </summary>
    Private Sub AlterarStatusEmissaoPagamento(codigoEmpresa As Integer, codigoObra As String, numeroProcesso As Integer, numeroParcela As Integer, statusEmissao As Byte, usuarioLogado As String, acao As Byte)
        Try
            Dim repParcProc As New Parc_Proc
            Dim repParcProcInfo As New Parc_ProcInfo
            Dim gerAnexo As New GerAnexo
            Dim confEmissaoAtual As Byte = 0
            ' LoadByPrimaryKey takes company, installment, process and obra in that order, which
            ' differs from this method's parameter order.
            repParcProc.LoadByPrimaryKey(codigoEmpresa, numeroParcela, numeroProcesso, codigoObra)
            If repParcProc.RowCount > 0 Then
                confEmissaoAtual = repParcProc.ConfEmissao_Proc
                ' For a reversal (acao 0), any stored value except 2 is logged as if it were 1.
                ' Example: stored 0 and acao 0 give confEmissaoAtual 1, and since 1 <> 0 a comment
                ' "[1 - ...] para [0 - ...]" is written. With stored 2 the comment reads from 2 to
                ' 0.
                If acao = 0 And repParcProc.ConfEmissao_Proc <> 2 Then
                    confEmissaoAtual = 1
                End If
                If confEmissaoAtual <> acao Then

                    Dim msgcomentario As String = String.Format("Foi alterada a Aprovação do processo de pagamento de: [{0} - {1}] para [{2} - {3}].",
                                                              confEmissaoAtual, [Enum].GetName(GetType(StatusAprovacaoProcesso), CInt(confEmissaoAtual)),
                                                              CInt(acao), [Enum].GetName(GetType(StatusAprovacaoProcesso), CInt(acao))) & "Parcela: " & numeroParcela


                    ' The comment is keyed by the upper-cased text "PROCESSO <number>-<obra>",
                    ' marked as internal and as a group selection, and timestamped with Now.
                    gerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("PROCESSO " & numeroProcesso & "-" & codigoObra), msgcomentario, Now, usuarioLogado, codigoEmpresa, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
                End If
                repParcProcInfo = repParcProc.GetInfoData
                ' Alter runs only when the stored value differs from statusEmissao. A repeated
                ' call therefore changes no row, even though the comment above may still have been
                ' logged.
                If repParcProcInfo.ConfEmissao_Proc <> statusEmissao Then
                    repParcProcInfo.ConfEmissao_Proc = statusEmissao
                    repParcProc.Alter(repParcProcInfo)
                End If
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region "AprovarEmissaoPagamentoPorUsuário"

    ''' <summary>
    ''' Returns an empty string when the user may perform acao on the installment, and a message
    ''' otherwise. When acao is not 1 and the logged user differs from a non-empty usuarioGravado,
    ''' the answer comes only from permission FIUSUARIOINATEMISSAO and the recorded user's
    ''' Status_usr, and the approval structure is not checked. The name comparison ignores case, and
    ''' only usuarioLogado is trimmed.
    ''' </summary>
    Public Function ValidaEstruturaDeAprovacaoEmissaoPagamentos(codigoEmpresa As Integer, codigoObra As String, numeroProcesso As Integer, numeroParcela As Integer, usuarioLogado As String, acao As Byte, valorParcela As Double, Optional usuarioGravado As String = "", Optional departamentoAprov As String = "", Optional cargoAprov As String = "", Optional ByRef flagAprovForaSequencia As Boolean = False, Optional ByRef repAprovDep As AprovEmissao = Nothing) As String
        Try
            Dim gerAprovacao As New GerAprovacao
            Dim dtoDadosAprovacao As New DtoDadosAprovacaoEmissaoPagamentos
            Dim resultado As New ResultadoExecucao
            Dim statusUsuarioGravado As String
            Dim usuario As New Usuarios
            Dim repVldPermissao As New Seguranca.ValidadePermissao
            Dim gerPermissoes As New GerPermissoes
            ' statusUsuarioGravado stays "0" when the recorded user is not found.
            statusUsuarioGravado = "0"
            If acao <> 1 AndAlso UCase(Trim(usuarioLogado)) <> UCase(usuarioGravado) And Not String.IsNullOrEmpty(usuarioGravado) Then
                usuario.LoadByPrimaryKey(usuarioGravado)
                If usuario.RowCount > 0 Then
                    statusUsuarioGravado = usuario.Status_usr
                End If
                repVldPermissao = gerPermissoes.UsuarioPossuiPermissao(usuarioLogado, codigoEmpresa, codigoObra, "FIUSUARIOINATEMISSAO", EnumPermissaoUAU.Alteracao)
                ' Without the permission, the permission message is returned only when the logged
                ' user is not ROOT and the recorded user's status is "1"; otherwise the result is
                ' empty. With the permission, a recorded user whose status is 1 allows the change,
                ' and any other status returns the message that only the approver may alter it.
                If Not repVldPermissao.TemPermissao Then
                    resultado.Mensagem = ""
                    If UCase(Trim(usuarioLogado)) <> "ROOT" And statusUsuarioGravado = "1" Then
                        resultado.Mensagem = repVldPermissao.MensValidacao
                    End If
                    Return resultado.Mensagem
                Else
                    If statusUsuarioGravado <> 1 Then
                        resultado.Mensagem = "Somente o usuário que aprovou pode alterar a confirmação."
                        Return resultado.Mensagem
                    Else
                        resultado.Mensagem = ""
                        Return resultado.Mensagem
                    End If
                End If
            End If
            ' The DTO marks the request as an emission-of-payments approval for both the process
            ' type and the department structure. ValorParcela and ValorSolicitado both receive the
            ' installment value, and codigoObra and CodigoDaObra both receive the obra.
            dtoDadosAprovacao.TipoDoProcesso = EnTipoAprovacao.EmissaoPagamentos
            dtoDadosAprovacao.EstruturaAprovacao = EnTipoAprovacaoDepto.EmissaoPagamentos
            dtoDadosAprovacao.Acao = acao
            dtoDadosAprovacao.NumeroProcesso = numeroProcesso
            dtoDadosAprovacao.NumeroParcela = numeroParcela
            dtoDadosAprovacao.CodigoDaEmpresa = codigoEmpresa
            dtoDadosAprovacao.UsuarioLogado = usuarioLogado
            dtoDadosAprovacao.ValorParcela = valorParcela
            dtoDadosAprovacao.ValorSolicitado = valorParcela
            dtoDadosAprovacao.codigoObra = codigoObra
            dtoDadosAprovacao.CodigoDepartamento = departamentoAprov
            dtoDadosAprovacao.CodigoCargo = cargoAprov
            dtoDadosAprovacao.CodigoDaObra = codigoObra
            gerAprovacao = New GerAprovacao
            ' ValidarEstruturaDeAprovacao receives the DTO, and IsAprovForaSequencia and
            ' listaSeqPendAprovAbaixoSeqUsuarioLog are read from that DTO after the call.
            resultado = gerAprovacao.ValidarEstruturaDeAprovacao(dtoDadosAprovacao)
            If Not resultado.Sucesso Then
                ' On an out-of-sequence failure, the pending department/cargo pairs below the
                ' user's position are appended to repAprovDep and the ByRef flag is set;
                ' AprovarEmissaoPagamento later turns each of these rows into an approval record.
                ' AddNew is called on repAprovDep, so callers that can reach this case pass an
                ' instance instead of the default Nothing.
                If dtoDadosAprovacao.IsAprovForaSequencia Then
                    flagAprovForaSequencia = True
                    For Each depart In dtoDadosAprovacao.listaSeqPendAprovAbaixoSeqUsuarioLog
                        repAprovDep.AddNew()
                        repAprovDep.CodDep_apv = depart.CodigoDepartamento
                        repAprovDep.CodCargo_apv = depart.CodigoCargo
                    Next
                End If
            Else
                resultado.Mensagem = ""
            End If
            Return resultado.Mensagem
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Approves (acao 1), reverses (acao 0) or otherwise sets the installment's emission
    ''' confirmation, once ExecutarValidacaoAprovacaoProcesso succeeds. The approval-row writes run
    ''' inside the thread-level TransactionMgr, and AlterarStatusEmissaoPagamento is called after
    ''' the commit. The Catch calls RollbackTransaction and rethrows.
    ''' </summary>
    Public Function AprovarEmissaoPagamento(codigoEmpresa As Integer, codigoObra As String, numeroProcesso As Integer, numeroParcela As Integer, usuarioLogado As String, acao As Byte, valorParcela As Double, usuarioGravado As String, departamentoAprov As String, cargoAprov As String, tipoProcesso As Integer, chaveJustificativa As String, blnAprovacaoForaSequencia As Boolean, repAprovDep As AprovEmissao, validarDuploReOuProc As String, Optional validarAprovEmissao As Boolean = True, Optional aprovandoPeloMobile As Boolean = False) As ResultadoExecucao
        Dim tmsCtr As TransactionMgr = Nothing
        Try
            Dim resultado As New ResultadoExecucao
            Dim processoPagamento As New GerProcessoPagamento
            Dim dtoDadosAprovacao As New DtoDadosAprovacaoEmissaoPagamentos
            Dim infAprovarEmissao As New AprovEmissaoInfo
            Dim listaAprovEmissao As New List(Of AprovEmissaoInfo)
            Dim gerAprov As New GerAprovacao
            Dim repAprovEmissao As New AprovEmissao
            Dim idJust As Long
            Dim infAprovEmissao As New AprovEmissaoInfo
            Dim repAprovEmissao_Completo As New AprovEmissao
            Dim todosAprovaram As Boolean

            '######################
            ' Inicializando a TMS
            '######################
            tmsCtr = TransactionMgr.ThreadTransactionMgr

            ' A failed validation is returned unchanged, before any transaction is started or any
            ' row is written.
            resultado = processoPagamento.ExecutarValidacaoAprovacaoProcesso(codigoEmpresa, codigoObra, numeroProcesso, numeroParcela, tipoProcesso, acao, usuarioLogado, validarDuploReOuProc, validarAprovEmissao)

            If Not resultado.Sucesso Then
                Return resultado
            Else
                'Aprovando 
                If acao = 1 Then

                    ' An out-of-sequence approval needs a justification key, and this is checked
                    ' before anything is written.
                    If blnAprovacaoForaSequencia And String.IsNullOrEmpty(chaveJustificativa) Then
                        resultado.Sucesso = False
                        resultado.AddMensagem("Ao realizar aprovação fora da sequência, deve informar uma justificativa cadastrada.")
                        Return resultado
                    End If
                    ' The user's own department/cargo is appended after any pending rows that
                    ' ValidaEstruturaDeAprovacaoEmissaoPagamentos added, so it becomes the last
                    ' row of repAprovDep.
                    repAprovDep.AddNew()
                    repAprovDep.CodDep_apv = departamentoAprov
                    repAprovDep.CodCargo_apv = cargoAprov

                    If Not String.IsNullOrEmpty(chaveJustificativa) Then
                        ' The justification is inserted once, and its id is then shared by every
                        ' out-of-sequence row built in the loop below.
                        idJust = gerAprov.InserirJustificativaAprovacao(chaveJustificativa, EnTipoAprovacao.EmissaoPagamentos, usuarioLogado)
                    End If
                    ' With several rows the cursor is moved back to the first row; with a single
                    ' row the loop starts where AddNew left the cursor.
                    If repAprovDep.RowCount > 1 Then
                        repAprovDep.DefaultView.MoveFirst()
                    End If
                    Do While Not repAprovDep.DefaultView.EOF
                        infAprovarEmissao = New AprovEmissaoInfo
                        infAprovarEmissao.Empresa_apv = codigoEmpresa

                        ' ADO AbsolutePosition is 1-based, so when it equals RowCount the cursor
                        ' is on the last row, which is the user's own. That row gets no
                        ' justification (Nothing becomes 0 for a Long). Example: two pending rows
                        ' plus the user's row give the justification id at positions 1 and 2 and 0
                        ' at position 3.
                        If repAprovDep.DefaultView.AbsolutePosition = repAprovDep.RowCount Then
                            idJust = Nothing
                        End If

                        infAprovarEmissao.NumJusAprov_apv = idJust
                        infAprovarEmissao.CodDep_apv = repAprovDep.CodDep_apv
                        infAprovarEmissao.CodCargo_apv = repAprovDep.CodCargo_apv
                        listaAprovEmissao.Add(infAprovarEmissao)
                        repAprovDep.MoveNext()
                    Loop

                    tmsCtr.BeginTransaction()

                    dtoDadosAprovacao.NumeroProcesso = numeroProcesso
                    dtoDadosAprovacao.NumeroParcela = numeroParcela
                    dtoDadosAprovacao.CodigoDaEmpresa = codigoEmpresa
                    dtoDadosAprovacao.UsuarioLogado = usuarioLogado
                    dtoDadosAprovacao.ValorParcela = valorParcela
                    dtoDadosAprovacao.codigoObra = codigoObra
                    dtoDadosAprovacao.CodigoDaObra = codigoObra
                    dtoDadosAprovacao.CodigoDepartamento = departamentoAprov
                    dtoDadosAprovacao.CodigoCargo = cargoAprov
                    resultado = dtoDadosAprovacao.AprovarEmissaoPagamentoPorUsuario(dtoDadosAprovacao, listaAprovEmissao.ToArray(), todosAprovaram)
                    If Not resultado.Sucesso Then
                        tmsCtr.RollbackTransaction()
                        resultado.Sucesso = False
                        Return resultado
                    Else
                        tmsCtr.CommitTransaction()
                        If Not todosAprovaram And aprovandoPeloMobile Then
                            'Verificando se já atingiu a quantidade de aprovações necessárias para ficar aprovado
                            repAprovEmissao_Completo = processoPagamento.ConsultaAprovacaoProcessoPagamento(codigoEmpresa, codigoObra, numeroProcesso, numeroParcela, Nothing)
                            Dim qtdAprovacoesAtingidas As Integer
                            Dim qtdAprovacoesNecessarias As Integer

                            qtdAprovacoesNecessarias = dtoDadosAprovacao.ObterQuantidadeAprovacoesNecessariasEmissaoPagamento(codigoEmpresa, codigoObra, valorParcela, EnTipoAprovacaoDepto.EmissaoPagamentos)
                            qtdAprovacoesAtingidas = 0

                            Do While Not repAprovEmissao_Completo.DefaultView.EOF
                                qtdAprovacoesAtingidas = qtdAprovacoesAtingidas + 1
                                repAprovEmissao_Completo.DefaultView.MoveNext()
                            Loop

                            If qtdAprovacoesAtingidas >= qtdAprovacoesNecessarias Then
                                todosAprovaram = True
                            End If
                        End If

                        ' Status 1 is stored only when everyone has approved. A partial approval
                        ' stores 0, while AlterarStatusEmissaoPagamento still logs the change with
                        ' acao 1.
                        Dim statusConfEmissao As Byte = 0
                        If todosAprovaram Then
                            statusConfEmissao = 1
                        End If

                        'Alterando status da aprovação
                        AlterarStatusEmissaoPagamento(codigoEmpresa, codigoObra, numeroProcesso, numeroParcela, statusConfEmissao, usuarioLogado, acao)
                    End If

                ElseIf acao = 0 Then
                    ' A reversal deletes every approval row recorded by usuarioGravado for the
                    ' installment, inside one transaction. Each row's key is rebuilt from this
                    ' method's arguments plus the row's Num_apv.
                    repAprovEmissao_Completo = processoPagamento.ConsultaAprovacaoProcessoPagamento(codigoEmpresa, codigoObra, numeroProcesso, numeroParcela, usuarioGravado)
                    If repAprovEmissao_Completo.RowCount > 0 Then
                        tmsCtr.BeginTransaction()
                        Do While Not repAprovEmissao_Completo.DefaultView.EOF
                            infAprovEmissao = New AprovEmissaoInfo
                            infAprovEmissao.Num_apv = repAprovEmissao_Completo.Num_apv
                            infAprovEmissao.Empresa_apv = codigoEmpresa
                            infAprovEmissao.Obra_apv = codigoObra
                            infAprovEmissao.NumProc_apv = numeroProcesso
                            infAprovEmissao.NumParc_apv = numeroParcela
                            infAprovEmissao.Quem_apv = usuarioGravado
                            repAprovEmissao.Delete(infAprovEmissao)

                            ' A nonzero NumJusAprov_apv is passed to
                            ' ExcluirJustificativaSemVinculoComAprovacoes after its approval row
                            ' has been deleted.
                            If repAprovEmissao_Completo.NumJusAprov_apv <> 0 Then
                                gerAprov.ExcluirJustificativaSemVinculoComAprovacoes(EnTipoAprovacao.EmissaoPagamentos, repAprovEmissao_Completo.NumJusAprov_apv)
                            End If

                            repAprovEmissao_Completo.DefaultView.MoveNext()
                        Loop
                        tmsCtr.CommitTransaction()
                        ' Both branches store acao (0) as the status and log with acao 0, whether
                        ' or not any approval rows existed.
                        AlterarStatusEmissaoPagamento(codigoEmpresa, codigoObra, numeroProcesso, numeroParcela, acao, usuarioLogado, acao)
                    Else
                        AlterarStatusEmissaoPagamento(codigoEmpresa, codigoObra, numeroProcesso, numeroParcela, acao, usuarioLogado, acao)
                    End If
                Else
                    ' Any other acao is stored as the status but logged as action 2, so a comment
                    ' is written only when the current value is not 2, and it reads as a change to
                    ' 2.
                    AlterarStatusEmissaoPagamento(codigoEmpresa, codigoObra, numeroProcesso, numeroParcela, acao, usuarioLogado, 2)
                End If
            End If

            Return resultado
        Catch ex As Exception
            ' RollbackTransaction is called here for any exception, including those raised before
            ' BeginTransaction or after CommitTransaction.
            tmsCtr.RollbackTransaction()
            Throw
        End Try
    End Function

#End Region

End Class
