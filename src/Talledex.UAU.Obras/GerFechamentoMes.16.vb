' Runs several steps of closing a month for one company and obra, mostly by building SQL text,
' loading it through loadDefaultView into repository objects and reading rows back as typed lists.
' Values are inlined into the SQL rather than passed as parameters, so single quotes in text are
' doubled and dates are parsed and rewritten month first.
' InserirCustoTransferirProcessosPendentesConfirmacaoQ selects item rows of processes lacking the
' Q confirmation and hands them to InserirCustoTransferirProcessos, which queues one
' insert-or-update per item on EstoqueTemp and runs them all at the end. Other steps read class
' state such as ListaParcelasProrrogacao, MoedaAtiva, usuario, DescEmpresa, DescObra and
' FecharMesAutomaticoObra, so that state must be filled before these methods are called.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Fiscal
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Repositorio
Imports Newtonsoft.Json

Partial Public Class GerFechamentoMes

    ''' <summary>
    ''' Returns a successful result without doing anything unless one of the two flags matches;
    ''' otherwise the result is whatever ProrrogarApropriarCustoDtPgtoProcessos returns for the
    ''' class-level ListaParcelasProrrogacao, MoedaAtiva and usuario.
    ''' </summary>
    Public Function ExecutarAcoesProrrogarCustoDataPagamentoProcesso(dadosObra As DadosObraFecharMes, mesFechameto As Date) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao With {
                .Sucesso = True
            }
            'Prorrogar custo, à pagamentos à processos que tiveram alteração na data de pagamento
            If dadosObra.infoVoltaAutomatico.AcaoPgtoSemQ_v = 2 OrElse dadosObra.infoVoltaAutomatico.AcaoPgtoAcompEntrega_va = 1 Then
                ' First throws if listaMesesFechamento is empty, and only the first month's
                ' MesSubsequente is passed on, as a string.
                resultado = ProrrogarApropriarCustoDtPgtoProcessos(ListaParcelasProrrogacao, mesFechameto, CStr(dadosObra.listaMesesFechamento.First.MesSubsequente), MoedaAtiva, usuario)
            End If

            Return resultado
        Catch ex As Exception

            ' Rethrowing with a bare Throw keeps the original stack trace, so the Try adds no
            ' handling of its own.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns company, obra and process number for every ContasPagas row of the obra, with no
    ''' month filter and no DISTINCT, so a process with several paid rows appears once per row;
    ''' ComVisible(False) hides the member from COM clients.
    ''' </summary>
    <ComVisible(False)>
    Public Function ConsultarParcelasPagasPorObra(dadosObra As DadosObraFecharMes) As List(Of ContasPagasInfo)
        Try
            Dim listaInfo As New List(Of ContasPagasInfo)
            Dim contas As New ContasPagas
            Dim sql As New Text.StringBuilder()

            ' The company is inlined as a number and the obra as a quoted literal with quotes
            ' doubled, so O'B is sent as 'O''B'.
            sql.Append($"DECLARE @EmpresaPar SMALLINT;
                                SET @EmpresaPar = {dadosObra.Empresa};
                                DECLARE @ObraPar VARCHAR(5);
                                SET @ObraPar = '{Replace(dadosObra.Obra, "'", "''")}';
                                SELECT Empresa_pag, ObraProc_Pag, NumProc_Pag  
                                 FROM ContasPagas 
                                 WHERE Empresa_pag = @EmpresaPar
                                    AND ObraProc_Pag = @ObraPar")
            contas.loadDefaultView(sql.ToString())
            listaInfo = contas.GetToList(Of ContasPagasInfo)()

            Return listaInfo

        Catch ex As Exception

            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the distinct installments whose process has ItemProcSI rows planned for the given
    ''' month in the obra and company, whose Conf_Proc text contains no Q, and whose document type
    ''' is outside the listed codes. The inner join on DadosProcParam drops processes without a
    ''' parameter row. ValPagar is value plus addition minus discount, e.g. 1000 + 50 - 20 = 1030.
    ''' </summary>
    Public Function ConsultarProcessosPendentesConfirmacaoQ(empresa As Integer, obra As String, mes As String) As Dados_Proc
        Try
            Dim sql As New Text.StringBuilder()
            Dim dados As New Dados_Proc
            ' The month string is parsed with the current culture and rewritten as MM/dd/yyyy;
            ' text that does not parse as a date makes DateTime.Parse throw before any SQL is
            ' sent.
            sql.Append(String.Format("DECLARE @Empresa_tmp1 SMALLINT;
                            SET @Empresa_tmp1 = {0};
                            DECLARE @Obra_tmp2 VARCHAR(5);
                            SET @Obra_tmp2 = '{1}';
                            DECLARE @Mes_tmp3 DATETIME;
                            SET @Mes_tmp3 = '{2}';
                            SELECT DISTINCT Dados_Proc.Num_Proc,
                                   ValorParc_Proc + AcrescParc_proc - DescParc_proc AS ValPagar,
                                   ChqNome_Proc,
                                   DtPagParc_Proc,
                                   Conf_Proc,
                                   BanContParc_Proc,
                                   PrioParc_Proc,
                                   Dados_Proc.Obra_Proc,
                                   TipoChq_Proc,
                                   ValorParc_Proc,
                                   AcrescParc_Proc,
                                   DescParc_Proc,
                                   ProvParc_Proc,
                                   TipoDoc_Proc,
                                   VlDocFisc_Proc,
                                   DtVencParc_Proc,
                                   NumParc_Proc,
                                   UsrConfDt_Proc,
                                   UsrConfVl_Proc,
                                   UsrConfQdade_Proc,
                                   DataConfDt_Proc,
                                   DataConfVl_Proc,
                                   DataConfQdade_Proc,
                                   Dados_Proc.Empresa_Proc,
                                   StatusParc_proc,
                                   Adiantamento_ProcPar,
                                   CodDepartamento_ProcPar
                            FROM   ItemProcSI
                                   INNER JOIN Parc_Proc
                                        ON  ItemProcSI.Obra_itsi = Parc_Proc.obra_proc
                                        AND ItemProcSI.NumProc_itsi = Parc_Proc.Num_Proc
                                        AND ItemProcSI.Empresa_itsi = Parc_Proc.Empresa_Proc
                                   INNER JOIN Dados_Proc
                                        ON  ItemProcSI.Obra_itsi = Dados_Proc.Obra_Proc
                                        AND ItemProcSI.NumProc_itsi = Dados_Proc.Num_Proc
                                        AND ItemProcSI.Empresa_itsi = Dados_Proc.Empresa_Proc
                                    INNER JOIN DadosProcParam AS dpp
                                        ON dpp.Empresa_ProcPar = Dados_Proc.Empresa_proc
                                        AND dpp.Obra_ProcPar = Dados_Proc.Obra_Proc
                                        AND dpp.NumProc_ProcPar = Dados_Proc.Num_Proc
                            WHERE  ItemProcSI.PLMes_itsi = @Mes_tmp3
                                   AND Parc_Proc.Obra_proc = @Obra_tmp2
                                   AND NOT (Conf_proc LIKE '%Q%')
                                   AND TipoDoc_Proc NOT IN(0,2,9,10,11,26)
                                   AND Parc_Proc.Empresa_Proc = @Empresa_tmp1 ", empresa, Replace(obra, "'", "''"), DateTime.Parse(mes).ToString("MM/dd/yyyy")))

            dados.loadDefaultView(sql.ToString())

            Return dados
        Catch ex As Exception

            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same filter as ConsultarProcessosPendentesConfirmacaoQ, narrowed to processes with
    ''' ApropDataPgto_procpar = 1 and returning fewer columns; processes with the flag at 0 are the
    ''' ones InserirCustoTransferirProcessosPendentesConfirmacaoQ moves into EstoqueTemp.
    ''' </summary>
    Public Function ConsultarProcPendentesConfQApropCustoDtPgto(empresa As Integer, obra As String, mes As String) As Dados_Proc
        Try
            Dim sql As New Text.StringBuilder()
            Dim dados As New Dados_Proc
            sql.Append(String.Format("DECLARE @Empresa_tmp1 SMALLINT;
                            SET @Empresa_tmp1 = {0};
                            DECLARE @Obra_tmp2 VARCHAR(5);
                            SET @Obra_tmp2 = '{1}';
                            DECLARE @Mes_tmp3 DATETIME;
                            SET @Mes_tmp3 = '{2}';
                            SELECT DISTINCT Dados_Proc.Num_Proc,
                                   ValorParc_Proc + AcrescParc_proc - DescParc_proc AS ValPagar,
                                   DtPagParc_Proc,
                                   Conf_Proc,
                                   Dados_Proc.Obra_Proc,
                                   ValorParc_Proc,
                                   TipoDoc_Proc,
                                   VlDocFisc_Proc,
                                   DtVencParc_Proc,
                                   NumParc_Proc,
                                   Dados_Proc.Empresa_Proc,
                                   Dados_Proc.Num_Proc
                            FROM   ItemProcSI
                                   INNER JOIN Parc_Proc
                                        ON  ItemProcSI.Obra_itsi = Parc_Proc.obra_proc
                                        AND ItemProcSI.NumProc_itsi = Parc_Proc.Num_Proc
                                        AND ItemProcSI.Empresa_itsi = Parc_Proc.Empresa_Proc
                                   INNER JOIN Dados_Proc
                                        ON  ItemProcSI.Obra_itsi = Dados_Proc.Obra_Proc
                                        AND ItemProcSI.NumProc_itsi = Dados_Proc.Num_Proc
                                        AND ItemProcSI.Empresa_itsi = Dados_Proc.Empresa_Proc
                                    INNER JOIN DadosProcParam AS dpp
                                        ON dpp.Empresa_ProcPar = Dados_Proc.Empresa_proc
                                        AND dpp.Obra_ProcPar = Dados_Proc.Obra_Proc
                                        AND dpp.NumProc_ProcPar = Dados_Proc.Num_Proc
                            WHERE  ItemProcSI.PLMes_itsi = @Mes_tmp3
                                   AND Parc_Proc.Obra_proc = @Obra_tmp2
                                   AND NOT (Conf_proc LIKE '%Q%')
                                   AND TipoDoc_Proc NOT IN(0,2,9,10,11,26)
                                   AND Parc_Proc.Empresa_Proc = @Empresa_tmp1
                                   AND ApropDataPgto_procpar = 1 ", empresa, Replace(obra, "'", "''"), DateTime.Parse(mes).ToString("MM/dd/yyyy")))

            dados.loadDefaultView(sql.ToString())

            Return dados
        Catch ex As Exception

            Throw
        End Try

    End Function

    ''' <summary>
    ''' Selects the ItemProcSI rows of the month whose process lacks the Q confirmation and has
    ''' ApropDataPgto_procpar = 0, and passes them to InserirCustoTransferirProcessos. Unlike the
    ''' other queries, the format arguments are month, obra, company in that order.
    ''' </summary>
    Public Sub InserirCustoTransferirProcessosPendentesConfirmacaoQ(empresa As Integer, obra As String, mes As String)
        Try
            Dim sql As New Text.StringBuilder()
            Dim dados As New ItemProcSI

            ' CROSS APPLY keeps an item row only when the correlated subquery finds its process;
            ' the DISTINCT on the three key columns, all tied to the outer row, yields at most one
            ' match, so item rows are not duplicated. Preco is cast to NUMERIC(38, 14) before
            ' being read.
            sql.Append(String.Format("SELECT Empresa_itsi
		                          ,Obra_itsi
		                          ,NumProc_itsi
		                          ,InsumoProc_itsi
		                          ,Item_itsi
		                          ,Prod_itsi
		                          ,Contrato_itsi
		                          ,Comp_itsi
		                          ,InsumoPL_itsi
		                          ,PLMes_itsi
		                          ,Qtde_itsi
		                          ,CAST(Preco_itsi AS NUMERIC(38, 14)) Preco_itsi 
		                          ,Porc_itsi
		                          ,ValDesconto_itsi
                              FROM ItemProcSI
                            CROSS APPLY(SELECT DISTINCT Parc_Proc.Empresa_Proc, Parc_Proc.obra_proc, Parc_Proc.Num_Proc
                                          FROM Parc_proc
                                    INNER JOIN Dados_Proc
                                            ON Parc_Proc.obra_proc = Dados_Proc.Obra_Proc
                                           AND Parc_Proc.Num_Proc = Dados_Proc.Num_Proc
                                           AND Parc_Proc.Empresa_Proc = Dados_Proc.Empresa_Proc
                                    INNER JOIN DadosProcParam AS dpp
                                        ON dpp.Empresa_ProcPar = Parc_Proc.Empresa_Proc
                                        AND dpp.Obra_ProcPar = Parc_Proc.obra_proc
                                        AND dpp.NumProc_ProcPar = Parc_Proc.Num_Proc
                                    WHERE  ItemProcSI.Obra_itsi = Parc_Proc.obra_proc
                                        AND ItemProcSI.NumProc_itsi = Parc_Proc.Num_Proc
                                        AND ItemProcSI.Empresa_itsi = Parc_Proc.Empresa_Proc
                                        AND  ItemProcSI.PLMes_itsi = '{0}'
                                        AND Parc_Proc.Obra_proc = '{1}'
                                        AND NOT (Conf_proc LIKE '%Q%')
                                        AND TipoDoc_Proc NOT IN(0,2,9,10,11,26)
                                        AND Parc_Proc.Empresa_Proc = {2} 
                                        AND ApropDataPgto_procpar = 0) AS Parc ", DateTime.Parse(mes).ToString("MM/dd/yyyy"), Replace(obra, "'", "''"), empresa))

            dados.loadDefaultView(sql.ToString())

            ' Nothing is written when no item qualifies.
            If dados.RowCount > 0 Then
                InserirCustoTransferirProcessos(dados.GetToList(Of ItemProcSIInfo)())
            End If

        Catch ex As Exception

            Throw
        End Try
    End Sub

    ''' <summary>
    ''' For each item, builds a WHERE on the ten key columns plus EstSai_tmp = 0, then an IF COUNT =
    ''' 0 INSERT ELSE UPDATE statement on EstoqueTemp with that same WHERE, queues it, and executes
    ''' the whole queue once after the loop. An empty list returns before any query.
    ''' </summary>
    <ComVisible(False)>
    Public Sub InserirCustoTransferirProcessos(listaCustoTransf As List(Of ItemProcSIInfo))
        Try
            Dim inClause As String = ""
            Dim listaInsumosPrevistos As New List(Of InsumosInfo)
            Dim planejamento As New GerPlanejamento
            Dim obra As New GerObras
            Dim precoRealInserido As Double = 0

            Dim sql As String = ""
            Dim sqlInsert As String = ""

            Dim comandoSql As New ComandosSQLNoQuery()

            If listaCustoTransf.Count = 0 Then
                Exit Sub
            End If

            ' Only in automatic closing, loads the planned insumos of the company and obra taken
            ' from the first item, so every item is expected to share them. Grouping gives one
            ' quoted code per distinct insumo, e.g. A1, A1, B'2 becomes 'A1','B''2'. Otherwise the
            ' list stays empty and every existing row takes the price branch below.
            If FecharMesAutomaticoObra Then
                inClause = String.Join(",", (From item In listaCustoTransf
                                             Group item By keys = New With {Key item.Empresa_itsi, Key item.Obra_itsi, Key item.InsumoPL_itsi} Into Group
                                             Select New InsumosInfo With {.Cod_ins = keys.InsumoPL_itsi}).ToList().Select(Function(x) "'" & Replace(x.Cod_ins, "'", "''") & "'").ToList().ToArray)
                listaInsumosPrevistos = planejamento.ConsultarInsumosPorEmpresaObraInsumos(listaCustoTransf.First.Empresa_itsi, listaCustoTransf.First.Obra_itsi, inClause).GetToList(Of InsumosInfo)()
            End If

            For Each custoTransf In listaCustoTransf
                ' Reset on each pass and written as CompPrecoReal_tmp of a new row; nothing in the
                ' loop sets another value.
                precoRealInserido = 0
                sql = "  WHERE Empresa_tmp = " & custoTransf.Empresa_itsi &
                "    AND Obra_tmp = '" & Replace(custoTransf.Obra_itsi, "'", "''") & "'" &
                "    AND Item_tmp = '" & Replace(custoTransf.Item_itsi, "'", "''") & "'" &
                "    AND Mes_tmp = '" & DateTime.Parse(CStr(custoTransf.PLMes_itsi)).ToString("MM/dd/yyyy") & "'" &
                "    AND Comp_tmp = '" & Replace(custoTransf.Comp_itsi, "'", "''") & "'" &
                "    AND Prod_tmp = " & custoTransf.Prod_itsi &
                "    AND Contrato_tmp = " & custoTransf.Contrato_itsi &
                "    AND Ins_tmp  = '" & Replace(custoTransf.InsumoPL_itsi, "'", "''") & "'" &
                "    AND NumProc_tmp = " & custoTransf.NumProc_itsi &
                "    AND InsumoProc_tmp = '" & Replace(custoTransf.InsumoProc_itsi, "'", "''") & "'" &
                "    AND EstSai_tmp =  0 "

                ' Str formats numbers with a period as decimal separator whatever the culture, and
                ' with a leading space for positives, e.g. Str(12.5) gives " 12.5", which keeps
                ' the SQL numeric literals valid.
                sqlInsert = " IF (SELECT COUNT(1) cont FROM EstoqueTemp " & sql & ") = 0 " &
                "  INSERT INTO EstoqueTemp(Empresa_tmp, Obra_tmp, Item_tmp, Mes_tmp, Comp_tmp" &
                ", Prod_tmp, Contrato_tmp, Ins_tmp, NumProc_tmp, InsumoProc_tmp, EstSai_tmp, Qtde_tmp, Preco_tmp, CompPrecoReal_tmp)" &
                " VALUES(" & CStr(custoTransf.Empresa_itsi) & ", '" & Replace(custoTransf.Obra_itsi, "'", "''") & "', '" & Replace(custoTransf.Item_itsi, "'", "''") & "', '" & DateTime.Parse(CStr(custoTransf.PLMes_itsi)).ToString("MM/dd/yyyy") & "', '" & Replace(custoTransf.Comp_itsi, "'", "''") & "'" &
                ", " & CStr(custoTransf.Prod_itsi) & ", " & CStr(custoTransf.Contrato_itsi) & ", '" & Replace(custoTransf.InsumoPL_itsi, "'", "''") & "', " & custoTransf.NumProc_itsi & ", '" & Replace(custoTransf.InsumoProc_itsi, "'", "''") & "', " & CStr(0) & ", " & Str(CDec(custoTransf.Qtde_itsi)) & ", " & Str(custoTransf.Preco_itsi) & ", " & Str(precoRealInserido) & ") "
                sqlInsert = sqlInsert & " ELSE " & " UPDATE EstoqueTemp "
                ' When the row already exists, an insumo found among the planned ones adds to the
                ' quantity (3 + 2 = 5) and leaves the price; any other adds to the price (10 + 4 =
                ' 14) and leaves the quantity.
                If listaInsumosPrevistos.Where(Function(x) x.Cod_ins = custoTransf.InsumoPL_itsi).Count <> 0 Then
                    sqlInsert = sqlInsert & " SET Qtde_tmp = Qtde_tmp + " & Str(CDec(custoTransf.Qtde_itsi))
                Else
                    sqlInsert = sqlInsert & " SET Preco_tmp = Preco_tmp + " & Str(custoTransf.Preco_itsi)
                End If
                ' Reusing the same WHERE makes the UPDATE touch exactly the row whose existence
                ' was checked.
                sqlInsert = sqlInsert & sql

                comandoSql.AdicionarComando(sqlInsert)
            Next
            ' Statements are only queued inside the loop; all of them run here in a single call.
            comandoSql.ExecutarComandos("EstoqueTemp", True, False)
        Catch ex As Exception

            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns success when the list is Nothing or empty. Otherwise writes one closing log per
    ''' month holding the header plus that month's process and installment list, and returns failure
    ''' with just the header as message. The header uses company and obra from the first installment
    ''' together with DescEmpresa and DescObra.
    ''' </summary>
    <ComVisible(False)>
    Public Function MontarMensagemBloqueioProcessosSemConfirmacaoQ(listaParcelas As List(Of DadosParcelaProc), dadosObra As DadosObraFecharMes) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao With {
            .Sucesso = True
        }

        If listaParcelas Is Nothing OrElse listaParcelas.Count = 0 Then
            Return resultado
        End If

        Dim mensagem = "Não foi possível prosseguir com o fechamento do mês. Os processos listados necessitam da confirmação Q." & vbCrLf &
        "Empresa: " & listaParcelas.First().Empresa & " - " & DescEmpresa & vbCrLf &
        "Obra: " & listaParcelas.First().Obra & " - " & DescObra & vbCrLf

        ' GroupBy keeps the order in which keys first appear, so sorting first yields groups in
        ' ascending month order, e.g. months M2, M1, M2 give groups M1 then M2.
        Dim lista = listaParcelas.OrderBy(Function(x) x.MesFechamento).GroupBy(Function(x) x.MesFechamento).ToList()

        For Each item In lista
            ' Produces text such as "Proc: 12 Parc: 1, Proc: 12 Parc: 2" for the month's
            ' installments.
            Dim processosParcelas = String.Join(", ", item.Select(Function(parc) "Proc: " & parc.NumProcesso & " Parc: " & parc.NumParcela))
            Dim msg = mensagem & vbCrLf & processosParcelas

            Me.AddLogFechamentoAutomatico(dadosObra, item.Key, 0, msg, 1, False)
        Next

        ' The returned message leaves out the process list, which reaches only the logs written
        ' above.
        resultado.Sucesso = False
        resultado.Mensagem = mensagem

        Return resultado
    End Function

End Class
