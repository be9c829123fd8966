' Reads and rewrites the installments (Parc_Proc rows) of a payment process and the
' addition/discount rows tied to them. Reads either load Parc_Proc through the entity's Where
' filters or run hand-built SQL, in which text values have their single quotes doubled and process
' lists are re-parsed as integers. When a process has no installment rows, ConsultarParcProc
' builds them in memory from the paid-accounts rows instead. The save methods first walk the
' stored rows to delete or update them against a caller's list, then insert list entries not yet
' stored. GravarParcelasProcessoPagamento also removes the process when no installment is left.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL


Partial Public Class GerProcessoPagamento

    ''' <summary>
    ''' Returns the loaded Parc_Proc. When it is empty and apenasAPagar is False, it is filled with
    ''' one synthesized row per distinct NumParc_Pag taken from ContasPagas for the same company,
    ''' obra and process.
    ''' </summary>
    Public Function ConsultarParcProc(empresa As Integer, obra As String, processo As Integer, Optional apenasAPagar As Boolean = False) As Parc_Proc
        Dim rtnParcProc As Parc_Proc
        Dim dvpGeral As New Parc_Proc
        Dim dvp As ContasPagas
        Dim listaContasPagar As List(Of ContasPagasInfo)

        Try
            dvpGeral.Where.Empresa_proc.Value = empresa
            dvpGeral.Where.Obra_Proc.Value = obra
            dvpGeral.Where.Num_Proc.Value = processo
            ' With apenasAPagar the filter drops rows whose status equals
            ' StatusParcela.ContasPagas, and the fallback below is skipped.
            If apenasAPagar Then
                dvpGeral.Where.StatusParc_proc.Operator = WhereParameter.Operand.DifferentThan
                dvpGeral.Where.StatusParc_proc.Value = StatusParcela.ContasPagas
            End If
            dvpGeral.Query.Load()

            ' Only a full query with no rows falls back to ContasPagas. A filtered query that
            ' finds nothing returns the empty object unchanged.
            If dvpGeral.RowCount = 0 And Not apenasAPagar Then
                dvp = New ContasPagas

                dvp.Where.Empresa_pag.Value = empresa
                dvp.Where.ObraProc_Pag.Value = obra
                dvp.Where.NumProc_Pag.Value = processo
                dvp.Query.Load()

                Dim info As Parc_ProcInfo
                ' ContasPagas may hold several rows for one installment number. The first row seen
                ' supplies the copied fields, and the later rows count only toward the summed
                ' value.
                Dim parcelasIncluidas As New HashSet(Of Short)
                ' A list snapshot of the same loaded rows, so the value sum below can scan all
                ' rows of an installment while the recordset cursor moves.
                listaContasPagar = dvp.GetToList(Of ContasPagasInfo)()

                Do While Not dvp.UAURecordset.EOF
                    ' HashSet.Add returns False for a number already seen. MoveNext has to run
                    ' before Continue Do, or the loop would never advance.
                    If Not parcelasIncluidas.Add(dvp.NumParc_Pag) Then
                        dvp.UAURecordset.MoveNext()
                        Continue Do
                    End If

                    info = New Parc_ProcInfo

                    info.Empresa_proc = dvp.Empresa_pag
                    info.Obra_Proc = dvp.ObraProc_Pag
                    info.Num_Proc = dvp.NumProc_Pag
                    info.NumParc_Proc = dvp.NumParc_Pag
                    info.AcrescParc_Proc = dvp.AcrescParc_Pag
                    info.BanContParc_proc = dvp.BancoProc_Pag
                    info.CategMovFin_Proc = dvp.CategMovFin_Pag
                    info.ChqNome_Proc = dvp.ChqNome_Pag
                    info.CodigoBarra_Proc = dvp.CodigoBarra_pag
                    info.Conf_Proc = dvp.ConfProc_Pag
                    info.Conta_Proc = dvp.Conta_Pag
                    info.DataAprovEmissao_proc = dvp.DataAprovEmissao_pag
                    info.DataConfDt_Proc = dvp.DataConfDt_Pag
                    info.DataConfQdade_Proc = dvp.DataConfQdade_Pag
                    info.DataConfVl_Proc = dvp.DataConfVl_Pag
                    info.DataInicioCorrecao_Proc = dvp.DataInicioCorrecao_Pag
                    info.DescParc_Proc = dvp.DescParc_Pag
                    info.DocFiscal_Proc = dvp.NumFiscal_Pag
                    info.DtDocFisc_Proc = dvp.DtDocFisc_Pag
                    info.DtPagParc_Proc = dvp.DataPag_pag
                    info.DtVencParc_Proc = dvp.DataVencParc_Pag
                    info.EndEntr_Proc = dvp.EndEntr_Pag
                    info.EndPag_Proc = dvp.Endpag_Pag
                    info.HistLancPago_Proc = dvp.HistLancPago_Pag
                    info.HistLanc_Proc = dvp.HistLanc_Pag
                    info.IndiceReajuste_proc = dvp.IndiceReajuste_pag
                    info.NossoNumero_Proc = dvp.NossoNumero_pag
                    info.ObraFisc_Proc = dvp.ObrFiscal_Pag
                    info.ObsEntreg_Proc = dvp.ObsEntreg_Pag
                    info.ObsPag_Proc = dvp.ObsPag_Pag
                    info.PrioParc_Proc = dvp.PrioProc_Pag
                    info.ProvParc_Proc = dvp.ProvisaoProc_Pag
                    info.StatusBoleto_Proc = dvp.StatusBoleto_pag
                    ' Synthesized rows carry status 2, the value GravarParcelasProcessoPagamento
                    ' tests before deleting. Rows with this status are never deleted there.
                    info.StatusParc_proc = 2
                    info.TipoChq_Proc = dvp.TipoChq_Pag
                    info.TipopagParc_proc = dvp.TipoPagParc_pag
                    info.UsrAprovEmissao_proc = dvp.UsrAprovEmissao_pag
                    info.UsrConfDt_Proc = dvp.UsrConfDt_Pag
                    info.UsrConfEmiss_Proc = dvp.UsrAprovEmissao_pag
                    info.UsrConfQdade_Proc = dvp.UsrConfQdade_Pag
                    info.UsrConfVl_Proc = dvp.UsrConfVl_Pag
                    ' Adds ValorProc - Acresc + Desc over every row of this installment. Example:
                    ' rows (100, 10, 0) and (50, 0, 5) give 90 + 55 = 145.
                    info.ValorParc_Proc = listaContasPagar.FindAll(Function(x) x.NumParc_Pag = dvp.NumParc_Pag).Sum(Function(x) x.ValorProc_Pag - x.AcrescParc_Pag + x.DescParc_Pag)
                    info.VlDocFisc_Proc = dvp.DocFiscal_Pag

                    ' AddNew appends the row to dvpGeral, so the returned object holds the
                    ' synthesized installments.
                    dvpGeral.AddNew(info)

                    dvp.UAURecordset.MoveNext()
                Loop
            End If

            rtnParcProc = dvpGeral
        Catch ex As Exception
            Throw
        End Try

        Return rtnParcProc
    End Function
    ''' <summary>
    ''' Returns the process's installments whose status is not 0 or whose Conf_Proc contains a V.
    ''' </summary>
    Public Function ValidarParcProc(empresa As Integer, obra As String, processo As Integer) As Parc_Proc
        Dim rtnParcProc As Parc_Proc
        Dim strSQL As Text.StringBuilder

        Try
            strSQL = New Text.StringBuilder

            Using dvp As New Parc_Proc
                strSQL.Append("SELECT * FROM Parc_Proc ")
                ' empresa and processo are integers and go in as numbers. Single quotes in obra
                ' are doubled, so O'X becomes 'O''X'.
                strSQL.Append(" WHERE (Empresa_proc = " & empresa & " And Obra_Proc = '" & Replace(obra, "'", "''") & "' AND Num_Proc = " & processo & ")")
                strSQL.Append(" AND (StatusParc_proc <> 0 OR Conf_Proc LIKE '%V%') ")

                dvp.loadDefaultView(strSQL.ToString)

                rtnParcProc = dvp
            End Using


        Catch ex As Exception
            Throw
        End Try

        Return rtnParcProc
    End Function
    ''' <summary>
    ''' processos is a comma-separated list of process numbers. Ordering by the full key keeps each
    ''' process's installments together and in installment order.
    ''' </summary>
    Public Function ConsultarParcProcPorProcessos(empresa As Short, obra As String, processos As String) As Parc_Proc
        Dim rtnParcProc As Parc_Proc
        Dim dvp As Parc_Proc
        Dim strSQL As String

        dvp = New Parc_Proc

        Try
            strSQL = String.Format("SELECT * FROM Parc_proc WHERE Empresa_proc = {0} AND Obra_proc = '{1}' AND Num_Proc IN ({2}) ORDER BY Empresa_proc, Obra_Proc, Num_Proc, NumParc_Proc ",
                                 empresa,
                                 Replace(obra, "'", "''"),
                                 FormatarListaNumProc(processos))
            dvp.loadDefaultView(strSQL.ToString)

            rtnParcProc = dvp
        Catch ex As Exception
            Throw
        End Try

        Return rtnParcProc
    End Function
    ''' <summary>
    ''' Same as the previous query, but drops rows whose Conf_Proc contains V. Under SQL null logic,
    ''' rows with a NULL Conf_Proc are dropped as well.
    ''' </summary>
    Public Function ConsultarParcProcPorProcessosSemConfirmacaoValor(empresa As Short, obra As String, processos As String) As Parc_Proc
        Dim rtnParcProc As Parc_Proc
        Dim dvp As Parc_Proc
        Dim strSQL As String

        dvp = New Parc_Proc

        Try
            strSQL = String.Format("SELECT * FROM Parc_proc WHERE Empresa_proc = {0} AND Obra_proc = '{1}' AND Num_Proc IN ({2}) AND NOT Conf_Proc LIKE '%V%' ",
                                empresa,
                                Replace(obra, "'", "''"),
                                FormatarListaNumProc(processos))
            dvp.loadDefaultView(strSQL.ToString)

            rtnParcProc = dvp
        Catch ex As Exception
            Throw
        End Try

        Return rtnParcProc
    End Function

    ''' <summary>
    ''' Each item is trimmed of spaces, then of single quotes, parsed in invariant culture and
    ''' written back. Example: "'12', 7" becomes "12,7". An empty or non-numeric item, including an
    ''' empty input string, throws FormatException.
    ''' </summary>
    Private Function FormatarListaNumProc(processos As String) As String
        Return String.Join(",", processos.Split(","c).Select(Function(p) Integer.Parse(p.Trim().Trim("'"c), Globalization.CultureInfo.InvariantCulture).ToString(Globalization.CultureInfo.InvariantCulture)))
    End Function

    ''' <summary>
    ''' Loads only the DocFiscal_Proc column, for installments whose fiscal document differs from
    ''' the empty string. A caller can use RowCount to see whether any installment has one.
    ''' </summary>
    Public Function ConsultarDocFiscalEmParcProc(empresa As Integer, obra As String, processo As Integer) As Parc_Proc
        Dim rtnDocFiscal As Parc_Proc

        Try
            Using dvp As New Parc_Proc
                With dvp
                    .Query.AddResultColumn(dvp.ColumnNames.DocFiscal_Proc)

                    .Where.Empresa_proc.Value = empresa
                    .Where.Obra_Proc.Value = obra
                    .Where.Num_Proc.Value = processo
                    .Where.DocFiscal_Proc.Operator = WhereParameter.Operand.DifferentThan
                    .Where.DocFiscal_Proc.Value = String.Empty

                    .Query.Load()
                    rtnDocFiscal = dvp
                End With
            End Using
        Catch ex As Exception
            Throw
        End Try

        Return rtnDocFiscal
    End Function

    ''' <summary>
    ''' Syncs the stored installments of a process with listaParcelas. When apenasInserirParc is
    ''' False, stored rows are first deleted or updated; entries not yet stored are then inserted.
    ''' listaParcelas is changed in place: deleted entries are removed and Num_Proc is overwritten.
    ''' </summary>
    Public Function GravarParcelasProcessoPagamento(DadosProc As Dados_ProcInfo, listaParcelas As List(Of Parc_ProcInfo), Optional gravarHistorico As Boolean = True, Optional apenasInserirParc As Boolean = False, Optional listaParcelasMed As List(Of ParcProcMedicaoInfo) = Nothing) As ResultadoExecucao
        Dim rtn As ResultadoExecucao
        Dim infoExec As New ResultadoExecucao
        Dim dvsProc As Dados_Proc, dvsParcProc As Parc_Proc
        Dim infoParc As New Parc_ProcInfo
        Dim GerItensProc As New GerItensProc
        Dim GerFinanceiro As New GerFinanceiro
        Dim listaParcMedicao As New List(Of ParcProcMedicaoInfo)

        Try
            infoExec.Sucesso = True

            ' Without a stored process nothing is written. The message set below makes the final
            ' Sucesso False.
            dvsProc = ConsultarDadosProcPorChave(DadosProc.Empresa_proc, DadosProc.Obra_Proc, DadosProc.Num_Proc)

            If dvsProc.RowCount > 0 Then
                dvsParcProc = ConsultarParcelasPorProcesso(DadosProc.Empresa_proc, DadosProc.Obra_Proc, DadosProc.Num_Proc, False)

                'Excluir ou atualizar parcelas
                If Not apenasInserirParc Then
                    Do While Not dvsParcProc.DefaultView.EOF
                        infoParc = listaParcelas.Find(Function(x) x.Empresa_proc = dvsParcProc.Empresa_proc And x.Obra_Proc = dvsParcProc.Obra_Proc And x.Num_Proc = dvsParcProc.Num_Proc And x.NumParc_Proc = dvsParcProc.NumParc_Proc)

                        If listaParcelasMed IsNot Nothing Then
                            ' When listaParcelasMed is Nothing, listaParcMedicao stays the empty
                            ' list created above, so both medição branches are skipped.
                            listaParcMedicao = listaParcelasMed.Where(Function(x) x.NumParc_Proc = dvsParcProc.NumParc_Proc And x.Num_Proc = dvsParcProc.Num_Proc).ToList()
                        End If

                        ' Entries are matched on the full key. A missing entry, or a value that
                        ' rounds to 0.00, marks the row for deletion. Example: 0.004 rounds to
                        ' 0.00 and deletes; 0.005 rounds to 0.01 and updates.
                        If infoParc Is Nothing OrElse Math.Round(infoParc.ValorParc_Proc, 2, MidpointRounding.AwayFromZero) = 0 Then
                            ' Rows with status 2 are left untouched even when absent from the
                            ' list.
                            If dvsParcProc.StatusParc_proc <> 2 Then 'Apenas contas a pagar
                                ExcluirParcProc(dvsParcProc.GetInfoData())

                                ExcluirHistoricoDVQParcela(dvsParcProc.Empresa_proc, dvsParcProc.Obra_Proc, dvsParcProc.Num_Proc, dvsParcProc.NumParc_Proc)

                                ' Taking the entry out of the list keeps the insert phase and the
                                ' history step from acting on the deleted installment.
                                listaParcelas.Remove(infoParc)

                                'Excluir flag medicao
                                If listaParcMedicao.Count <> 0 Then
                                    AtualizarParcProcMedicaoParaExcluida(listaParcMedicao.First())
                                End If

                                ' Runs after every single deletion, not once after the loop.
                                GerFinanceiro.AtualizarSequenciaParcelas(DadosProc.Empresa_proc, DadosProc.Obra_Proc, DadosProc.Num_Proc)
                            End If
                        Else
                            infoParc.Num_Proc = DadosProc.Num_Proc
                            infoExec = GravarParcProc(infoParc)

                            ' Stops at the first failed update. Deletes and updates already done
                            ' in this call are not undone here.
                            If Not infoExec.Sucesso Then
                                rtn = infoExec
                                Return rtn
                            End If

                            'gravar flag medicao
                            If listaParcMedicao.Count <> 0 Then
                                GravarParcProcMedicao(listaParcMedicao)
                            End If
                        End If

                        dvsParcProc.MoveNext()
                    Loop
                End If

                'inserir parcelas
                Dim inserirParcela As Boolean = True
                ' Insert phase: an entry counts as new when no loaded row has the same
                ' NumParc_Proc. The loaded set still includes rows deleted above, but their
                ' entries were removed from the list.
                For Each infoParc In listaParcelas
                    inserirParcela = True

                    If dvsParcProc.RowCount > 0 Then
                        ' The update loop leaves the cursor at EOF, so each scan has to rewind
                        ' first.
                        dvsParcProc.DefaultView.MoveFirst()
                        Do While Not dvsParcProc.DefaultView.EOF
                            If dvsParcProc.NumParc_Proc = infoParc.NumParc_Proc Then
                                inserirParcela = False
                                Exit Do
                            End If

                            dvsParcProc.MoveNext()
                        Loop
                    End If

                    ' Only new entries with a positive value are written. Zero or negative entries
                    ' are skipped.
                    If inserirParcela And infoParc.ValorParc_Proc > 0 Then
                        infoParc.Num_Proc = DadosProc.Num_Proc

                        If DadosProc.TipoDoc_Proc = 29 Then
                            infoParc.CategMovFin_Proc = GerItensProc.ConsultarCategMovFinGeral(DadosProc.Empresa_proc, DadosProc.Num_Proc, DadosProc.Obra_Proc)
                        End If

                        infoExec = GravarParcProc(infoParc)

                        ' A failed insert does not stop the loop. infoExec keeps only the latest
                        ' write's result, and the final Sucesso is derived from its Mensagem.
                        If infoExec.Sucesso Then
                            DuplicarHistoricoDVQNovoProcesso(infoParc)
                        End If
                    End If

                    ' History is generated for every entry still in the list, whether or not it
                    ' was inserted, but only when the process has a purchase order.
                    If gravarHistorico AndAlso DadosProc.OrdemCompra_Proc > 0 Then
                        GerarHistoricoProcesso(infoParc, DadosProc.OrdemCompra_Proc, DadosProc.User_Proc)
                    End If
                Next

                'Excluir processo caso não fique nenhuma parcela
                dvsProc = ConsultarProcessoSemParcela(DadosProc.Empresa_proc, DadosProc.Obra_Proc, DadosProc.Num_Proc)

                If dvsProc.RowCount <> 0 Then
                    Dim listaProcessos As New List(Of Dados_ProcInfo)

                    listaProcessos.Add(dvsProc.GetInfoData)

                    ExcluirProcessoPagamento(DadosProc.Empresa_proc, DadosProc.Obra_Proc, listaProcessos, DadosProc.User_Proc, False)
                End If
            Else
                infoExec.Mensagem = String.Format("O processo {0} Não foi encontrado!", DadosProc.Num_Proc.ToString)
            End If

            ' Success is decided only by the message: an empty or blank Mensagem means True.
            infoExec.Sucesso = infoExec.Mensagem.Trim = ""
            rtn = infoExec
        Catch ex As Exception
            Throw
        End Try

        Return rtn
    End Function

    ''' <summary>
    ''' Same two-phase sync as the installment method, for addition/discount rows matched on
    ''' NumParc_acd, Numero_acd and Modo_acd.
    ''' </summary>
    Public Function GravarDescontosProcessoPagamento(codigoEmpresa As Integer, codigoObra As String, numeroProcesso As Integer, listaDesconto As List(Of AcrescDesc_ProcInfo)) As ResultadoExecucao
        Dim rtn As ResultadoExecucao
        Dim infoExec As New ResultadoExecucao
        Dim dvsProc As Dados_Proc, dvsAcrescDescProc As AcrescDesc_Proc
        Dim infoAD As New AcrescDesc_ProcInfo

        Try
            infoExec.Sucesso = True

            dvsProc = ConsultarDadosProcPorChave(codigoEmpresa, codigoObra, numeroProcesso)

            If dvsProc.RowCount > 0 Then
                dvsAcrescDescProc = ConsultarAcrescDescProc(codigoEmpresa, codigoObra, numeroProcesso, -1, 1, -1)

                Do While Not dvsAcrescDescProc.DefaultView.EOF
                    infoAD = listaDesconto.Find(Function(x) x.NumParc_acd = dvsAcrescDescProc.NumParc_acd And x.Numero_acd = dvsAcrescDescProc.Numero_acd And x.Modo_acd = dvsAcrescDescProc.Modo_acd)

                    ' Unlike the installment method, deletion requires the value to be exactly
                    ' zero, with no rounding.
                    If infoAD Is Nothing OrElse infoAD.Valor_acd = 0 Then
                        dvsAcrescDescProc.Delete(dvsAcrescDescProc.GetInfoData())
                    Else
                        infoAD.NumProc_acd = numeroProcesso

                        infoExec = GravarAcrescDescProc(infoAD)

                        If Not infoExec.Sucesso Then
                            rtn = infoExec
                            Return rtn
                        End If
                    End If

                    dvsAcrescDescProc.MoveNext()
                Loop

                Dim inserirParcela As Boolean = True
                For Each infoAD In listaDesconto
                    inserirParcela = True

                    If dvsAcrescDescProc.RowCount > 0 Then
                        dvsAcrescDescProc.DefaultView.MoveFirst()
                        Do While Not dvsAcrescDescProc.DefaultView.EOF
                            If dvsAcrescDescProc.NumParc_acd = infoAD.NumParc_acd And
                              dvsAcrescDescProc.Numero_acd = infoAD.Numero_acd And
                              dvsAcrescDescProc.Modo_acd = infoAD.Modo_acd Then

                                inserirParcela = False
                                Exit Do
                            End If

                            dvsAcrescDescProc.MoveNext()
                        Loop
                    End If

                    ' A failed insert here returns at once, unlike the installment insert phase.
                    If inserirParcela And infoAD.Valor_acd > 0 Then
                        infoAD.NumProc_acd = numeroProcesso

                        infoExec = GravarAcrescDescProc(infoAD)

                        If Not infoExec.Sucesso Then
                            rtn = infoExec
                            Return rtn
                        End If
                    End If
                Next
            Else
                infoExec.Mensagem = String.Format("O processo {0} Não foi encontrado!", numeroProcesso.ToString)
            End If

            infoExec.Sucesso = infoExec.Mensagem.Trim = ""
            rtn = infoExec
        Catch ex As Exception
            Throw
        End Try

        Return rtn
    End Function
    ''' <summary>
    ''' Inserts each row and adds its value to the matching installment's DescParc_Proc. Nothing
    ''' checks for rows already stored, so calling twice with the same list inserts twice and adds
    ''' the value twice.
    ''' </summary>
    Public Sub GravarDescontosProcessoPagamento(listaDesconto As List(Of AcrescDesc_ProcInfo))
        Dim infoParcProc As New Parc_ProcInfo
        Dim dvbParcProc As New Parc_Proc
        Dim dvsAcrescDescProc As New AcrescDesc_Proc

        Try
            For Each infoAD In listaDesconto
                dvsAcrescDescProc.Insert(infoAD)

                infoParcProc = ConsultarParcProcPorChave(infoAD.Empresa_acd, infoAD.Obra_acd, infoAD.NumProc_acd, infoAD.NumParc_acd).GetInfoData()

                ' When no installment matches, the discount row is still inserted, but no
                ' installment total changes.
                If Not IsNothing(infoParcProc) Then
                    infoParcProc.DescParc_Proc += infoAD.Valor_acd

                    dvbParcProc.Alter(infoParcProc)
                End If
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Same as the discount routine, adding to AcrescParc_Proc. With atualizarAcresParcela False,
    ''' only the addition rows are inserted.
    ''' </summary>
    Public Sub GravarAcrescimoProcessoPagamento(listaAcrescimo As List(Of AcrescDesc_ProcInfo), Optional atualizarAcresParcela As Boolean = True)
        Dim infoParcProc As New Parc_ProcInfo
        Dim dvbParcProc As New Parc_Proc
        Dim dvsAcrescDescProc As New AcrescDesc_Proc

        Try
            For Each infoAD In listaAcrescimo
                dvsAcrescDescProc.Insert(infoAD)

                If atualizarAcresParcela Then
                    infoParcProc = ConsultarParcProcPorChave(infoAD.Empresa_acd, infoAD.Obra_acd, infoAD.NumProc_acd, infoAD.NumParc_acd).GetInfoData()

                    If Not IsNothing(infoParcProc) Then
                        infoParcProc.AcrescParc_Proc += infoAD.Valor_acd

                        dvbParcProc.Alter(infoParcProc)
                    End If
                End If
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
