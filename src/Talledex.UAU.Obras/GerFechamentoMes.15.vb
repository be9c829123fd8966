' Checks a month close for an obra, finds the processes that block it, and logs them. The two
' query methods format empresa, obra and month values into T-SQL text, with single quotes in the
' obra doubled, and load the result into a repository view. The list builders then read that view
' row by row into item objects. The two message builders group items by empresa, obra, process and
' month, sort the groups by month, and pass the collected process numbers to
' AddLogFechamentoAutomatico each time the month changes and once after the last group.
' ExecutarAcoesProrrogacaoCustoProcesso runs three stock transfers in order and stops at the first
' one that fails.
Option Explicit On
Option Strict On

Imports System.Text
Imports Talledex.UAU.Comp
Imports System.Runtime.InteropServices

Partial Public Class GerFechamentoMes

    <ComVisible(False)>
    Public Function MontarMensagemProcessosSemAplicar(listItens As List(Of ItensProcNaoAplicados), dadosObra As DadosObraFecharMes) As Boolean
        Try
            Dim objTipologia As New GerTipologiaProducao()
            Dim processos As String = String.Empty
            Dim mensagem As String = String.Empty
            Dim objComposicoes As New GerComposicoes()
            Dim retorno As Boolean = True
            Dim mesAnterior As Date = Date.MinValue
            Dim contador As Integer = 0
            Dim listaAgrupada As New List(Of ItensProcNaoAplicados)

            If listItens.Count > 0 Then
                mensagem = "Não será possível realizar o fechamento do mês, pois existem processos que ainda não foram aplicados." & vbCrLf &
                           "Empresa  : " & CStr(listItens(0).Empresa) & " - " & DescEmpresa & vbCrLf &
                           "Obra     : " & listItens(0).Obra & " - " & DescObra & vbCrLf &
                           "Processo : "

                ' The tuple key collapses repeated rows into one entry per process per month.
                ' Three insumo rows of process 10 in one month give a single entry, so each
                ' process number is listed once for each month.
                listaAgrupada = listItens.GroupBy(Function(x) (x.Empresa, x.Obra, x.NumeroProc, x.MesPl)) _
                                         .Select(Function(y) New ItensProcNaoAplicados With {
                                                     .Empresa = y.First().Empresa,
                                                     .Obra = y.First().Obra,
                                                     .NumeroProc = y.First().NumeroProc,
                                                     .MesPl = y.First().MesPl}).ToList()

                ' Sorting by MesPl keeps all processes of a month together. Without it, the
                ' month-change check below would log the same month several times.
                For Each item In listaAgrupada.OrderBy(Function(z) z.MesPl).ToList()
                    retorno = False
                    contador += 1

                    ' Date.MinValue marks that no item has been read yet, so the first item never
                    ' triggers a log. For Jan(10, 11) and Feb(12), reaching 12 logs Jan with "10",
                    ' "11" on separate lines. Process 12 is then logged for Feb by the last-item
                    ' check.
                    If mesAnterior <> item.MesPl And mesAnterior <> Date.MinValue Then
                        ' The entry is dated mesAnterior because the accumulated numbers belong to
                        ' the previous month, not to item.MesPl.
                        AddLogFechamentoAutomatico(dadosObra, mesAnterior, 3, mensagem & processos & "Realize a aplicação de material desses processos, e tente realizar o fechamento novamente.", 1, False)
                        processos = ""
                    End If
                    processos = processos & CStr(item.NumeroProc) & vbCrLf
                    ' contador counts processed groups, so this fires exactly once, on the final
                    ' group, and writes the month still pending.
                    If contador = listaAgrupada.Count Then
                        AddLogFechamentoAutomatico(dadosObra, item.MesPl, 3, mensagem & processos & "Realize a aplicação de material desses processos, e tente realizar o fechamento novamente.", 1, False)
                        processos = ""
                    End If
                    mesAnterior = item.MesPl
                Next
            End If

            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Does nothing unless at least one of the three infoVoltaAutomatico settings has the tested
    ''' value, and then returns a new result with Sucesso = True. The three transfers run in order
    ''' and return at the first failure, and earlier transfers are not undone. First() throws if
    ''' listaMesesFechamento is empty.
    ''' </summary>
    Public Function ExecutarAcoesProrrogacaoCustoProcesso(dadosObra As DadosObraFecharMes, mesFechamento As Date) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao()
            ' The same TransferenciaEstoque instance is used for the second transfer and passed
            ' into the third.
            Dim transferencia As New TransferenciaEstoque()

            If dadosObra.infoVoltaAutomatico.AcaoPgtoSemQ_v = 2 OrElse dadosObra.infoVoltaAutomatico.AcaoEstoqueNaoAplicado_va = 1 OrElse dadosObra.infoVoltaAutomatico.AcaoPgtoAcompEntrega_va = 1 Then
                ' Both months are passed as text produced by CStr, which formats a Date according
                ' to the current culture.
                resultado = TransferirPlanejamentoEstoqueNaoAcompAutomatico(dadosObra.Empresa, dadosObra.Obra, CStr(mesFechamento), CStr(dadosObra.listaMesesFechamento.First().MesSubsequente))
                If Not resultado.Sucesso Then
                    Return resultado
                End If

                resultado = transferencia.TransferirEstoqueENaoAcompanhado(dadosObra.Empresa, dadosObra.Obra, CStr(mesFechamento), 0, True, CStr(dadosObra.listaMesesFechamento.First().MesSubsequente))
                If Not resultado.Sucesso Then
                    Return resultado
                End If

                resultado = TransferirEstoqueAdiantamentoAutomatico(dadosObra.Empresa, dadosObra.Obra, transferencia, _usuario, _moedaAtiva, _fecharMesAutomaticoObra)
                If Not resultado.Sucesso Then
                    Return resultado
                End If
            End If

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads EstoqueTemp rows of the month that have EstSai_tmp = 0. The inner joins drop rows that
    ''' have no PlanTotal or Insumos match. The left joins to InsumosGeral and UnidInsumoGeral fall
    ''' back to fixed texts when no match exists. Qtd_Planej_Fut adds up the planned quantity of the
    ''' same service, product, item and contract for the following month, counting only rows with no
    ''' Volta entry for that month, and is 0 when there are none.
    ''' </summary>
    Public Function ConsultarItensProcessoNaoAcompanhados(codigoEmpresa As Integer, codigoObra As String, mesFechar As Date) As Repositorio.EstoqueTemp
        Try
            Dim repEstoque As New Repositorio.EstoqueTemp()
            Dim sql As New StringBuilder()

            ' {0} is the numeric empresa, {1} the obra with quotes doubled, {2} the closing month
            ' and {3} the month after it, both as MM/dd/yyyy. The bracketed aliases such as
            ' [Insumos.Descr_ins] are the exact names that MontarListaInsumoPorcTempNaoAcompanhado
            ' reads through GetColumn.
            sql.Append(String.Format("DECLARE @EmpresaPar SMALLINT;
                                SET @EmpresaPar = {0};
                                DECLARE @ObraPar VARCHAR(5);
                                SET @ObraPar = '{1}';
                                DECLARE @MesPar DATETIME;
                                SET @MesPar = '{2}';
                                SELECT mes_tmp, InsumoProc_tmp, qtde_tmp, preco_tmp, numproc_tmp, Obra_tmp, Empresa_tmp, ins_tmp, Comp_tmp, item_tmp, Prod_tmp, contrato_tmp, qtde_tmp * preco_tmp as Total, Insumos.G1G2_ins, Insumos.Tipo_ins as TipoIns_tmp,
                                        Insumos.Descr_ins as [Insumos.Descr_ins], Insumos.Unid_ins as [Insumos.Unid_ins], PlanTotal.Descr_plt,
                                        COALESCE(InsumosGeral.Descr_ins,'Insumo inexistente') AS [InsumosGeral.Descr_ins],
                                        COALESCE(UnidInsumoGeral.CodUn_UnIns,'Unidade inexistente') AS [InsumosGeral.Unid_ins], CompPrecoReal_tmp, 
                                        COALESCE((SELECT SUM(PlanServ.Qdade_pls) Qtd_Planej_Fut 
                                                    FROM PlanServ
                                                    LEFT JOIN Volta ON PlanServ.Empresa_pls = Volta.Empresa_vo AND PlanServ.Obra_pls = Volta.Obra_vo AND PlanServ.Mes_pls = Volta.Mes_vo
                                                    WHERE Mes_pls = '{3}'
                                                    AND Empresa_pls = Empresa_tmp AND Obra_pls = Obra_tmp AND Serv_pls = Comp_tmp 
                                                    AND Prod_pls = Prod_tmp AND Item_pls = item_tmp AND Contrato_pls = contrato_tmp AND Volta.Mes_vo IS NULL), 0) Qtd_Planej_Fut 
                                FROM EstoqueTemp
                                INNER JOIN PlanTotal
                                    ON Empresa_plt = Empresa_tmp
                                    AND Obra_plt = Obra_tmp
                                    AND Contrato_plt = contrato_tmp
                                    AND Prod_plt = Prod_tmp
                                    AND Item_plt = item_tmp
                                    AND Serv_plt = Comp_tmp
                                    LEFT JOIN InsumosGeral
                                    ON InsumoProc_tmp = InsumosGeral.Cod_ins
                                    LEFT JOIN UnidInsumoGeral
                                    ON InsumosGeral.Cod_ins = CodIns_UnIns
                                    AND Padrao_UnIns = 1 
                                INNER JOIN Insumos
                                    ON Empresa_tmp = Empresa_ins
                                    AND Obra_tmp = Obra_ins
                                    AND ins_tmp = Insumos.Cod_ins
                                WHERE Empresa_tmp = @EmpresaPar
                                    AND Obra_tmp = @ObraPar
                                    AND mes_tmp = @MesPar
                                    AND EstSai_tmp = 0", codigoEmpresa, If(codigoObra, String.Empty).Replace("'", "''"), mesFechar.ToString("MM/dd/yyyy"), Date.Parse(CStr(DateAdd("M", 1, mesFechar))).ToString("MM/dd/yyyy")))

            ' The SQL runs here, and the repository is returned with its view ready for a
            ' row-by-row read.
            repEstoque.loadDefaultView(sql.ToString())
            Return repEstoque
        Catch ex As Exception
            Throw
        End Try
    End Function

    <ComVisible(False)>
    Public Function MontarListaInsumoPorcTempNaoAcompanhado(repEst As Repositorio.EstoqueTemp) As List(Of ItensProcTempNaoAcompanhados)
        Try
            Dim lista As New List(Of ItensProcTempNaoAcompanhados)

            While Not repEst.DefaultView.EOF
                Dim item As New ItensProcTempNaoAcompanhados()
                item.Empresa = repEst.Empresa_tmp
                item.Obra = repEst.Obra_tmp
                item.Produto = repEst.Prod_tmp
                item.Contrato = repEst.Contrato_tmp
                item.ItemPl = repEst.Item_tmp
                item.Servico = repEst.Comp_tmp
                item.InsumoPl = repEst.Ins_tmp
                item.MesPl = repEst.Mes_tmp
                item.NumeroProc = repEst.NumProc_tmp
                item.InsumoProc = repEst.InsumoProc_tmp
                item.G1G2 = CInt(repEst.GetColumn("G1G2_ins"))
                item.TipoSI = CInt(repEst.GetColumn("TipoIns_tmp"))
                item.Quantidade = CDec(repEst.Qtde_tmp)
                item.Preco = CDec(repEst.Preco_tmp)
                ' Total is computed in the query as qtde_tmp * preco_tmp, not here.
                item.Total = CDec(repEst.GetColumn("Total"))
                item.UnidadeInsPl = CStr(repEst.GetColumn("Insumos.Unid_ins"))
                item.DescInsumoPl = CStr(repEst.GetColumn("Insumos.Descr_ins"))
                item.DescPlanTotal = CStr(repEst.GetColumn("Descr_plt"))
                item.DescInsumoGeral = CStr(repEst.GetColumn("InsumosGeral.Descr_ins"))
                item.UnidInsGeral = CStr(repEst.GetColumn("InsumosGeral.Unid_ins"))
                item.ValorCompoReal = CDec(repEst.GetColumn("CompPrecoReal_tmp"))
                item.QuantidadePlanej = CDec(repEst.GetColumn("Qtd_Planej_Fut"))
                lista.Add(item)
                ' Without MoveNext the loop never reaches EOF.
                repEst.MoveNext()
            End While

            Return lista
        Catch ex As Exception
            Throw
        End Try
    End Function

    <ComVisible(False)>
    Public Function MontarMensagemBloqueioItensProcSemAcompEntreg(listItens As List(Of ItensProcTempNaoAcompanhados), dadosObra As DadosObraFecharMes) As Boolean
        Try
            Dim listaAgrupada As New List(Of ItensProcTempNaoAcompanhados)
            Dim processos As String = String.Empty
            Dim mensagem As String = String.Empty
            Dim retorno As Boolean = True
            Dim mesAnterior As Date = Date.MinValue
            Dim contador As Integer = 0

            If listItens.Count > 0 Then
                mensagem = "Não será possível realizar o fechamento do mês, pois existem processos que ainda não tiveram o acompanhamento de entrega realizado." & vbCrLf &
                           "Empresa    : " & CStr(listItens(0).Empresa) & " - " & DescEmpresa & vbCrLf &
                           "Obra       : " & listItens(0).Obra & " - " & DescObra & vbCrLf &
                           "Processo(s): "

                listaAgrupada = listItens.GroupBy(Function(x) (x.Empresa, x.Obra, x.NumeroProc, x.MesPl)) _
                                         .Select(Function(y) New ItensProcTempNaoAcompanhados With {
                                                     .Empresa = y.First().Empresa,
                                                     .Obra = y.First().Obra,
                                                     .NumeroProc = y.First().NumeroProc,
                                                     .MesPl = y.First().MesPl}).ToList()

                ' Set before the loop because a non-empty input always gives at least one group,
                ' so the result is the same as setting it inside the loop.
                retorno = False

                For Each item In listaAgrupada.OrderBy(Function(z) z.MesPl).ToList()
                    contador += 1

                    If mesAnterior <> item.MesPl And mesAnterior <> Date.MinValue Then
                        AddLogFechamentoAutomatico(dadosObra, mesAnterior, 4, mensagem & processos & vbCrLf & "Realize o acompanhamento de entrega desses processos, e tente realizar o fechamento novamente.", 1, False)
                        processos = ""
                    End If
                    ' The separator goes only between numbers, so 10, 11 and 12 in one month
                    ' become "10, 11, 12".
                    processos = processos & If(processos <> "", ", ", "") & CStr(item.NumeroProc)
                    If contador = listaAgrupada.Count Then
                        AddLogFechamentoAutomatico(dadosObra, item.MesPl, 4, mensagem & processos & vbCrLf & "Realize o acompanhamento de entrega desses processos, e tente realizar o fechamento novamente.", 1, False)
                        processos = ""
                    End If
                    mesAnterior = item.MesPl
                Next
            End If

            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns installments of processes whose SI items are planned for the month and that have a
    ''' stock row with status 0 or 1. The process must have ApropDataPgto_procpar = 1, one of the
    ''' listed document types and an installment status other than 2. DISTINCT removes the
    ''' duplicates produced when an installment joins several items or stock rows. ValPagar is value
    ''' plus increase minus discount. The payment date is not filtered here, so callers must do
    ''' that.
    ''' </summary>
    Public Function ConsultarProcessosSemAcompEntregApropCustoPgto(codigoEmpresa As Integer, codigoObra As String, mesFechamento As Date) As Repositorio.Dados_Proc
        Try
            Dim repProc As New Repositorio.Dados_Proc()
            Dim sql As New StringBuilder()

            sql.Append(String.Format("DECLARE @EmpresaPar SMALLINT;
                                SET @EmpresaPar = {0};
                                DECLARE @ObraPar VARCHAR(5);
                                SET @ObraPar = '{1}';
                                DECLARE @MesPar DATETIME;
                                SET @MesPar = '{2}';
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
                                        INNER JOIN FEstoque 
                                            ON FEstoque.Empresa_est = ItemProcSI.Empresa_itsi 
                                            AND FEstoque.Obra_Est = ItemProcSI.Obra_itsi
                                            AND FEstoque.NumProc_Est = ItemProcSI.NumProc_itsi
                                            AND FEstoque.Status_Est IN(0,1)
                                WHERE  ItemProcSI.PLMes_itsi = @MesPar
                                        AND Parc_Proc.Obra_proc = @ObraPar
                                        AND TipoDoc_Proc IN(0,2,10,11,26)
                                        AND Parc_Proc.Empresa_Proc = @EmpresaPar
                                        AND ApropDataPgto_procpar = 1
                                        AND StatusParc_proc <> 2 ", codigoEmpresa, If(codigoObra, String.Empty).Replace("'", "''"), mesFechamento.ToString("MM/dd/yyyy")))

            repProc.loadDefaultView(sql.ToString())
            Return repProc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the query once for each closing month and keeps only rows whose payment date falls in
    ''' that month. Each row is tagged with that month in MesFechamento. ValorParcela comes from
    ''' ValorParc_Proc, so increases and discounts are left out. Status, Adiantamento and
    ''' CodDepartamento are not filled.
    ''' </summary>
    Private Function MontarListaProcAcompEntregaPendenteApropCustoDtPgto(dadosObra As DadosObraFecharMes) As List(Of DadosParcelaProc)
        Dim repProc As New Repositorio.Dados_Proc()
        Dim lista As New List(Of DadosParcelaProc)

        Try
            For Each mes As MesFechamento In dadosObra.listaMesesFechamento
                ' The repository is replaced on every month, so the instance created above is
                ' never read.
                repProc = ConsultarProcessosSemAcompEntregApropCustoPgto(dadosObra.Empresa, dadosObra.Obra, CDate(mes.Mes))

                While Not repProc.DefaultView.EOF
                    ' Compared as "MM/yyyy" text, so the day and time do not matter. A payment on
                    ' the 15th of the closing month is kept, while one in the next month is
                    ' skipped. CDate throws on a null payment date.
                    If CDate(repProc.DefaultView.Fields("DtPagParc_Proc").Value).ToString("MM/yyyy") = CDate(mes.Mes).ToString("MM/yyyy") Then
                        lista.Add(New DadosParcelaProc With {
                                      .Empresa = CShort(repProc.DefaultView.Fields("Empresa_Proc").Value),
                                      .Obra = CStr(repProc.DefaultView.Fields("Obra_proc").Value),
                                      .NumProcesso = CInt(repProc.DefaultView.Fields("Num_Proc").Value),
                                      .NumParcela = CInt(repProc.DefaultView.Fields("NumParc_Proc").Value),
                                      .ValorParcela = CDbl(repProc.DefaultView.Fields("ValorParc_Proc").Value),
                                      .DataVencimento = CDate(repProc.DefaultView.Fields("DtVencParc_Proc").Value),
                                      .DataPagamento = CDate(repProc.DefaultView.Fields("DtPagParc_Proc").Value),
                                      .TipoDocumento = CByte(repProc.DefaultView.Fields("TipoDoc_Proc").Value),
                                      .MesFechamento = CDate(mes.Mes)})
                    End If
                    ' MoveNext sits outside the If, so rejected rows also move the view forward
                    ' and the loop still ends at EOF.
                    repProc.DefaultView.MoveNext()
                End While
            Next

            Return lista
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
