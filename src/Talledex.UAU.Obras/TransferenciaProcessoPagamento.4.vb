' Builds the SQL text and the user message used to move a payment process from an origin work to a
' destination work within one company. Each builder takes company, process and work identifiers
' and returns a statement string without executing it, so the caller decides how the pieces are
' batched and run. The copy builders read rows of the origin process and insert them under the
' destination number, and the cheque and fiscal builders rewrite origin rows in place.
' DeletarItensTransferencia then removes the origin rows, so the copies have to run before it.
' AtualizarNumControl sets the destination counters to current maxima,
' RetornaMensagemProcessosTransferidos reports the origin-to-destination mapping held in
' _deParaProcessos, and ObterOrdemCompra resolves a process's purchase order from cached lists.
Imports Talledex.UAU.ContratosObras
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Fiscal
Imports Talledex.UAU.Repositorio

Partial Public Class TransferenciaProcessoPagamento

    ''' <summary>
    ''' Returns an empty string when _deParaProcessos holds no entries. Otherwise it returns a
    ''' multi-line summary whose company and works all come from the first element of
    ''' _listaPlanTransfCusto. That list must therefore hold at least one element whenever the
    ''' dictionary does, because First throws on an empty sequence.
    ''' </summary>
    Private Function RetornaMensagemProcessosTransferidos() As String
        Dim retorno As String = ""
        Dim GerObras As New Comp.GerObras()
        Dim GerEmpresas As New Comp.GerEmpresas()
        Try
            If Not _deParaProcessos.Keys.Count = 0 Then
                ' Work descriptions are cut with Mid to their first 100 characters. The process
                ' line pairs each dictionary key with its value: entries 101→205 and 102→206 give
                ' "101 / 205, 102 / 206". Two trailing line breaks end the block with a blank
                ' line.
                retorno = $"A transferência de custo foi realizada para os seguintes processos de pagamento. " & vbCrLf &
                $"Empresa: {_listaPlanTransfCusto.First.Empresa} - {GerEmpresas.ConsultarDescricaoEmpresa(_listaPlanTransfCusto.First.Empresa)}" & vbCrLf &
                $"Obra de origem / destino: {_listaPlanTransfCusto.First.ObraOrigem} - {Mid(GerObras.ConsultarDescricaoObra(_listaPlanTransfCusto.First.Empresa, _listaPlanTransfCusto.First.ObraOrigem), 1, 100)} / {_listaPlanTransfCusto.First.ObraDestino} - {Mid(GerObras.ConsultarDescricaoObra(_listaPlanTransfCusto.First.Empresa, _listaPlanTransfCusto.First.ObraDestino), 1, 100)}" & vbCrLf &
                $"Processos de origem / destino: {String.Join(", ", _deParaProcessos.Select(Function(x) x.Key & " / " & _deParaProcessos.Item(x.Key)).ToArray())}" & vbCrLf & vbCrLf
            End If

            Return retorno
        Catch ex As Exception
            ' Throw without an argument rethrows the caught exception with its original stack
            ' trace.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds, without executing, a batch of DELETE statements that remove the rows tied to the
    ''' origin process in the origin work of one company. The batch covers item, parameter, header,
    ''' installment, payment, stock entry and exit, history, report and invoice-link tables. Each
    ''' statement ends with the line break from AppendLine, so the batch reads as one script.
    ''' </summary>
    Private Function DeletarItensTransferencia(empresa As Int16, processoOrigem As Integer, obraOrigem As String, ordemCompraOrigem As Integer, arrayNumNfes As String) As String
        Dim deletarItens As New System.Text.StringBuilder
        Try
            ' Null becomes an empty string and each apostrophe is doubled so the work code fits
            ' inside the quoted SQL literals; O'BRA becomes O''BRA.
            obraOrigem = If(obraOrigem, "").Replace("'", "''")
            ' The copies made by MontarInsertRelAdmObraProcVinc, MontarInsertRelAdmObraProc and
            ' MontarInsertNotfiscProc read these same origin rows. They must run before this
            ' batch, or they find nothing to copy.
            deletarItens.AppendLine($"DELETE 
                             FROM RelAdmObraProcVinc
                             WHERE Empresa_RelProcVinc = {empresa} 
                                AND ObraProc_RelProcVinc = '{obraOrigem}' 
                                AND NumProc_RelProcVinc = {processoOrigem};")

            ' This statement carries no terminating semicolon; only the line break from AppendLine
            ' separates it from the next DELETE.
            deletarItens.AppendLine($"DELETE FROM ItemProcSI WHERE Empresa_itsi = {empresa} AND Obra_itsi = '{obraOrigem}' AND NumProc_itsi = {processoOrigem}")

            deletarItens.AppendLine($"DELETE 
                             FROM Itens_Proc 
                             WHERE Empresa_item = {empresa} 
                                AND ObraProc_Item = '{obraOrigem}' 
                                AND NumProc_Item = {processoOrigem};")

            deletarItens.AppendLine($"DELETE 
                             FROM DadosProcParam
                             WHERE Empresa_ProcPar = {empresa}
                                AND Obra_ProcPar = '{obraOrigem}'
                                AND NumProc_ProcPar = {processoOrigem};")

            ' The process header in Dados_Proc is removed after its items and parameters.
            deletarItens.AppendLine($"DELETE 
                             FROM Dados_Proc
                             WHERE Empresa_proc = {empresa} 
                                AND Obra_Proc = '{obraOrigem}' 
                                AND Num_Proc = {processoOrigem};")

            deletarItens.AppendLine($"DELETE 
                             FROM Parc_Proc 
                             WHERE Empresa_proc = {empresa} 
                                AND Obra_Proc = '{obraOrigem}' 
                                AND Num_Proc = {processoOrigem};")

            ' Installments and paid-account rows are removed for the whole origin process; no
            ' parcel filter narrows them.
            deletarItens.AppendLine($"DELETE 
                             FROM ContasPagas 
	                         WHERE Empresa_pag = {empresa} 
	                            AND ObraProc_Pag = '{obraOrigem}' 
	                            AND NumProc_Pag = {processoOrigem};")

            deletarItens.AppendLine($"DELETE 
                             FROM Entrada 
                             WHERE Empresa_ent = {empresa} 
                                AND Obra_ent = '{obraOrigem}' 
                                AND NumProc_ent = {processoOrigem};")

            ' Only the value -1 suppresses the purchase order deletes. Any other number, 0
            ' included, emits both statements for that order number. Order items are deleted
            ' before the order header.
            If ordemCompraOrigem <> -1 Then
                deletarItens.AppendLine($"DELETE 
                                 FROM ItensOrdemCompra 
                                 WHERE Empresa_Ioc = {empresa} 
                                    AND Obra_Ioc = '{obraOrigem}' 
                                    AND NumeroOC_Ioc = {ordemCompraOrigem};")

                deletarItens.AppendLine($"DELETE 
                                 FROM OrdemCompra 
                                 WHERE Empresa_Ocp = {empresa} 
                                    AND Obra_Ocp = '{obraOrigem}' 
                                    AND NumeroOC_Ocp = {ordemCompraOrigem};")
            End If

            ' History, stock, exit and report rows of the origin process are deleted outright;
            ' none of the builders here copies stock or exit rows to the destination.
            deletarItens.AppendLine($"DELETE 
                             FROM HistoricoProcesso 
                             WHERE Empresa_Hpro = {empresa} 
                                AND Obra_Hpro = '{obraOrigem}' 
                                AND NumProc_Hpro = {processoOrigem};")

            deletarItens.AppendLine($"DELETE 
                             FROM FEstoque 
                             WHERE Empresa_est = {empresa} 
                                AND Obra_Est = '{obraOrigem}' 
                                AND NumProc_Est = {processoOrigem};")

            deletarItens.AppendLine($"DELETE 
                             FROM Saida 
                             WHERE Empresa_sai = {empresa} 
                                AND Obra_sai = '{obraOrigem}' 
                                AND NumProc_sai = {processoOrigem};")

            deletarItens.AppendLine($"DELETE 
                             FROM RelAdmObraProc 
                             WHERE Empresa_RelProc = {empresa} 
                                AND ObraProc_RelProc = '{obraOrigem}' 
                                AND NumProc_RelProc = {processoOrigem};")

            ' This statement removes the invoice-to-process links; the NotasFiscaisEnt invoice
            ' headers are removed only in the conditional step that follows.
            deletarItens.AppendLine($"DELETE             	                
                             FROM Notfisc_Proc 
                             WHERE Empresa_proc = {empresa} 
                                AND Obra_Proc = '{obraOrigem}' 
                                AND Num_Proc = {processoOrigem};")

            ' Invoice headers are deleted only when arrayNumNfes is non-empty. Its text is placed
            ' verbatim inside IN( ), so it must already be a comma-separated list of invoice
            ' numbers, such as 12, 15.
            If arrayNumNfes <> "" Then
                deletarItens.AppendLine($"DELETE     
                                 FROM NotasFiscaisEnt 
                                 WHERE Empresa_nfe = {empresa} 
                                    AND Obra_nfe = '{obraOrigem}' 
                                    AND Num_nfe IN({arrayNumNfes});")
            End If

            Return deletarItens.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a script that sets the NumControl counters to the highest existing numbers, so that
    ''' later numbering continues after them. The counters cover processes, purchase orders and
    ''' process history for the destination work, plus stock and entries for the company.
    ''' </summary>
    Private Function AtualizarNumControl(empresa As Int16, obraDestino As String) As String
        Dim obterUltNum As New System.Text.StringBuilder
        Try
            ' The three work-level counters use keys built from company and work: company 1 and
            ' work OB01 give 1-PROC_PAGOB01 (no dash before the work), 1-ORDEMCOMPRA-OB01 and
            ' 1-HISTPROC-OB01. A missing key is inserted with the maximum. Because that SELECT
            ' groups by company and work, a work with no rows yields no row and nothing is
            ' inserted. For an existing key, the UPDATE rebuilds it from columns cast to
            ' VARCHAR(10), so it matches the literal only while the work code fits in ten
            ' characters.
            obraDestino = If(obraDestino, "").Replace("'", "''")
            '-- Atualiza numcontrol dados do processo
            obterUltNum.AppendLine($"IF ( SELECT COUNT(1) AS cont
                                    FROM NumControl
                                   WHERE Chave_Nc = '{empresa}-PROC_PAG{obraDestino}') = 0
                                INSERT INTO NumControl
                                SELECT '{empresa}-PROC_PAG{obraDestino}',
                                       MAX(pvp.NumProc_dproc) Num_Proc
                                  FROM vwDadosProc pvp
                                 WHERE pvp.Empresa_dproc = {empresa}
                                   AND pvp.Obra_dProc = '{obraDestino}'
                                GROUP BY pvp.Empresa_dproc, pvp.Obra_dProc                                      
                            ELSE
  	                            UPDATE nc
                                   SET UltimoNum_Nc = pvp.Num_Proc 
                                  FROM NumControl nc 
                                INNER JOIN  (
                                    SELECT pvp.Empresa_dproc, pvp.Obra_dProc, MAX(pvp.NumProc_dproc) Num_Proc
                                    FROM vwDadosProc pvp
                                    WHERE pvp.Empresa_dproc = {empresa}
                                    AND pvp.Obra_dProc = '{obraDestino}'
                                    GROUP BY pvp.Empresa_dproc, pvp.Obra_dProc
                                ) pvp ON nc.Chave_Nc = cast(pvp.Empresa_dproc AS VARCHAR(10)) + '-PROC_PAG' + cast(pvp.Obra_dProc AS VARCHAR(10));")

            '-- Atualiza numcontrol Ordem de Compra
            obterUltNum.AppendLine($"IF ( SELECT COUNT(1) AS cont
                                    FROM NumControl
                                   WHERE Chave_Nc = '{empresa}-ORDEMCOMPRA-{obraDestino}') = 0
                                INSERT INTO NumControl
                                SELECT '{empresa}-ORDEMCOMPRA-{obraDestino}',
                                       MAX(oc.NumeroOC_Ocp) NumeroOC_Ocp
			                      FROM OrdemCompra AS oc
                                 WHERE oc.Empresa_Ocp = {empresa}
                                   AND oc.Obra_Ocp = '{obraDestino}'
                                GROUP BY oc.Empresa_Ocp, oc.Obra_Ocp                                      
                            ELSE
  	                            UPDATE nc
                                   SET UltimoNum_Nc = oc.NumeroOC_Ocp 
                                 FROM NumControl nc 
                                INNER JOIN  (
                                   SELECT oc.Empresa_Ocp, oc.Obra_Ocp, MAX(oc.NumeroOC_Ocp) NumeroOC_Ocp
			                         FROM OrdemCompra AS oc
                                    WHERE oc.Empresa_Ocp = {empresa}
                                      AND oc.Obra_Ocp = '{obraDestino}'
                                 GROUP BY oc.Empresa_Ocp, oc.Obra_Ocp
                                    ) oc ON nc.Chave_Nc = cast(oc.Empresa_Ocp AS VARCHAR(10)) + '-ORDEMCOMPRA-' + cast(oc.Obra_Ocp AS VARCHAR(10));")

            '--Atualiza numcontrol Histórico do processo
            obterUltNum.AppendLine($"IF ( SELECT COUNT(1) AS cont
                                    FROM NumControl
                                   WHERE Chave_Nc = '{empresa}-HISTPROC-{obraDestino}') = 0
                                INSERT INTO NumControl
                                SELECT '{empresa}-HISTPROC-{obraDestino}',
                                       MAX(pvp.Codigo_Hpro) Codigo_Hpro
                                  FROM historicoProcesso pvp
                                 WHERE pvp.Empresa_Hpro = {empresa}
                                   AND pvp.Obra_Hpro = '{obraDestino}'
                              GROUP BY pvp.Empresa_Hpro, pvp.Obra_Hpro                                   
                            ELSE
  	                            UPDATE nc
                                   SET UltimoNum_Nc = pvp.Codigo_Hpro 
                                  FROM NumControl nc 
                                INNER JOIN  (
                                  SELECT pvp.Empresa_Hpro, pvp.Obra_Hpro, MAX(pvp.Codigo_Hpro) Codigo_Hpro
                                  FROM historicoProcesso pvp
                                  WHERE pvp.Empresa_Hpro = {empresa}
                                    AND pvp.Obra_Hpro = '{obraDestino}'
                                  GROUP BY pvp.Empresa_Hpro, pvp.Obra_Hpro
                                ) pvp ON nc.Chave_Nc = cast(pvp.Empresa_Hpro AS VARCHAR(10)) + '-HISTPROC-' + cast(pvp.Obra_Hpro AS VARCHAR(10));")

            '-- Atualiza numcontrol estoque
            obterUltNum.AppendLine($"UPDATE nc
                            SET UltimoNum_Nc = pvp.NumEst_Est 
                            FROM NumControl nc 
                            INNER JOIN  (
                                SELECT pvp.Empresa_est, MAX(pvp.NumEst_Est) NumEst_Est
                                FROM FEstoque pvp
                                WHERE pvp.Empresa_est = {empresa}
                                GROUP BY pvp.Empresa_est
                            ) pvp ON nc.Chave_Nc = cast(pvp.Empresa_est AS VARCHAR(10)) + '-ESTOQUE';")

            '-- Atualiza numcontrol entrada
            obterUltNum.AppendLine($"UPDATE nc
                            SET UltimoNum_Nc = pvp.NumEnt_ent 
                            FROM NumControl nc 
                            INNER JOIN  (
                                SELECT pvp.Empresa_ent, MAX(pvp.NumEnt_ent) NumEnt_ent
                                FROM Entrada pvp
                                WHERE pvp.Empresa_ent = {empresa}
                                GROUP BY pvp.Empresa_ent
                            ) pvp ON nc.Chave_Nc = cast(pvp.Empresa_ent AS VARCHAR(10)) + '-ESTENT';")

            ' The stock and entry counters are keyed by company alone, as in 1-ESTOQUE and
            ' 1-ESTENT, and are only updated. If the key row is absent, the join finds nothing and
            ' no row is created.
            Return obterUltNum.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds the purchase order number of an origin process by matching company, process number and
    ''' work code. It looks first in _listaProcessosTransf and then in _listaContasPagasProcessos.
    ''' The first match wins, and 0 is returned when neither list holds the process.
    ''' </summary>
    Private Function ObterOrdemCompra(empresa As Int16, processoOrigem As Integer, obraOrigem As String) As Integer
        ' Assigning Nothing to an Integer gives 0.
        Dim OrdemCompraAux As Integer = Nothing
        Dim resultado As Boolean
        Dim buscaProcesso As Integer

        Try
            ' FindIndex returns -1 when no element matches, which is the case resultado tests.
            buscaProcesso = _listaProcessosTransf.FindIndex(Function(p) p.Empresa_Proc = empresa AndAlso p.Num_Proc = processoOrigem AndAlso p.Obra_Proc = obraOrigem)

            resultado = If(buscaProcesso <> -1, True, False)
            If resultado Then
                OrdemCompraAux = _listaProcessosTransf.Item(buscaProcesso).OrdemCompra_Proc
                Return OrdemCompraAux
            End If

            ' Reached only when the process is not among the transferred processes; the
            ' paid-accounts list is the fallback source of the order number.
            buscaProcesso = _listaContasPagasProcessos.FindIndex(Function(p) p.Empresa_Pag = empresa AndAlso p.NumProc_Pag = processoOrigem AndAlso p.ObraProc_Pag = obraOrigem)

            resultado = If(buscaProcesso <> -1, True, False)

            If Not resultado Then
                Return 0
            End If

            OrdemCompraAux = _listaContasPagasProcessos.Item(buscaProcesso).OrdemCompra_Pag

            Return OrdemCompraAux
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies the origin process's additions and discounts that have no child process
    ''' (NumProcFilho_Acd IS NULL) to the destination process and work. Every other column,
    ''' including Numero_acd and the parcel number, is kept. Rows tied to a child process are copied
    ''' by MontarInsertAcrescDescProcVinculado instead. The IS NULL and equality filters are
    ''' disjoint, so no row is copied by both.
    ''' </summary>
    Private Function MontarInsertAcrescDescProc(empresa As Int16, processoOrigem As Integer, obraOrigem As String, processoDestino As Integer, obraDestino As String) As String
        Try
            obraOrigem = If(obraOrigem, "").Replace("'", "''")
            obraDestino = If(obraDestino, "").Replace("'", "''")
            ' Only the process number and work are replaced. Empresa_acd is read from the source
            ' row, which the WHERE already restricts to empresa.
            Return $"INSERT INTO AcrescDesc_Proc 
                           (Empresa_acd, Numero_acd, NumProc_acd, NumParc_acd,
                            Obra_acd, Tipo_acd, Modo_acd, Descricao_acd,
                            Valor_acd, Data_acd, Cap_acd, NumProcFilho_Acd,
                            NumParcFilho_Acd, ObraFilho_Acd, UsrCAd_Acd,
                            ModoOrigem_Acd, DAtaCad_Acd, Anexos_acd,
                            HistLanc_acd, TipoAcrescDesc_acd, DescCompensacao_acd,
                            NumDev_acd, NumEdm_acd, CalcDesc_acd)
                    SELECT adp.Empresa_acd, adp.Numero_acd, {processoDestino}, adp.NumParc_acd,
                            '{obraDestino}', adp.Tipo_acd, adp.Modo_acd, adp.Descricao_acd,
                            adp.Valor_acd, adp.Data_acd, adp.Cap_acd, adp.NumProcFilho_Acd,
                            adp.NumParcFilho_Acd, adp.ObraFilho_Acd, adp.UsrCAd_Acd,
                            adp.ModoOrigem_Acd, adp.DAtaCad_Acd, adp.Anexos_acd,
                            adp.HistLanc_acd, adp.TipoAcrescDesc_acd, adp.DescCompensacao_acd,
                            adp.NumDev_acd, adp.NumEdm_acd, adp.CalcDesc_acd
	                    FROM AcrescDesc_Proc AS adp                
	                    WHERE adp.Empresa_acd = {empresa} 
		                    AND adp.Obra_acd = '{obraOrigem}' 
		                    AND adp.NumProc_acd = {processoOrigem}
                            AND NumProcFilho_Acd IS NULL ;"
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Moves cheque issue rows from the origin process to the destination by updating them in place
    ''' rather than copying them. No cheque rows are left under the origin keys, and the origin
    ''' delete batch has no cheque statement.
    ''' </summary>
    Private Function MontarUpdateCheqEmissao(empresa As Int16, processoOrigem As Integer, obraOrigem As String, processoDestino As Integer, obraDestino As String) As String
        Try
            obraOrigem = If(obraOrigem, "").Replace("'", "''")
            obraDestino = If(obraDestino, "").Replace("'", "''")
            Return $"UPDATE CheqEmissao 
                       SET NumProc_Chq = {processoDestino}
                          ,Obra_Chq = '{obraDestino}'
                     WHERE Empresa_chq = {empresa} 
                       AND Obra_Chq = '{obraOrigem}' 
                       AND NumProc_Chq = {processoOrigem};"
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The same in-place move as MontarUpdateCheqEmissao, applied to the cheque accounting rows and
    ''' their _Cch columns.
    ''' </summary>
    Private Function MontarUpdateCheqContab(empresa As Int16, processoOrigem As Integer, obraOrigem As String, processoDestino As Integer, obraDestino As String) As String
        Try
            obraOrigem = If(obraOrigem, "").Replace("'", "''")
            obraDestino = If(obraDestino, "").Replace("'", "''")
            Return $"UPDATE CheqContab 
                       SET NumProc_Cch = {processoDestino}
                          ,Obra_Cch = '{obraDestino}'
                     WHERE Empresa_cch = {empresa} 
                       AND Obra_Cch = '{obraOrigem}' 
                       AND NumProc_Cch = {processoOrigem};"
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Repoints the fiscal summary rows of the origin process to the destination. Both ObraProc_Ref
    ''' and ObraOrig_Ref receive the destination work, while rows are selected by ObraProc_Ref and
    ''' process number only.
    ''' </summary>
    Private Function MontarUpdateResumoFiscal(empresa As Int16, processoOrigem As Integer, obraOrigem As String, processoDestino As Integer, obraDestino As String) As String
        Try
            obraOrigem = If(obraOrigem, "").Replace("'", "''")
            obraDestino = If(obraDestino, "").Replace("'", "''")
            Return $"UPDATE ResumoFiscal 
                       SET ObraProc_Ref = '{obraDestino}'
                          ,ObraOrig_Ref =  '{obraDestino}'
                          ,NumProc_Ref = {processoDestino}
                     WHERE Empresa_ref = {empresa}
                       AND ObraProc_Ref = '{obraOrigem}'
                       AND NumProc_Ref = {processoOrigem};"
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies the additions and discounts of the origin process that point at child process
    ''' processoVincOrigem, writing processoVincDestino as the new child number. Origin 10 with
    ''' child 50, moved to destination 30 with child 70, gives rows with NumProc_acd 30 and
    ''' NumProcFilho_Acd 70. ObraFilho_Acd and NumParcFilho_Acd are copied unchanged.
    ''' </summary>
    Private Function MontarInsertAcrescDescProcVinculado(empresa As Int16, processoOrigem As Integer, obraOrigem As String, processoDestino As Integer, obraDestino As String, processoVincOrigem As Integer, processoVincDestino As Integer) As String
        Try
            obraOrigem = If(obraOrigem, "").Replace("'", "''")
            obraDestino = If(obraDestino, "").Replace("'", "''")
            Return $"INSERT INTO AcrescDesc_Proc 
                         (Empresa_acd, Numero_acd, NumProc_acd, NumParc_acd,
                            Obra_acd, Tipo_acd, Modo_acd, Descricao_acd,
                            Valor_acd, Data_acd, Cap_acd, NumProcFilho_Acd,
                            NumParcFilho_Acd, ObraFilho_Acd, UsrCAd_Acd,
                            ModoOrigem_Acd, DAtaCad_Acd, Anexos_acd,
                            HistLanc_acd, TipoAcrescDesc_acd, DescCompensacao_acd,
                            NumDev_acd, NumEdm_acd, CalcDesc_acd)
                    SELECT adp.Empresa_acd, adp.Numero_acd, {processoDestino}, adp.NumParc_acd,
                            '{obraDestino}', adp.Tipo_acd, adp.Modo_acd, adp.Descricao_acd,
                            adp.Valor_acd, adp.Data_acd, adp.Cap_acd, {processoVincDestino},
                            adp.NumParcFilho_Acd, adp.ObraFilho_Acd, adp.UsrCAd_Acd,
                            adp.ModoOrigem_Acd, adp.DAtaCad_Acd, adp.Anexos_acd,
                            adp.HistLanc_acd, adp.TipoAcrescDesc_acd, adp.DescCompensacao_acd,
                            adp.NumDev_acd, adp.NumEdm_acd, adp.CalcDesc_acd
	                    FROM AcrescDesc_Proc AS adp                
	                    WHERE adp.Empresa_acd = {empresa} 
		                    AND adp.Obra_acd = '{obraOrigem}' 
		                    AND adp.NumProc_acd = {processoOrigem}
                            AND NumProcFilho_Acd = {processoVincOrigem} ;"
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Duplicates the linked report rows of the origin process under the destination process and
    ''' work, keeping the parcel, invoice and linked-process columns. DeletarItensTransferencia
    ''' removes the originals, so this must run first.
    ''' </summary>
    Private Function MontarInsertRelAdmObraProcVinc(empresa As Int16, processoOrigem As Integer, obraOrigem As String, processoDestino As Integer, obraDestino As String) As String
        Try
            obraOrigem = If(obraOrigem, "").Replace("'", "''")
            obraDestino = If(obraDestino, "").Replace("'", "''")
            Return $"INSERT INTO RelAdmObraProcVinc
                        (Empresa_RelProcVinc, ObraProc_RelProcVinc,
                         NumProc_RelProcVinc, NumParc_RelProcVinc,
                         NumNfe_RelProcVinc, ObraRelAdm_RelProcVinc,
                         NumRelAdm_RelProcVinc, NumProcVinc_ProcParVinc,
                         NumParcProcVinc_ProcParVinc)
                        SELECT raopv.Empresa_RelProcVinc, '{obraDestino}',
                               {processoDestino}, raopv.NumParc_RelProcVinc,
                               raopv.NumNfe_RelProcVinc, raopv.ObraRelAdm_RelProcVinc,
                               raopv.NumRelAdm_RelProcVinc, raopv.NumProcVinc_ProcParVinc,
                               raopv.NumParcProcVinc_ProcParVinc
                          FROM RelAdmObraProcVinc AS raopv
                        WHERE raopv.Empresa_RelProcVinc = {empresa} 
                        AND raopv.ObraProc_RelProcVinc = '{obraOrigem}' 
                        AND raopv.NumProc_RelProcVinc = {processoOrigem};"
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies attached-file records from identifier chaveOrigem to chaveDestino within the company.
    ''' Both keys are embedded between quotes exactly as given, since this builder doubles no
    ''' apostrophes, so callers pass already prepared values.
    ''' </summary>
    Private Function MontaInsertArquivoVinculadoRegistros(empresa As Int16, chaveOrigem As String, chaveDestino As String) As String
        Try
            Return $"INSERT
                      INTO ArquivoVinculado
                          (Identificador_arq,
  	                       Empresa_arq,
  	                       Caminho_arq,
  	                       UsrCad_arq,
  	                       DataCad_arq,
  	                       Origem_arq,
                           Compactado_arq)
                    SELECT '{chaveDestino}',
  	                       Empresa_arq,
  	                       Caminho_arq,
  	                       UsrCad_arq,
  	                       DataCad_arq,
  	                       Origem_arq,
                           Compactado_arq
                      FROM ArquivoVinculado 
                     WHERE Identificador_arq = '{chaveOrigem}' 
                       AND Empresa_arq = {empresa} "
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies comments from document key chaveOrigem to chaveDestino. Every other column is kept
    ''' unchanged, including author, timestamp and Excluido_Com, so comments flagged as excluded are
    ''' copied as well.
    ''' </summary>
    Private Function MontaInsertComentarioRegistros(empresa As Int16, chaveOrigem As String, chaveDestino As String) As String
        Try
            Return $"INSERT
                    INTO Comentario
                      (
  	                    NumDoc_Com,
  	                    User_Com,
  	                    DataHora_Com,
  	                    Tipo_Com,
  	                    UsrLogin_Com,
  	                    CodGrupo_Com,
  	                    Empresa_Com,
  	                    Comentario_Com,
  	                    Categoria_Com,
  	                    Excluido_Com)
                 SELECT '{chaveDestino}',
  	                    User_Com,
  	                    DataHora_Com,
  	                    Tipo_Com,
  	                    UsrLogin_Com,
  	                    CodGrupo_Com,
  	                    Empresa_Com,
  	                    Comentario_Com,
  	                    Categoria_Com,
  	                    Excluido_Com 
                   FROM Comentario 
                  WHERE NumDoc_Com = '{chaveOrigem}'
                    AND Empresa_Com = {empresa} "
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A variant of MontaInsertComentarioRegistros for linked processes. The comment text is cast
    ''' to VARCHAR(MAX) so that REPLACE receives a string type, and an exact "Processo de Origem: X
    ''' Obra: Y" fragment is rewritten to the destination parent process and work.
    ''' </summary>
    Private Function MontaInsertComentarioProcVinc(empresa As Int16, chaveOrigem As String, chaveDestino As String, obraOrigem As String,
                                            procPaiOrigem As Integer, obraDestino As String, procPaiDestino As Integer) As String
        Try
            obraOrigem = If(obraOrigem, "").Replace("'", "''")
            obraDestino = If(obraDestino, "").Replace("'", "''")
            ' With procPaiOrigem 15, obraOrigem A1, procPaiDestino 40 and obraDestino B2, the text
            ' "Processo de Origem: 15 Obra: A1" becomes "Processo de Origem: 40 Obra: B2".
            ' Comments without that exact fragment are copied unchanged. Because the work codes
            ' are escaped, apostrophes inside the pattern match literally.
            Return $"INSERT
                    INTO Comentario
                      (
  	                    NumDoc_Com,
  	                    User_Com,
  	                    DataHora_Com,
  	                    Tipo_Com,
  	                    UsrLogin_Com,
  	                    CodGrupo_Com,
  	                    Empresa_Com,
  	                    Comentario_Com,
  	                    Categoria_Com,
  	                    Excluido_Com)
                 SELECT '{chaveDestino}',
  	                    User_Com,
  	                    DataHora_Com,
  	                    Tipo_Com,
  	                    UsrLogin_Com,
  	                    CodGrupo_Com,
  	                    Empresa_Com,
  	                    REPLACE(CAST(Comentario_Com AS VARCHAR(MAX)),'Processo de Origem: {procPaiOrigem} Obra: {obraOrigem}','Processo de Origem: {procPaiDestino} Obra: {obraDestino}'),
  	                    Categoria_Com,
  	                    Excluido_Com 
                   FROM Comentario 
                  WHERE NumDoc_Com = '{chaveOrigem}'
                    AND Empresa_Com = {empresa} "
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Duplicates the report link rows of the origin process under the destination, keeping the
    ''' parcel, invoice and report numbers. The origin rows are later deleted by
    ''' DeletarItensTransferencia.
    ''' </summary>
    Private Function MontarInsertRelAdmObraProc(empresa As Int16, processoOrigem As Integer, obraOrigem As String, processoDestino As Integer, obraDestino As String) As String
        Try
            obraOrigem = If(obraOrigem, "").Replace("'", "''")
            obraDestino = If(obraDestino, "").Replace("'", "''")
            Return $"INSERT INTO RelAdmObraProc
                              (Empresa_RelProc, ObraProc_RelProc, NumProc_RelProc,
                               NumParc_RelProc, NumNfe_RelProc, ObraRelAdm_RelProc,
                               NumRelAdm_RelProc)
                        SELECT raop.Empresa_RelProc, '{obraDestino}', {processoDestino},
                               raop.NumParc_RelProc, raop.NumNfe_RelProc, raop.ObraRelAdm_RelProc,
                               raop.NumRelAdm_RelProc
                          FROM RelAdmObraProc AS raop
                        WHERE raop.Empresa_RelProc = {empresa} 
                        AND raop.ObraProc_RelProc = '{obraOrigem}' 
                        AND raop.NumProc_RelProc = {processoOrigem};"
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Duplicates the invoice-to-process links, with their parcel and percentage, under the
    ''' destination process and work. Only the link rows are copied; the NotasFiscaisEnt invoice
    ''' rows are not.
    ''' </summary>
    Private Function MontarInsertNotfiscProc(empresa As Int16, processoOrigem As Integer, obraOrigem As String, processoDestino As Integer, obraDestino As String) As String
        Try
            obraOrigem = If(obraOrigem, "").Replace("'", "''")
            obraDestino = If(obraDestino, "").Replace("'", "''")
            Return $"INSERT INTO Notfisc_Proc
                         (Empresa_proc, Num_Proc, NumParc_Proc, Obra_Proc, NumNfe_Proc, PorcentParcela_proc)
                        SELECT np.Empresa_proc, {processoDestino}, np.NumParc_Proc, '{obraDestino}', np.NumNfe_Proc, np.PorcentParcela_proc
                        FROM Notfisc_Proc AS np
                        WHERE np.Empresa_proc = {empresa} 
                        AND np.Obra_Proc = '{obraOrigem}' 
                        AND np.Num_Proc = {processoOrigem};"
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
