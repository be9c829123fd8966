' Writes the month-closing run's log entries and runs checks that can block a month close for one
' company and work site. Queued entries in _ListaVoltaLogExecucao are numbered per company, site
' and month. The highest stored number for each key is first read into _DicUltimoNumLogMes and
' then counted upward in memory, and the entries are inserted in multi-row batches. The checks
' build SQL text directly, run it through the data-access entities or ADO recordsets, and report
' through a ResultadoExecucao whose Sucesso flag and message text carry any divergence found.
' ExcluirLogObraNoMesFechamento clears a site's stored error entries so its checks can be logged
' afresh.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Helpers

Partial Public Class GerFechamentoMes

    ''' <summary>
    ''' Writes every entry of _ListaVoltaLogExecucao to VoltaLogExecucao, giving each one the next
    ''' Num_vle for its company, site and month. _DicUltimoNumLogMes must be seeded from the
    ''' database before ObterProximoNumeroLog is called, which is why the lookup loop runs before
    ''' the batch loop.
    ''' </summary>
    Private Sub GravarLogFechamentoAutomatico()

        ' 1000 matches the SQL Server limit on row constructors in one INSERT ... VALUES
        ' statement, so each batch fits in a single statement; with 2500 entries the loop runs at
        ' i = 0, 1000 and 2000.
        Dim TAMANHO_LOTE As Integer = 1000
        Dim strSql As New StringBuilder
        ' The count is read once and the list itself is used directly, so entries must not be
        ' added or removed while this method runs.
        Dim ListaVoltaLogExecucaoTotal As Integer = _ListaVoltaLogExecucao.Count
        Dim ListaVoltaLogExecucaoLote As New List(Of VoltaLogExecucaoInfo)
        Dim arrLogVoltaLogExecucao As String = String.Empty
        Dim sqlEntity As New SqlClientEntity
        Dim VoltaLogExecucao As New VoltaLogExecucao
        Dim strChave As String = String.Empty

        Try


            'Se não tiver nenhum registro para salvar (foi excluido algum que execucao manual) ent se retira
            If (ListaVoltaLogExecucaoTotal = 0) Then
                ' Returning here avoids building an empty key list and an INSERT with no VALUES
                ' rows, which would not be valid SQL.
                Exit Sub
            End If

            ' One comma-separated key per queued entry, each made of company, site, five empty
            ' fields and the month as day/month/year, all pipe-separated; the database function
            ' joined in ConsultarLogExecucaoAutomaticoPorChave yields the Empresa, Obra and mesPl
            ' columns matched against this list.
            strChave = String.Join(",", _ListaVoltaLogExecucao.Select(Function(x) String.Format("{0}|{1}||||||{2:dd/MM/yyyy}", x.Empresa_vle, x.Obra_vle, x.Mes_vle)))

            'Carrega os valores do Número sequencia do log
            'Esta mudança foi feita pois estava pegando o número sequencia dentro do for, com isso estava deixando lento
            'Estamos pegando antes do for o número, para isso precisamos trabalhar em memória para contabilizar
            'o próximo número
            VoltaLogExecucao = ConsultarLogExecucaoAutomaticoPorChave(strChave)

            ' The result has one row per company, site and month that already has stored log rows;
            ' keys with no stored log are absent and later start at 1.
            Do While VoltaLogExecucao.DefaultView.EOF = False
                ' This key keeps only month and year and must stay identical to the key built for
                ' ObterProximoNumeroLog inside the batch loop, or seeded counters would never be
                ' found.
                strChave = String.Format("{0}|{1}|{2:MM/yyyy}", VoltaLogExecucao.Empresa_vle, VoltaLogExecucao.Obra_vle, VoltaLogExecucao.Mes_vle)
                ' An existing entry is kept, so a counter already advanced earlier in this
                ' object's life is not reset to the stored maximum; if two stored rows map to the
                ' same month key, only the first value read counts.
                If (Not _DicUltimoNumLogMes.ContainsKey(strChave)) Then
                    _DicUltimoNumLogMes.Add(strChave, CInt(VoltaLogExecucao.GetColumn("NumLog")))
                End If
                VoltaLogExecucao.MoveNext()
            Loop
            'Fim

            For i As Integer = 0 To ListaVoltaLogExecucaoTotal - 1 Step TAMANHO_LOTE
                ' The last batch may be shorter: with 2500 entries, i = 2000 gives Math.Min(1000,
                ' 500) = 500.
                Dim TamanhoLoteAtual As Integer = Math.Min(TAMANHO_LOTE, ListaVoltaLogExecucaoTotal - i)
                ListaVoltaLogExecucaoLote = _ListaVoltaLogExecucao.Skip(i).Take(TamanhoLoteAtual).ToList()

                If ListaVoltaLogExecucaoLote.Count > 0 Then
                    strSql.Clear()

                    strSql.AppendLine("INSERT INTO VoltaLogExecucao(Empresa_vle, Obra_vle, Mes_vle, Num_vle, Tipo_vle, Log_vle, DataExecucao_vle, LogErro_vle) VALUES ")

                    ' Numbers are drawn as String.Join walks the batch, so entries sharing a key
                    ' get consecutive numbers in list order: a stored maximum of 4 gives the next
                    ' three entries for that key 5, 6 and 7. Site and log text have single quotes
                    ' doubled to stay inside their SQL literals, the month is written as
                    ' MM/dd/yyyy, and the execution time is the server's GETDATE().
                    arrLogVoltaLogExecucao = String.Join(",", ListaVoltaLogExecucaoLote.Select(Function(x) String.Format("({0},'{1}','{2:MM/dd/yyyy}',{3},{4},'{5}', GETDATE(),{6})", x.Empresa_vle, Replace(x.Obra_vle, "'", "''"), x.Mes_vle, ObterProximoNumeroLog(String.Format("{0}|{1}|{2:MM/yyyy}", x.Empresa_vle, x.Obra_vle, x.Mes_vle)), x.Tipo_vle, Replace(x.Log_vle, "'", "''"), x.LogErro_vle)))
                    strSql.AppendLine(String.Format("{0};", arrLogVoltaLogExecucao))
                    ' Each batch is sent as a separate statement, one per pass of the loop.
                    sqlEntity.ExecuteSql(strSql.ToString())
                End If

            Next i

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the next log number for an "empresa|obra|MM/yyyy" key by raising the in-memory
    ''' counter, which also stays raised so the following call for the same key continues from
    ''' there.
    ''' </summary>
    Private Function ObterProximoNumeroLog(ByVal strChave As String) As Integer
        Try
            'Trabalha em memória
            If _DicUltimoNumLogMes.ContainsKey(strChave) Then

                _DicUltimoNumLogMes(strChave) += 1

            Else
                ' A key not seeded from the database has no stored log for that month, so
                ' numbering starts at 1.
                _DicUltimoNumLogMes(strChave) = 1
            End If

            Return _DicUltimoNumLogMes(strChave)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads, for each company, site and month named in strChave, the highest Num_vle already
    ''' stored, with ISNULL turning a null MAX into 0. Only keys matching at least one stored row
    ''' come back, because of the inner join and the grouping; the caller treats missing keys as
    ''' new.
    ''' </summary>
    Public Function ConsultarLogExecucaoAutomaticoPorChave(ByVal strChave As String) As VoltaLogExecucao
        Try

            Dim VoltaLogExecucao As New VoltaLogExecucao
            Dim sql As New StringBuilder

            sql.Append(String.Format("SELECT VoltaLogExecucao.Empresa_vle,VoltaLogExecucao.Obra_vle, VoltaLogExecucao.Mes_vle, ISNULL(MAX(Num_vle), 0) As NumLog
                                FROM VoltaLogExecucao 
                                    INNER JOIN dbo.fn_ListaChaveInsumoPlanejamento('{0}',',') Item
                                 ON VoltaLogExecucao.Empresa_vle = Item.Empresa
                                 AND VoltaLogExecucao.Obra_vle = Item.Obra
                                 AND VoltaLogExecucao.Mes_vle = Item.mesPl
                        GROUP BY VoltaLogExecucao.Empresa_vle,VoltaLogExecucao.Obra_vle, VoltaLogExecucao.Mes_vle", Replace(strChave, "'", "''")))


            ' The rows are then walked through DefaultView with EOF and MoveNext, as
            ' GravarLogFechamentoAutomatico does.
            VoltaLogExecucao.loadDefaultView(sql.ToString())
            Return VoltaLogExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes the stored log rows flagged as errors (LogErro_vle = 1) for the site so its checks
    ''' can be recorded again. The filters set are company, site and error flag; no month is set,
    ''' and rows with other LogErro_vle values are not matched.
    ''' </summary>
    Public Sub ExcluirLogObraNoMesFechamento(ByVal dadosObra As DadosObraFecharMes)
        Try
            Dim VoltaLogExecucao As New VoltaLogExecucao

            'Excluir todos os itens com erro de execução da Obra,
            'para podermos validar todos os erros novamente
            VoltaLogExecucao.Where.Empresa_vle.Value = dadosObra.Empresa
            VoltaLogExecucao.Where.Obra_vle.Value = dadosObra.Obra
            VoltaLogExecucao.Where.LogErro_vle.Value = 1

            VoltaLogExecucao.Query.DeleteFromQuery("AND")
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Compares, per company, site, contract, product, item, service and input, the disbursement
    ''' from the paid and payable views against the calculated cost in the closing period, and fails
    ''' when any line differs by more than 0.2. The period runs from mesfecha to one day before the
    ''' same day of the next month, so a month's first day covers that whole month.
    ''' </summary>
    Public Function ValidarCustoDiferenteDesembolsoNoMesFechamento(ByVal dadosObra As DadosObraFecharMes,
                                                   ByVal mesfecha As Date) As ResultadoExecucao
        Try
            Dim ResultadoExecucao As New ResultadoExecucao
            Dim strSql As New StringBuilder
            Dim CompIns As New CompIns
            Dim Msg As String = ""

            ' UNION ALL keeps identical paid and payable rows instead of merging them. The FULL
            ' OUTER JOIN matches both sides per month, so a line found on one side only still
            ' appears, with COALESCE giving 0 for the missing sum. The cost side also groups by
            ' quantity, input type and ProdEq_plt, so one line may give several rows, which the
            ' outer SUM adds up. The outer GROUP BY drops the date, so sums cover the whole
            ' period. HAVING > 0.2 lets a 0.15 difference pass but reports 0.25.
            strSql.Append(String.Format("DECLARE @EmpresaPar SMALLINT;
                              SET @EmpresaPar = {0};
                              DECLARE @ObraPar VARCHAR(5);
                              SET @ObraPar = '{1}';
                              DECLARE @DataInicialPar DATETIME;
                              SET @DataInicialPar = '{2}';
                              DECLARE @DataFinalPar DATETIME;
                              SET @DataFinalPar = '{3}';
                              SELECT COALESCE(Desembolso.Empresa, Custo.Empresa) Empresa,
                                       COALESCE(Desembolso.Obra, Custo.Obra) Obra,
                                       COALESCE(Desembolso.Contrato, Custo.Contrato) Contrato,
                                       COALESCE(Desembolso.Produto, Custo.Produto) Produto,
                                       COALESCE(Desembolso.Item, Custo.Item) Item,
                                       COALESCE(Desembolso.Servico, Custo.Servico) Servico,
                                       COALESCE(Desembolso.Insumo, Custo.Insumo) Insumo,
                                       COALESCE(CAST(SUM(Desembolso.Desembolso) AS NUMERIC(18, 2)), 0) AS Desembolso,
                                       COALESCE(CAST(SUM(Custo.Custo) AS NUMERIC(18, 2)), 0) AS Custo
                                FROM   (
                                           SELECT Empresa,
                                                  Obra,
                                                  Contrato,
                                                  Produto,
                                                  Item,
                                                  Servico,
                                                  Insumo,
                                                  DATA,
                                                  SUM(Total)  AS Desembolso
                                           FROM   (
                                                      SELECT Empresa_des  AS Empresa,
                                                             Obra_des     AS Obra,
                                                             ContratoPl_des AS Contrato,
                                                             ProdutoPl_des AS Produto,
                                                             ItemPl_des   AS Item,
                                                             CompPl_des   AS Servico,
                                                             InsumoPl_des AS Insumo,
                                                             TotalLiq_des AS Total,
                                                             PlMes_des    AS DATA
                                                      FROM   VwDesembolsoPago
                                                      WHERE  Empresa_des = @EmpresaPar
                                                             AND Obra_des = @ObraPar
                                                             AND PlMes_des BETWEEN @DataInicialPar AND @DataFinalPar
                                                      UNION
                                                      ALL       SELECT Empresa_des,
                                                                       Obra_des,
                                                                       ContratoPl_des,
                                                                       ProdutoPl_des,
                                                                       ItemPl_des,
                                                                       CompPl_des,
                                                                       InsumoPl_des,
                                                                       TotalLiq_des,
                                                                       PlMes_des AS DATA
                                                                FROM   VwDesembolsoAPagar
                                                                WHERE  Empresa_des = @EmpresaPar
                                                                       AND Obra_des = @ObraPar
                                                                       AND PlMes_des BETWEEN @DataInicialPar AND @DataFinalPar
                                                  )           AS desemb
                                           GROUP BY
                                                  Empresa,
                                                  Obra,
                                                  Contrato,
                                                  Produto,
                                                  Item,
                                                  Servico,
                                                  Insumo,
                                                  DATA
                                       )       AS Desembolso
                                       FULL OUTER JOIN (
                                                SELECT VwCalculoCusto.Empresa_cins AS Empresa,
                                                       VwCalculoCusto.Obra_cins AS Obra,
                                                       VwCalculoCusto.Contrato_cins AS Contrato,
                                                       VwCalculoCusto.Prod_cins AS Produto,
                                                       VwCalculoCusto.Item_cins AS Item,
                                                       VwCalculoCusto.Serv_plt AS Servico,
                                                       VwCalculoCusto.Ins_cins AS Insumo,
                                                       SUM(COALESCE(VwCalculoCusto.CustoTotal, 0)) AS Custo,
                                                       VwCalculoCusto.Mes_pls AS Mes
                                                FROM   VwCalculoCusto
                                                WHERE  VwCalculoCusto.Ins_cins IS NOT NULL
                                                       AND VwCalculoCusto.Empresa_cins = @EmpresaPar
                                                       AND VwCalculoCusto.Obra_cins = @ObraPar
                                                       AND VwCalculoCusto.Mes_pls BETWEEN @DataInicialPar AND @DataFinalPar
                                                GROUP BY
                                                       VwCalculoCusto.Empresa_cins,
                                                       VwCalculoCusto.Obra_cins,
                                                       VwCalculoCusto.Item_cins,
                                                       VwCalculoCusto.Serv_plt,
                                                       VwCalculoCusto.Prod_cins,
                                                       VwCalculoCusto.Contrato_cins,
                                                       VwCalculoCusto.Mes_pls,
                                                       VwCalculoCusto.Qdade_pls,
                                                       VwCalculoCusto.Tipo_ins,
                                                       VwCalculoCusto.ProdEq_plt,
                                                       VwCalculoCusto.Ins_cins
                                            )  AS Custo
                                            ON  Desembolso.Empresa = Custo.Empresa
                                            AND Desembolso.Obra = Custo.Obra
                                            AND Desembolso.Contrato = Custo.Contrato
                                            AND Desembolso.Produto = Custo.Produto
                                            AND Desembolso.Item = Custo.Item
                                            AND Desembolso.Servico = Custo.Servico
                                            AND Desembolso.Insumo = Custo.Insumo
                                            AND Desembolso.Data = Custo.Mes
                                GROUP BY
                                       COALESCE(Desembolso.Empresa, Custo.Empresa),
                                       COALESCE(Desembolso.Obra, Custo.Obra),
                                       COALESCE(Desembolso.Contrato, Custo.Contrato),
                                       COALESCE(Desembolso.Produto, Custo.Produto),
                                       COALESCE(Desembolso.Item, Custo.Item),
                                       COALESCE(Desembolso.Servico, Custo.Servico),
                                       COALESCE(Desembolso.Insumo, Custo.Insumo)
                                HAVING ABS(
                                           COALESCE(CAST(SUM(Desembolso.Desembolso) AS NUMERIC(18, 2)), 0) - COALESCE(CAST(SUM(Custo.Custo) AS NUMERIC(18, 2)), 0)
                                       ) > 0.2
                                ORDER BY
                                       COALESCE(Desembolso.Empresa, Custo.Empresa),
                                       COALESCE(Desembolso.Obra, Custo.Obra),
                                       COALESCE(Desembolso.Contrato, Custo.Contrato),
                                       COALESCE(Desembolso.Produto, Custo.Produto),
                                       COALESCE(Desembolso.Item, Custo.Item),
                                       COALESCE(Desembolso.Servico, Custo.Servico),
                                       COALESCE(Desembolso.Insumo, Custo.Insumo) ", dadosObra.Empresa, Replace(dadosObra.Obra, "'", "''"), mesfecha.ToString("MM/dd/yyyy"), DateAdd("d", -1, DateAdd("m", 1, mesfecha)).ToString("MM/dd/yyyy")))



            CompIns.loadDefaultView(strSql.ToString())

            ' Any returned row means at least one line is out by more than 0.2, so the close is
            ' refused and the message lists every such line.
            If CompIns.RowCount > 0 Then
                Msg = "Fechamento de mês não pode ser confirmado corretamente. Existem Custo diferente do Desembolso no mês. " & ControlChars.CrLf & ControlChars.CrLf & "Empresa: " & dadosObra.Empresa & ControlChars.CrLf & "Obra: " & dadosObra.Obra & ControlChars.CrLf & "Mes: " & mesfecha.ToString("MM/dd/yyyy") & ControlChars.CrLf & ControlChars.CrLf


                ' Rows arrive sorted by the grouping keys, so the message lists lines in contract,
                ' product, item, service and input order.
                Do While CompIns.DefaultView.EOF = False

                    Msg = Msg & "Produto:" & CompIns.GetColumn("Produto") & ControlChars.CrLf
                    Msg = Msg & "Contrato:" & CompIns.GetColumn("Contrato") & ControlChars.CrLf
                    Msg = Msg & "Item:" & CompIns.GetColumn("Item") & ControlChars.CrLf
                    Msg = Msg & "Serviço:" & CompIns.GetColumn("Servico") & ControlChars.CrLf
                    Msg = Msg & "Insumo:" & CompIns.GetColumn("Insumo") & ControlChars.CrLf
                    Msg = Msg & "Custo:" & CompIns.GetColumn("Custo") & ControlChars.CrLf
                    Msg = Msg & "Desembolso:" & CompIns.GetColumn("Desembolso") & ControlChars.CrLf

                    Msg = Msg & ControlChars.CrLf
                    CompIns.MoveNext()
                Loop
                ' The whole text goes in as a single message after the loop; callers decide on
                ' Sucesso being False.
                ResultadoExecucao.AddMensagem(Msg)
                ResultadoExecucao.Sucesso = False
            Else
                ResultadoExecucao.Sucesso = True
            End If

            Return ResultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the payment-process checks in a fixed order: the advance check first, returning at once
    ''' on failure, then, only when ValidarDesembolso is set, the check from GerProcessoPagamento,
    ''' whose result replaces the first. With ValidarDesembolso off, the successful result of the
    ''' advance check is returned.
    ''' </summary>
    Public Function ValidacoesProcessosPagamentoMesFechamento(ByVal empresa As Integer,
                                                              ByVal obra As String, mes As Date) As ResultadoExecucao
        Try
            Dim ResultadoExecucao As New ResultadoExecucao
            Dim GerProcessoPagamento As New GerProcessoPagamento

            ResultadoExecucao = Me.ValidarTotalAdiantamentosVincContratos(empresa, obra)
            If ResultadoExecucao.Sucesso = False Then Return ResultadoExecucao

            If Me.ValidarDesembolso Then
                ResultadoExecucao = GerProcessoPagamento.ValidarTotalVinculoDiferenteTotalItem(empresa, obra, mes)
            End If

            Return ResultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The parameters have no declared type and are Object under Option Strict Off; they are passed
    ''' on unchanged to ConsultarContratosVinculadosPlanComAdiantamentos, where late binding
    ''' converts them to Integer and String.
    ''' </summary>
    Private Function ValidarTotalAdiantamentosVincContratos(ByVal empresa, ByVal obra) As ResultadoExecucao
        Try
            Dim ConfigUAU As New GerConfiguracoesUAU
            Dim ResultadoExecucao As New ResultadoExecucao
            Dim ListAdContratosVinculados As New Recordset
            Dim AdDigSis As New Recordset
            Dim Mensagem As String = ""

            ' Success is the starting value, so when the setting is off or no divergence is found
            ' the close is allowed.
            ResultadoExecucao.Sucesso = True

            ' The check runs only when the returned setting value is exactly "Sim"; any other
            ' value skips it.
            If ConfigUAU.ConsultarConfigGerais("Suporte", "ValidaAdiantamentoComSiAdiant", "-1") = "Sim" Then
                ' Caso Configurações Gerais Suporte/ValidaAdiantamentoComSiAdiant=Sim,
                ' verificar se todos os contratos vinculados a todos os processos de adiantamento
                ' não possuem SIs com valores diferentes (AdContSi), caso encontre, não realiza o fechamento

                ListAdContratosVinculados = ConsultarContratosVinculadosPlanComAdiantamentos(empresa, obra)
                Do While ListAdContratosVinculados.EOF = False
                    ' One lookup per contract and advance-process pair; only the current row of
                    ' the returned recordset is read, so at most one divergence per pair goes into
                    ' the message.
                    AdDigSis = ConsultarAdContSiDiferenteAdiantamentos(
                        ListAdContratosVinculados.Fields.Item("Empresa_ContPl").Value,
                        ListAdContratosVinculados.Fields.Item("Obra_ContPl").Value,
                        ListAdContratosVinculados.Fields.Item("CodCont_ContPl").Value,
                        ListAdContratosVinculados.Fields.Item("NumProc_AdCont").Value)

                    If AdDigSis.RecordCount > 0 Then
                        Mensagem &=
                            "Empresa : " & AdDigSis.Fields.Item("Empresa_AdCont").Value & vbCrLf &
                            "Obra    : " & AdDigSis.Fields.Item("Obra_AdCont").Value & vbCrLf &
                            "Número do Contrato: " & AdDigSis.Fields.Item("Contrato_AdCont").Value & vbCrLf &
                            "Número do Processo: " & AdDigSis.Fields.Item("NumProc_AdCont").Value & vbCrLf &
                            "Total Adiantamento: " & AdDigSis.Fields.Item("TotalAdiant").Value & vbCrLf &
                            "Total AdContSi : " & AdDigSis.Fields.Item("TotalAdSis").Value & vbCrLf &
                            "Diferença : " & AdDigSis.Fields.Item("DiffTotal").Value & vbCrLf &
                            vbCrLf
                    End If
                    ListAdContratosVinculados.MoveNext()
                Loop

                ' Divergences from all contracts are gathered before failing, so the user sees the
                ' complete list in one message.
                If Mensagem <> "" Then
                    ResultadoExecucao.Sucesso = False
                    ' Mensagem is assigned directly here, replacing any earlier text, whereas
                    ' ValidarCustoDiferenteDesembolsoNoMesFechamento appends through AddMensagem.
                    ResultadoExecucao.Mensagem = "O fechamento não será realizado, pois foram encontrados processos de adiantamento de contrato, com seus valores divergentes de suas SIs." & vbCrLf & vbCrLf & Mensagem
                End If
            End If

            Return ResultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists each contract of the site that has advance processes, one row per contract and process
    ''' number; GROUP BY collapses repeated AdiantamentoContrato rows for the same pair. The site
    ''' code has single quotes doubled before it goes into its SQL literal.
    ''' </summary>
    Public Function ConsultarContratosVinculadosPlanComAdiantamentos(ByVal empresa As Integer, ByVal obra As String) As Recordset
        Try
            Dim sqlEntity As New SqlClientEntity
            Dim strSQL As New StringBuilder

            strSQL.Append(String.Format("SELECT Empresa_ContPl, CodCont_ContPl, Obra_ContPl, NumProc_AdCont 
                     FROM ContratoPl cp 
                          INNER JOIN AdiantamentoContrato ac 
                                ON  ac.Empresa_AdCont = cp.Empresa_ContPl 
                                AND ac.Contrato_AdCont = cp.CodCont_ContPl 
                                AND ac.Obra_AdCont = cp.Obra_ContPl 
                     WHERE Empresa_ContPl = {0}
                     AND Obra_ContPl = '{1}'
                     GROUP BY Empresa_ContPl, CodCont_ContPl, Obra_ContPl, NumProc_AdCont", empresa, Replace(obra, "'", "''")))

            Return sqlEntity.LoadSqlRecordset(strSQL.ToString())
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
