' Supports synchronizing a budget into the planning schedule. It builds SQL that finds planned
' monthly services falling outside their plan's date range, and it fills a per-instance temporary
' schedule table. It also re-prices input compositions that were added during synchronization and
' builds readable change logs. The temporary table names live in the fields
' _tempPlanilhaCronograma and _tempTabDadosOrcamentoSinc.
' CriarTabelasTempSincronizacaoOrcamentoPlan assigns them, GravarTempPlanilhaCronograma writes to
' one of them, and ExcluirTabelasTempSincronizacaoOrcamentoPlan drops both. So creation must come
' first. The members Itemizador and TipoDistribuicao steer which services are processed and how
' months are filled.
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Obras.Classes
Imports Talledex.UAU.Obras.Classes.AlteracaoOrcamento

Partial Public Class ExportacaoOrcamento


#Region "Métodos Privados"
    ''' <summary>
    ''' Returns, without running it, a query for PLANSERV monthly rows (plus the plan start and end
    ''' dates) whose month lies outside the start-to-end month range of their PlanTotal row. Rows
    ''' are restricted to the services listed in listaPlanilha and to the product and contract of
    ''' its first element. First throws on an empty list, so callers must pass at least one
    ''' planilha.
    ''' </summary>
    Private Function MontarConsultaServicosPLForaDoPeriodoServicoOrcado(listaPlanilha As List(Of Planilha)) As String

        Dim sqlClient As New SqlClientEntity

        Try
            ' The derived table from MontarValuesPlanilha must expose Empresa, Obra, NumOrca, Item
            ' and Servico, because it is joined on those names. DATEADD(MONTH, DATEDIFF(MONTH, 0,
            ' d), 0) truncates a date to the 1st of its month. With an end date mid-month, a
            ' Mes_pls in that same month is kept out of the result, while any later month is
            ' selected.
            Return String.Format("SELECT DISTINCT ps.*, DataIni_plt, DataFim_plt
                      FROM OrcaPlan op
                    INNER JOIN PLANILHA pla 
                        ON pla.Num_pla = op.NumPla_op
                        AND pla.Serv_pla <> '" & Itemizador & "'
					INNER JOIN OrcaPlanTotal
					ON Empresa_opt = pla.Empresa_pla
					AND Obra_opt = pla.Obra_pla
					AND NumOp_opt = OP.Num_op
                    INNER JOIN PlanTotal pt
	                    ON pt.Empresa_plt = Empresa_opt
	                    AND pt.Obra_plt = Obra_opt
	                    AND pt.Prod_plt = op.Prod_op
	                    AND pt.Contrato_plt = op.Contrato_op
	                    AND pt.Id_plt = IdPlt_opt
                    INNER JOIN PLANSERV ps 
	                    ON ps.Empresa_pls = pt.Empresa_plt
	                    AND ps.Obra_pls = pt.Obra_plt
	                    AND ps.Prod_pls = pt.Prod_plt
	                    AND ps.Contrato_pls = pt.Contrato_plt
	                    AND ps.Item_pls = pt.Item_plt
	                    AND ps.Serv_pls = pt.Serv_plt
                    INNER JOIN ({0}) SERVS 
                        ON SERVS.Empresa = Empresa_pla
                           AND SERVS.Obra = Obra_pla
                           AND SERVS.NumOrca = NumOrca_pla
                           AND SERVS.Item = PLA.Item_pla
                           AND SERVS.Servico = PLA.Serv_pla
                   WHERE op.Prod_op = {1}
                     AND op.Contrato_op = {2}
	                 AND (ps.Mes_pls > DATEADD(MONTH, DATEDIFF(MONTH, 0, pt.DataFim_plt), 0) OR ps.Mes_pls < DATEADD(MONTH, DATEDIFF(MONTH, 0, pt.DataIni_plt), 0))",
                               MontarValuesPlanilha(listaPlanilha),
                               listaPlanilha.First.Produto,
                               listaPlanilha.First.Contrato)

        Catch ex As Exception

            ' A bare Throw rethrows the same exception with its original stack trace, so the Try
            ' block only passes errors to the caller.
            Throw

        End Try


    End Function

    ''' <summary>
    ''' Fills the temporary schedule table with month-by-month quantities for the services in
    ''' listaPlanilha. All INSERTs are batched in comandoSql and executed together at the end. The
    ''' temporary table must already exist, so CriarTabelasTempSincronizacaoOrcamentoPlan has to run
    ''' first.
    ''' </summary>
    Private Sub GravarTempPlanilhaCronograma(listaPlanilha As List(Of Planilha), listaPlanilhaSincronizada As List(Of Planilha))

        Dim comandoSql As New ComandosSQLNoQuery
        Dim mesesOrcados As Dictionary(Of Date, Double)

        Try

            ' Modes 0 and 1 compute the monthly distribution from the synchronized rows. Mode 2
            ' copies the existing PlanilhaCronograma rows. Any other value adds no command.
            Select Case TipoDistribuicao
                Case 0, 1
                    ' Rows whose service equals Itemizador are skipped. Grouping by (Item,
                    ' Service) makes duplicate rows of one service produce a single set of
                    ' inserts.
                    For Each servico In listaPlanilha.
                                        Where(Function(x) x.Serv_pla <> Itemizador).
                                        GroupBy(Function(x) (x.Item_pla, x.Serv_pla))

                        ' Values are taken from the matching synchronized row rather than from
                        ' listaPlanilha. A service with no synchronized counterpart (index -1)
                        ' gets no schedule rows.
                        Dim index = listaPlanilhaSincronizada.FindIndex(Function(x) x.Item_pla = servico.Key.Item1 AndAlso
                                                                            x.Serv_pla = servico.Key.Item2)
                        If index <> -1 Then

                            Dim planilhaSinc = listaPlanilhaSincronizada(index)

                            ' Each dictionary entry is one month (key) with its quantity (value),
                            ' and it becomes one INSERT.
                            mesesOrcados = DistribuirMesesOrcados(planilhaSinc)

                            For Each periodo In mesesOrcados

                                ' Single quotes in text values are doubled so they stay inside the
                                ' SQL literals. Str always writes a period as the decimal
                                ' separator, whatever the current culture, which keeps the
                                ' quantity a valid SQL number.
                                comandoSql.AdicionarComando(String.Format("INSERT INTO {0} 
                                                (Empresa_plm,
                                                 Obra_plm,
                                                 NumOrca_plm,
                                                 Serv_plm,
                                                 Item_plm,
                                                 Periodo_plm,
                                                 Qtde_plm)
                                          Values({1},
                                                 '{2}',
                                                  {3},
                                                 '{4}',
                                                 '{5}',
                                                 {6},
                                                 {7})",
                                                      _tempPlanilhaCronograma,
                                                      planilhaSinc.Empresa_pla,
                                                      Replace(planilhaSinc.Obra_pla, "'", "''"),
                                                      planilhaSinc.NumOrca_pla,
                                                      Replace(planilhaSinc.Serv_pla, "'", "''"),
                                                      Replace(planilhaSinc.Item_pla, "'", "''"),
                                                      MetodosGerais.FormatarDataBD(periodo.Key, False),
                                                      Str(periodo.Value)))

                            Next

                        End If

                    Next

                ' Copies in one INSERT…SELECT the stored schedule of exactly the services listed
                ' in listaPlanilha, matched through the same derived table used by the other
                ' queries.
                Case 2
                    comandoSql.AdicionarComando(String.Format("INSERT INTO {0} 
                                                (Empresa_plm,
                                                 Obra_plm,
                                                 NumOrca_plm,
                                                 Serv_plm,
                                                 Item_plm,
                                                 Periodo_plm,
                                                 Qtde_plm)
                                          SELECT Empresa_plm,
                                                 Obra_plm,
                                                 NumOrca_plm,
                                                 Serv_plm,
                                                 Item_plm,
                                                 Periodo_plm,
                                                 Qtde_plm
                                            FROM PlanilhaCronograma 
                                    INNER JOIN ({1}) SERVS 
                                       ON SERVS.Empresa = Empresa_plm
                                          AND SERVS.Obra = Obra_plm
                                          AND SERVS.NumOrca = NumOrca_plm
                                          AND SERVS.Item = Item_plm
                                          AND SERVS.Servico = Serv_plm ", _tempPlanilhaCronograma, MontarValuesPlanilha(listaPlanilha)))

            End Select


            ' Runs every batched INSERT. If no command was added (unknown mode, or no service
            ' matched), nothing is inserted.
            comandoSql.ExecutarComandos("TempPlanilhaCronograma")

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Atualiza o custo dos insumos inseridos de novas composições de insumos que não existiam por não ter preço 0 nos
    ''' serviços originais que foi alterado para um preço maior que 0 durante a sincronização.
    ''' </summary>
    ''' <param name="listaCompInsBackup">Backup das novas composições de insumos inseridas no backup, mas que não existiam porque
    ''' não tinha custo 0.</param>
    ''' <param name="listaPLExportados">Lista de PL que possui quantidades ou período alterados</param>
    Private Sub CalcularCustoInsumosNaoExportadosAposQtdeServicoPLAlterada(listaCompInsBackup As List(Of Planejamento),
                                                                           listaPLExportados As List(Of Planejamento))

        Dim zero As Double
        Dim precoNovo As Double
        Dim qtdeNova As Double
        Dim index As Int32
        Dim fechamentoMes As New GerFechamentoMes
        Dim comando As New ComandosSQLNoQuery
        Dim gerPlanejamento As New GerPlanejamento

        Try

            '' Remove os insumos com custos inseridos que já estão sendo exportados
            listaCompInsBackup.RemoveAll(Function(x) listaPLExportados.Any(Function(y) y.Empresa = x.Empresa AndAlso
                                                                                       y.Obra = x.Obra AndAlso
                                                                                       y.Produto = x.Produto AndAlso
                                                                                       y.Contrato = x.Contrato AndAlso
                                                                                       y.Item = x.Item AndAlso
                                                                                       y.Servico = x.Servico AndAlso
                                                                                       y.Insumo = x.Insumo))

            If listaCompInsBackup.Count = 0 Then
                Exit Sub
            End If

            '' Obtém os PL com custos inseridos e que tem quantidade diferente de 0
            Dim listaPLComCusto = ConsultarInsumosPLPorListaServicos(listaPLExportados)

            If listaPLComCusto.Count <> 0 Then
                '' Remove os insumos com custos inseridos que já foram processados anteriormente pelo fechamento e exportação
                listaCompInsBackup.RemoveAll(Function(x) listaPLComCusto.Any(Function(y) y.ServicoPL.planServ.Empresa_pls = x.Empresa AndAlso
                                                                                         y.ServicoPL.planServ.Obra_pls = x.Obra AndAlso
                                                                                         y.ServicoPL.planServ.Prod_pls = x.Produto AndAlso
                                                                                         y.ServicoPL.planServ.Contrato_pls = x.Contrato AndAlso
                                                                                         y.ServicoPL.planServ.Item_pls = x.Item AndAlso
                                                                                         y.ServicoPL.planServ.Serv_pls = x.Servico AndAlso
                                                                                         y.InsumoPL.ICoefInsu = x.Insumo AndAlso
                                                                                         y.ServicoPL.planServ.Mes_pls = x.Mes))

            End If

            If listaCompInsBackup.Count <> 0 Then
                For Each comp As Planejamento In listaCompInsBackup

                    ' The key includes the month, so each backup composition is priced against the
                    ' current PL row for the same service, input and month. No match leaves that
                    ' composition untouched.
                    index = listaPLComCusto.FindIndex(Function(x) x.ServicoPL.planServ.Empresa_pls = comp.Empresa AndAlso
                                                          x.ServicoPL.planServ.Obra_pls = comp.Obra AndAlso
                                                          x.ServicoPL.planServ.Prod_pls = comp.Produto AndAlso
                                                          x.ServicoPL.planServ.Contrato_pls = comp.Contrato AndAlso
                                                          x.ServicoPL.planServ.Item_pls = comp.Item AndAlso
                                                          x.ServicoPL.planServ.Serv_pls = comp.Servico AndAlso
                                                          x.InsumoPL.ICoefInsu = comp.Insumo AndAlso
                                                          x.ServicoPL.planServ.Mes_pls = comp.Mes)

                    If index <> -1 Then
                        ' Despite its name, this holds the current planned quantity of the service
                        ' for that month; it is the divisor of both formulas below.
                        zero = listaPLComCusto(index).ServicoPL.planServ.Qdade_pls
                        '' Verifica se as quantidades são maior que zero
                        If zero > 0 And comp.QtdeOriginal > 0 Then
                            '' Calcula o preço e quantidade atualizada para a composição de insumo existente
                            If comp.G1G2 = 2 Then
                                ' The prodEquipe factors cancel, so the result equals service
                                ' backup quantity × original price ÷ current quantity. Example:
                                ' backup quantity 10, QtdeOriginal 2, PrecoOriginal 5, prodEquipe
                                ' 4 and current quantity 20 give (10×2×5)/4 = 25, then 25/20×4/2 =
                                ' 2.5. The quantity stays as before.
                                precoNovo = ((comp.ServicoPL.planServ.Qdade_pls * comp.QtdeOriginal * comp.PrecoOriginal) / comp.ServicoPL.prodEquipe) / zero * comp.ServicoPL.prodEquipe / comp.QtdeOriginal
                                qtdeNova = comp.QtdeOriginal
                            Else
                                ' Quantity is scaled instead of price: backup quantity ×
                                ' QtdeOriginal ÷ current quantity, with prodEquipe cancelling.
                                ' Using 10, 2, 4 and 20: 10×2/4 = 5, then 5/20×4 = 1. The original
                                ' price is kept.
                                qtdeNova = comp.ServicoPL.planServ.Qdade_pls * comp.QtdeOriginal / comp.ServicoPL.prodEquipe
                                qtdeNova = qtdeNova / zero * comp.ServicoPL.prodEquipe
                                precoNovo = comp.PrecoOriginal
                            End If

                            '' Adiciona o comando de atualização na lista
                            comando.AdicionarComando(fechamentoMes.MontarInsertUpdateCompIns(comp.Empresa,
                                                                                             comp.Obra,
                                                                                             comp.Item,
                                                                                             comp.Produto,
                                                                                             comp.Contrato,
                                                                                             comp.Servico,
                                                                                             comp.Insumo,
                                                                                             comp.Mes,
                                                                                             qtdeNova,
                                                                                             qtdeNova,
                                                                                             precoNovo,
                                                                                             True,
                                                                                             "",
                                                                                             False))

                            ' Each re-priced composition is also queued in the same
                            ' gerPlanejamento instance. The history write after the loop then
                            ' records all of them at once as synchronization changes.
                            gerPlanejamento.AddListaPLAlterado(comp.Empresa,
                                                               comp.Obra,
                                                               comp.Produto,
                                                               comp.Contrato,
                                                               comp.Item,
                                                               comp.Servico,
                                                               comp.Insumo,
                                                               comp.Mes,
                                                               0,
                                                               EnumTipoAlteracaoPlanejamento.Sincronizacao)

                        End If
                    End If
                Next

                ' The composition updates are executed before the history is written. A failure in
                ' the updates throws before any history row is recorded.
                comando.ExecutarComandos("CompIns")
                gerPlanejamento.GravarHistoricoAlteracaoSIPorLista(OrigemAlteracaoSI.ExportacaoParaPlanejamento, 0)

            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Método responsável por criar as tabelas temporárias antes da realização da junção de orçamentos.
    ''' </summary>
    ''' <param name="empresa">Empresa da obra a ser feita a sincronização.</param>
    ''' <param name="obra">Obra a ser feita a sincronização.</param>
    ''' <param name="numOrcamento">Número do orçamento a ser feita a sincronização.</param>
    Public Sub CriarTabelasTempSincronizacaoOrcamentoPlan(empresa As Short,
                                                          obra As String,
                                                          numOrcamento As Integer)

        ' The two GUID-based names give each instance its own temporary tables. Hyphens are
        ' removed because they are not valid in an unquoted SQL identifier. The # prefix makes
        ' them session-local SQL Server temporary tables.
        Dim sist As New SystemInformation
        Dim sqlClient As New SqlClientEntity
        Dim dataSetConverter As New DataSetConverter
        Dim gerOrcamento As New GerOrcamento

        Try

            _tempPlanilhaCronograma = String.Format("dbo.#Planilha_{0}", Replace(sist.GetGuid, "-", ""))
            _tempTabDadosOrcamentoSinc = String.Format("dbo.#DadosOrcamento_{0}", Replace(sist.GetGuid, "-", ""))

            ' Drops any tables already existing under the names just assigned, so the creation
            ' below does not fail on an existing table.
            ExcluirTabelasTempSincronizacaoOrcamentoPlan()

            ' The text from MontarConsultarOrcamentoCTE must define a CTE named CTE for "SELECT *
            ' INTO … FROM CTE" to parse. The schedule table's columns match the column list that
            ' GravarTempPlanilhaCronograma inserts into.
            sqlClient.ExecuteSql(String.Format("{0} SELECT * INTO {1} FROM CTE;
                          CREATE TABLE {2}
                           ([Empresa_plm]  int ,
                            [Obra_plm]  varchar(5) COLLATE SQL_Latin1_General_CP1_CI_AI,
                            [NumOrca_plm]  int,
                            [Serv_plm]  varchar(10) COLLATE SQL_Latin1_General_CP1_CI_AI,
                            [Item_plm]  varchar(50) COLLATE SQL_Latin1_General_CP1_CI_AI,
                            [Periodo_plm]  datetime,
                            [Qtde_plm]  numeric(18, 6))", gerOrcamento.MontarConsultarOrcamentoCTE(empresa, obra, numOrcamento), _tempTabDadosOrcamentoSinc, _tempPlanilhaCronograma))

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Drops both temporary tables whose names are held in the fields. It can be called more than
    ''' once, because each DROP is guarded by an existence check.
    ''' </summary>
    Public Sub ExcluirTabelasTempSincronizacaoOrcamentoPlan()

        Dim sqlClient As New SqlClientEntity

        Try

            ' OBJECT_ID looks the name up in tempdb, where temporary tables live. Type 'U' limits
            ' the match to user tables, so the DROP only runs when that table exists.
            sqlClient.ExecuteSql(String.Format("IF OBJECT_ID(N'TEMPDB..{0}',N'U') IS NOT NULL DROP TABLE {1}", _tempPlanilhaCronograma, _tempPlanilhaCronograma))
            sqlClient.ExecuteSql(String.Format("IF OBJECT_ID(N'TEMPDB..{0}',N'U') IS NOT NULL DROP TABLE {1}", _tempTabDadosOrcamentoSinc, _tempTabDadosOrcamentoSinc))

        Catch ex As Exception

            Throw

        End Try

    End Sub


    ''' <summary>
    ''' Builds a text log of changed planned service quantities per month, grouped by month,
    ''' followed by a heading for changed inputs. The header's company, work, product and contract
    ''' come from the first row of a copy of the list. An empty list yields an empty string.
    ''' </summary>
    Private Function MontarLogAlteracoesInsumosOuServicosNosMeses(listaAlteracoes As List(Of Planejamento)) As String

        Dim texto As New StringBuilder
        Dim listaAlteracoesTemp As List(Of Planejamento)

        Dim copiarObjetoUtil As New Utilitarios.CopiarObjetoUtil
        Dim gerConfiguracoesUAU As New GerConfiguracoesUAU
        Dim casasDecimais As New CasaDecimal

        Dim listaAlteracoesServico As List(Of IGrouping(Of (String, String, Date, Double, Double), Planejamento))
        Dim listaAlteracoesInsumos As List(Of IGrouping(Of Date, Planejamento))

        ' Month/year pattern used to print each changed month.
        Const tipoControle As String = "MM/yyyy"

        Try

            '' Passa os valores da lista de alterações para uma lista temporária
            listaAlteracoesTemp = copiarObjetoUtil.CopiarLista(listaAlteracoes)

            ' Exits before reading the decimal-places configuration and before the FirstOrDefault
            ' calls below, which need at least one row.
            If listaAlteracoes.Count = 0 Then
                Return texto.ToString
            End If

            ' Supplies the number of decimals used to format quantities.
            casasDecimais = gerConfiguracoesUAU.ObterConfiguracaoDeCasasDecimais()

            '' Monta a querystring para buscar os serviços que tiveram alteração nas quantidades planejadas
            listaAlteracoesServico = listaAlteracoes _
                                     .Where(Function(x) String.IsNullOrEmpty(x.Insumo) And x.QtdeOriginal <> x.ServicoPL.QdadeAlterada) _
                                     .GroupBy(Function(x) (x.Item, x.Servico, x.MesDate, x.ServicoPL.QdadeAlterada, x.QtdeOriginal)) _
                                     .ToList

            ' The header block is written only when at least one service quantity changed.
            If listaAlteracoesServico.Count <> 0 Then

                texto.AppendLine("Alterações realizadas nos serviços planejados")
                texto.AppendLine()
                texto.AppendLine(String.Format("Empresa: {0}", listaAlteracoesTemp.FirstOrDefault.Empresa))
                texto.AppendLine(String.Format("Obra: {0}", listaAlteracoesTemp.FirstOrDefault.Obra))
                texto.AppendLine(String.Format("Produto: {0}", listaAlteracoesTemp.FirstOrDefault.Produto))
                texto.AppendLine(String.Format("Contrato: {0}", listaAlteracoesTemp.FirstOrDefault.Contrato))
                texto.AppendLine()

                For Each servico In listaAlteracoesServico
                    ' Compares the previous and current quantities again after converting them
                    ' with MetodosGerais.Dbl. A group is printed only if they still differ after
                    ' that conversion.
                    If MetodosGerais.Dbl(servico.Key.Item5) <> MetodosGerais.Dbl(servico.Key.Item4) Then
                        texto.AppendLine(String.Format("Item/Serviço: {0}/{1}", servico.Key.Item1, servico.Key.Item2))
                        texto.AppendLine(String.Format("Mês: {0}", servico.Key.Item3.ToString(tipoControle)))
                        texto.AppendLine("Quantidade:")
                        ' With casasDecimais.Qtde = 3, the format string becomes "N3", so 12.5
                        ' prints with three decimals and group separators of the current culture.
                        texto.AppendLine(String.Format("    Anterior: {0}", servico.Key.Item5.ToString(String.Format("N{0}", casasDecimais.Qtde))))
                        texto.AppendLine(String.Format("    Atual: {0}", servico.Key.Item4.ToString(String.Format("N{0}", casasDecimais.Qtde))))
                        texto.AppendLine()
                    End If
                Next

            End If

            '' Monta a querystring para buscar os insumos que tiveram a quantidade ou preço alterado
            listaAlteracoesInsumos _
                = listaAlteracoes.Where(Function(x) (x.QtdeOriginal <> x.Qtde OrElse x.PrecoOriginal <> x.Preco) AndAlso
                                        Not String.IsNullOrEmpty(x.Insumo)).
                                  GroupBy(Function(x) x.MesDate).
                                  ToList

            ' When no input changed, only the services section (possibly empty) is returned.
            If listaAlteracoesInsumos.Count = 0 Then
                Return texto.ToString
            End If

            ' Appended only after at least one input with a changed quantity or price was found in
            ' the list.
            texto.AppendLine("Alterações realizadas nos insumos planejados")
            texto.AppendLine()

            '' Pega uma key qualquer da lista agrupada que é a mesma para todos os itens
            listaAlteracoesInsumos.FirstOrDefault.ToList.ForEach(Sub(x)
                                                                 End Sub)

            Return texto.ToString

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Turns a DataTable of changed plan rows into a readable message. The header uses the first
    ''' row, and each row then adds its item and service. Quantity, start date and end date are
    ''' added only when they changed. An empty table gives an empty string.
    ''' </summary>
    Private Function MontarMensagemAlteracoesQtdePlanejadaServicos(dt As System.Data.DataTable) As String

        Dim texto As New StringBuilder

        Try

            ' Returning before dt.Rows(0) is read avoids an index error on an empty table.
            If dt.Rows.Count = 0 Then
                Return texto.ToString
            End If

            texto.AppendLine("Alterações realizadas nas quantidades planejadas ou períodos dos serviços")
            texto.AppendLine()
            ' The Object column values are concatenated with &, which converts them to text in the
            ' current culture.
            texto.AppendLine("Empresa: " & dt.Rows(0).Item("empresa_plt"))
            texto.AppendLine("Obra: " & dt.Rows(0).Item("obra_plt"))
            texto.AppendLine("Produto: " & dt.Rows(0).Item("Prod_plt"))
            texto.AppendLine("Contrato: " & dt.Rows(0).Item("Contrato_plt"))
            texto.AppendLine()

            For Each dr As DataRow In dt.Rows
                texto.AppendLine("Item: " & dr.Item("Item_plt"))
                texto.AppendLine("Serviço: " & dr.Item("Serv_plt"))
                ' Object values are compared late-bound, so this relies on both columns holding
                ' comparable numbers. They are printed with two decimals regardless of any
                ' configured precision.
                If dr.Item("qdade_pla") <> dr.Item("Qtde_plt") Then
                    texto.AppendLine("Quantidade:")
                    texto.AppendLine("    Anterior: " & Format(dr.Item("Qtde_plt"), "N2"))
                    texto.AppendLine("    Atual: " & Format(dr.Item("qdade_pla"), "N2"))
                End If

                ' Both dates are checked for DBNull first, because comparing a DBNull value would
                ' fail. The adjusted start date is compared against the previously stored plan
                ' start.
                If Not IsDBNull(dr.Item("dini_pla_primeiro_dia_mes")) AndAlso Not IsDBNull(dr.Item("DataIni_plt")) AndAlso dr.Item("dini_pla_primeiro_dia_mes") <> dr.Item("DataIni_plt") Then
                    texto.AppendLine("Data Início:")
                    texto.AppendLine("    Anterior: " & dr.Item("DataIni_plt"))
                    texto.AppendLine("    Atual: " & dr.Item("dini_pla_primeiro_dia_mes"))
                End If

                ' Same guard for the end date. The month-end value of the new end date is compared
                ' with the stored plan end, and both values are printed when they differ.
                If Not IsDBNull(dr.Item("dfim_pla_ultimo_dia_mes")) AndAlso Not IsDBNull(dr.Item("DataFim_plt")) AndAlso dr.Item("dfim_pla_ultimo_dia_mes") <> dr.Item("DataFim_plt") Then
                    texto.AppendLine("Data Fim:")
                    texto.AppendLine("    Anterior: " & dr.Item("DataFim_plt"))
                    texto.AppendLine("    Atual: " & dr.Item("dfim_pla_ultimo_dia_mes"))
                End If

                texto.AppendLine()
            Next

            Return texto.ToString

        Catch ex As Exception

            Throw

        End Try

    End Function

#End Region


End Class
