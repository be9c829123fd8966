' Copies budget data into planning tables and records the changes in history. InicializarDTs
' creates the empty in-memory tables. ExportarComposicaoAuxiliar and
' ExportarEstruturaParaServicoPL then fill those tables and the shared members, such as
' _listCompinsInsercao and infoCinsOrca. PersistirDTs turns the filled tables into insert commands
' and runs them in one batch. GravarHistoricoAlteracaoSI records change history from the
' composition rows, and ZerarServicosPLForaDoPeriodoServicoOrcado updates PlanServ directly in the
' database. InicializarDTs must run before any export method, because those methods add rows to
' the table fields it creates.
Imports System.Data.SqlClient
Imports System.Linq
Imports Talledex.UAU.Obras.Classes
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports System.Runtime.InteropServices

Partial Public Class ExportacaoOrcamento
    Implements IDisposable

    ''' <summary>
    ''' Sets to zero every PlanServ quantity whose month lies outside the start-to-end month range
    ''' of its sheet, for the sheets given. Product and contract come from the first list element
    ''' only, so the list must be non-empty (First throws otherwise) and should share one product
    ''' and contract.
    ''' </summary>
    Private Sub ZerarServicosPLForaDoPeriodoServicoOrcado(ByVal listaPlanilha As List(Of Obras.Classes.Planilha))
        Dim execSql As New DAL.SqlClientEntity
        Try
            Dim strSql As String

            ' DATEADD(MONTH, DATEDIFF(MONTH, 0, d), 0) truncates a date to the first of its month.
            ' A sheet ending on the 17th of a month keeps that month's row and zeroes every later
            ' month. The {0} derived table limits the update to the given sheets by company, site,
            ' budget, item and service, and rows whose Serv_pla is '-1' never match.
            strSql = String.Format("update ps
                    set ps.qdade_pls = 0 
                    FROM OrcaPlan op
              INNER JOIN OrcaPlanTotal
					  ON NumOp_opt = op.Num_op
                    INNER JOIN PLANILHA pla 
                        ON pla.Num_pla = op.NumPla_op
                        AND pla.Serv_pla <> '-1'
                    INNER JOIN PlanTotal pt
	                    ON pt.Empresa_plt = pla.Empresa_pla
	                    AND pt.Obra_plt = pla.Obra_pla
	                    AND pt.Prod_plt = op.Prod_op
	                    AND pt.Contrato_plt = op.Contrato_op
	                    AND pt.Id_plt = OrcaPlanTotal.IdPlt_opt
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
	                 AND (ps.Mes_pls > DATEADD(MONTH, DATEDIFF(MONTH, 0, pla.dfim_pla), 0) OR ps.Mes_pls < DATEADD(MONTH, DATEDIFF(MONTH, 0, pla.dini_pla), 0))",
                                            MontarValuesPlanilha(listaPlanilha),
                                            listaPlanilha.First.Produto,
                                            listaPlanilha.First.Contrato)

            ' One set-based statement covers all sheets, so no rows are loaded into memory here.
            execSql.ExecuteSql(strSql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Must run after the export methods have filled the tables. Each table becomes a list of
    ''' insert strings, and all of them go to a single ComandosSQLNoQuery execution.
    ''' </summary>
    Private Sub PersistirDTs()
        Dim cmd As New ComandosSQLNoQuery

        Dim lstStrInsert As New List(Of String)
        Try

            DispararLogEvento("Removendo duplicados...")
            ' Only Insumos and InsumoMes are deduplicated before inserting; the other tables are
            ' inserted as they were built.
            _dtInsumos = RemoveDuplicateRows(_dtInsumos, GetColumnNames(_dtInsumos))
            _dtInsumoMes = RemoveDuplicateRows(_dtInsumoMes, GetColumnNames(_dtInsumoMes))
            DispararLogEvento("Persistindo os dados.")
            ' Commands are queued in this list order, so PlanTotal rows are inserted before
            ' EstruturaPlanTotal, OrcaPlan and the other tables that follow. Keep the order when
            ' adding tables.
            lstStrInsert.AddRange(MetodosGerais.BuildInsertCommands(_dtPlanTotal, "PlanTotal"))
            lstStrInsert.AddRange(MetodosGerais.BuildInsertCommands(_dtInsumos, "Insumos"))
            lstStrInsert.AddRange(MetodosGerais.BuildInsertCommands(_dtInsumoMes, "InsumoMes"))
            lstStrInsert.AddRange(MetodosGerais.BuildInsertCommands(_dtPlanServ, "PlanServ"))
            lstStrInsert.AddRange(MetodosGerais.BuildInsertCommands(_dtCompins, "Compins"))
            lstStrInsert.AddRange(MetodosGerais.BuildInsertCommands(_dtEstrutruraPlanTotal, "EstruturaPlanTotal"))
            lstStrInsert.AddRange(MetodosGerais.BuildInsertCommands(_dtEstruturaPlan, "EstruturaPlan"))
            lstStrInsert.AddRange(MetodosGerais.BuildInsertCommands(_dtOrcaPlan, "OrcaPlan"))
            lstStrInsert.AddRange(MetodosGerais.BuildInsertCommands(_dtPlanInsumo, "PlanInsumo"))

            For Each insUpd As String In lstStrInsert
                cmd.AdicionarComando(insUpd)
            Next

            ' The event handler is passed on before execution so the command runner reports
            ' through the same events as this class.
            cmd.EventosAcoesValue = EventosAcoesValue
            cmd.ExecutarComandos("Dados para o planejamento", True, Nothing)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Gives each table field the column shape of its Info type. Every export method adds rows to
    ''' these fields, so a call made before this one would hit Nothing.
    ''' </summary>
    Private Sub InicializarDTs()
        Try
            Dim dtConverter As New DataSetConverter
            _dtPlanTotal = dtConverter.CriarDataTableVazio(GetType(PlanTotalInfo))
            _dtCompins = dtConverter.CriarDataTableVazio(GetType(CompInsInfo))
            _dtPlanServ = dtConverter.CriarDataTableVazio(GetType(PlanServInfo))
            _dtInsumoMes = dtConverter.CriarDataTableVazio(GetType(InsumoMesInfo))
            _dtInsumos = dtConverter.CriarDataTableVazio(GetType(InsumosInfo))
            _dtEstrutruraPlanTotal = dtConverter.CriarDataTableVazio(GetType(EstruturaPlanTotalInfo))
            _dtEstruturaPlan = dtConverter.CriarDataTableVazio(GetType(EstruturaPlanInfo))
            ' Only OrcaPlan and PlanInsumo pass a column list to CriarDataTableVazio, with Num_op
            ' and Num_pi respectively.
            _dtOrcaPlan = dtConverter.CriarDataTableVazio(GetType(OrcaPlanInfo), New List(Of String) From {"Num_op"})
            _dtPlanInsumo = dtConverter.CriarDataTableVazio(GetType(PlanInsumoInfo), New List(Of String) From {"Num_pi"})
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds the history list from _listCompinsInsercao rather than taking one, and records it
    ''' with origin Ficha.
    ''' </summary>
    Sub GravarHistoricoAlteracaoSI()
        Dim GP As New GerPlanejamento
        Dim listaPlan As New List(Of Planejamento)
        Try
            ' Grouping on all eight keys collapses composition rows that differ only in other
            ' fields into one Planejamento per company, site, product, contract, item, service,
            ' input and month. The service comes from Comp_cins.
            listaPlan = (From rows In _listCompinsInsercao
                        Group rows By rows.Empresa_cins, rows.Obra_cins, rows.Prod_cins, rows.Contrato_cins, rows.Item_cins, rows.Comp_cins, rows.Ins_cins, Mes = rows.Mes_cins
                        Into groups = Group
                        Select New Planejamento With {.Empresa = Empresa_cins,
                                        .Obra = Obra_cins,
                                        .Produto = Prod_cins,
                                        .Contrato = Contrato_cins,
                                        .Item = Item_cins,
                                        .Servico = Comp_cins,
                                        .Insumo = Ins_cins,
                                        .Mes = Mes}).ToList


            GP.SetListaPlanejamento(listaPlan)
            GP.EventosAcoesValue = Me._EventosAcoesValueComp
            GP.GravarHistoricoAlteracaoSIPorLista(OrigemAlteracaoSI.Ficha, 0)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same recording as the parameterless version, but for a list the caller already built.
    ''' </summary>
    Private Sub GravarHistoricoAlteracaoSI(ByVal listaPlan As List(Of Planejamento))
        Dim GP As New GerPlanejamento
        Try
            ' An empty list returns before GerPlanejamento is created for the call, so nothing is
            ' recorded. A Nothing list throws on Count.
            If listaPlan.Count = 0 Then Exit Sub

            GP.SetListaPlanejamento(listaPlan)
            GP.EventosAcoesValue = Me._EventosAcoesValueComp
            GP.GravarHistoricoAlteracaoSIPorLista(OrigemAlteracaoSI.Ficha, 0)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Expands one auxiliary composition (Insumo) into its leaf inputs for the given sheet,
    ''' multiplying coefficients down the tree. It returns Sucesso True when the loop finishes, and
    ''' it rethrows on error instead of returning a failed result.
    ''' </summary>
    Private Function ExportarComposicaoAuxiliar(ByVal infoPlanilha As Classes.Planilha, _
                                                ByVal Insumo As String, ByVal Coeficiente As Double) As ResultadoExecucao

        Dim infoCompins As New CompInsInfo
        Dim Gp As New GerPlanejamento
        Dim resultExecucao As New ResultadoExecucao
        ' Each selected row is copied into a new CInsOrcaInfo with DBNull text fields replaced by
        ' "". The coefficients changed below then alter only the copies, not the cached
        ' _listCInsOrcaExportacao entries.
        Dim listaCiOrca As New List(Of CInsOrcaExportacao)
        Try

            'Buscar as ligaçoes da composição em questão com as composições filhos.
            ' Only the nested rows (no sheet item) are taken, so a child listed again under a sheet
            ' that uses the same composition as its service is not exported twice.
            listaCiOrca = (From ins In _listCInsOrcaExportacao.FindAll(Function(cio) cio.CInsOrca.Comp_cio = Insumo AndAlso cio.item = "")
                           Select New CInsOrcaExportacao With {
                           .CInsOrca = New CInsOrcaInfo With {
                   .Comp_cio = ins.CInsOrca.Comp_cio,
                   .Ins_cio = ins.CInsOrca.Ins_cio,
                   .TIns_cio = If(IsDBNull(ins.CInsOrca.TIns_cio), "", ins.CInsOrca.TIns_cio),
                   .Tipo_cio = If(IsDBNull(ins.CInsOrca.Tipo_cio), "", ins.CInsOrca.Tipo_cio),
                   .Encargo_cio = ins.CInsOrca.Encargo_cio,
                   .Coef_cio = ins.CInsOrca.Coef_cio,
                   .Preco_cio = ins.CInsOrca.Preco_cio},
                               .item = If(IsDBNull(ins.item), "", ins.item),
                   .unidade = If(IsDBNull(ins.unidade), "", ins.unidade)}).ToList

            For Each itemCiOrca As CInsOrcaExportacao In listaCiOrca
                ' infoCinsOrca is a member, not a local. It holds the current row for
                ' ExportarInsumos, and each recursive call overwrites it until the loop assigns
                ' the next row.
                infoCinsOrca = itemCiOrca
                ' A child composition recurses with the product of coefficients. For example,
                ' parent 2 times child 0.5 sends 1.0, and each grandchild coefficient is then
                ' multiplied by 1.0. The recursive result is not checked.
                If infoCinsOrca.CInsOrca.TIns_cio = TipoTcInsumo.taRefComp Then
                    'COMP. AUXILIAR
                    'Caso seja uma composição filho, exporta recursivamente.

                    ExportarComposicaoAuxiliar(infoPlanilha, infoCinsOrca.CInsOrca.Ins_cio, infoCinsOrca.CInsOrca.Coef_cio * Coeficiente)

                Else
                    ' Looks for an input already prepared for this sheet's company, site, product,
                    ' contract, item and service. That choice decides between inserting a new
                    ' input and adjusting the existing one.
                    infoCompins = _listCompinsInsercao.Find(Function(ci) ci.Empresa_cins = infoPlanilha.Empresa_pla _
                                                            AndAlso ci.Obra_cins = infoPlanilha.Obra_pla _
                                                            AndAlso ci.Prod_cins = infoPlanilha.Produto _
                                                            AndAlso ci.Contrato_cins = infoPlanilha.Contrato _
                                                            AndAlso ci.Item_cins = infoPlanilha.Item_Pla _
                                                            AndAlso ci.Comp_cins = infoPlanilha.Serv_pla _
                                                            AndAlso ci.Ins_cins = infoCinsOrca.CInsOrca.Ins_cio)
                    'COMP. ORÇADO
                    'Caso seja uma composição do orçado considera os dados do próprio orçado.
                    If IsNothing(infoCompins) Then
                        ' Plain inputs (taInsumo, taInsumo_Memoria) are also scaled by the sheet's
                        ' Prodeq_pla, and other types only by the parent coefficient. For example,
                        ' coefficient 0.5, parent 2 and Prodeq 3 gives 3, or 1 for a non-input
                        ' type.
                        If ({TipoTcInsumo.taInsumo, TipoTcInsumo.taInsumo_Memoria}).Contains(infoCinsOrca.CInsOrca.Tipo_cio) Then
                            infoCinsOrca.CInsOrca.Coef_cio = (infoCinsOrca.CInsOrca.Coef_cio * Coeficiente) * infoPlanilha.Prodeq_pla
                        Else
                            infoCinsOrca.CInsOrca.Coef_cio = infoCinsOrca.CInsOrca.Coef_cio * Coeficiente
                        End If

                        ' ExportarInsumos receives only the sheet; the adjusted row reaches it
                        ' through infoCinsOrca.
                        ExportarInsumos(infoPlanilha)

                    Else
                        'Exportação do insumo com base nas composições importadas em Insumos, CompIns 
                        Dim CeofPaiMaisCoefFilho = (infoCinsOrca.CInsOrca.Coef_cio * Coeficiente) + infoCompins.Coef_cins
                        ' The scaled coefficient is added to the one already stored. For example,
                        ' 0.5 times parent 2 plus an existing 1 gives 2.
                        Dim Index As Integer = _listInsumos.FindIndex(Function(x) x.Cod_ins = infoCinsOrca.CInsOrca.Ins_cio)
                        If Index <> -1 Then
                            ' For an input with Encargo_ins = 1, the sum is replaced by the
                            ' unscaled Coef_cio, and the row's price is added to the stored
                            ' entry's Preco_cins instead.
                            If _listInsumos(Index).Encargo_ins = 1 Then
                                CeofPaiMaisCoefFilho = infoCinsOrca.CInsOrca.Coef_cio
                                _listCompinsInsercao(_listCompinsInsercao.IndexOf(infoCompins)).Preco_cins += infoCinsOrca.CInsOrca.Preco_cio
                            End If
                        End If
                        ' Every matching entry gets the new coefficient, although only the first
                        ' match's value went into the sum.
                        For Each ci As CompInsInfo In _listCompinsInsercao.FindAll(Function(x) x.Empresa_cins = infoPlanilha.Empresa_pla _
                                                                And x.Obra_cins = infoPlanilha.Obra_pla _
                                                                And x.Prod_cins = infoPlanilha.Produto _
                                                                And x.Contrato_cins = infoPlanilha.Contrato _
                                                                And x.Item_cins = infoPlanilha.Item_Pla _
                                                                And x.Comp_cins = infoPlanilha.Serv_pla _
                                                                And x.Ins_cins = infoCinsOrca.CInsOrca.Ins_cio)

                            ci.Coef_cins = CeofPaiMaisCoefFilho
                        Next

                    End If
                End If
            Next

            ' Also reached when no child rows were found.
            resultExecucao.Sucesso = True

        Catch ex As Exception
            Throw
        End Try
        ExportarComposicaoAuxiliar = resultExecucao
    End Function

    ''' <summary>
    ''' Exportar a estrutura para as tabelas EstruturaPlanTotal e EstruturaPlan
    ''' </summary>
    ''' <returns>True ao concluir a exportação</returns>
    Private Function ExportarEstruturaParaServicoPL(ByVal info As Obras.Classes.Planilha) As Boolean
        ' Copies the budget structure of one sheet's item and service into EstruturaPlanTotal and,
        ' for automatic distribution, into monthly EstruturaPlan rows. It then adds a planning
        ' entry per month with the summed quantity.
        Dim infoEstruturaPlanTotal As New EstruturaPlanTotalInfo
        Dim htSomaEstruturaPlanTotal As New Hashtable
        Try
            ' Matches on item and service only; company and site are not compared.
            Dim infoOrcamento As List(Of EstruturaOrcaInfo) = _listEstruturaOrca.FindAll(Function(eso) eso.Item_eo = info.Item_Pla _
                                                                         And eso.Serv_eo = info.Serv_pla)

            For Each infoEstruturaOrca As EstruturaOrcaInfo In infoOrcamento
                Dim DataAux As String
                DataAux = info.DIniFormatada

                ' The DataRow overload fills the table. The Info overload below gives the key
                ' fields used to filter the schedule.
                _dtEstrutruraPlanTotal.Rows.Add(MontarInfoEstruturaPlanTotal(_dtEstrutruraPlanTotal, infoEstruturaOrca, info.Produto, info.Contrato))

                infoEstruturaPlanTotal = MontarInfoEstruturaPlanTotal(infoEstruturaOrca, info.Produto, info.Contrato)
                ' With any other distribution type, no monthly rows are made, the month totals
                ' stay empty and AdicionarPlanejamentoModelo is never called.
                If TipoDistribuicao = TipoDistribuicaoEstrutura.Automático Then

                    ' The first pass uses the sheet's start date as given, and later passes use
                    ' the first of each month. A period from the 15th of one month to the 10th of
                    ' the month two later gives three passes.
                    While DateTime.Parse(DataAux) <= info.DFimFormatada

                        Dim QtdeDistribuida As Double = 0
                        ' Adds up the scheduled quantities for this structure entry in this month
                        ' and year. Product is not compared, and with no match the quantity stays
                        ' 0.
                        If _
                        _listEstruturaOrcaCronograma.FindAll(
                        Function(eoc) eoc.Empresa_eoc = infoEstruturaPlanTotal.Empresa_ept _
                            And eoc.Obra_eoc = infoEstruturaPlanTotal.Obra_ept _
                            And eoc.Contrato_eoc = infoEstruturaPlanTotal.Contrato_ept _
                            And eoc.Item_eoc = infoEstruturaPlanTotal.Item_ept _
                            And eoc.Serv_eoc = infoEstruturaPlanTotal.Serv_ept _
                            And eoc.Tipo_eoc = infoEstruturaPlanTotal.Tipo_ept _
                            And eoc.CodItem_eoc = infoEstruturaPlanTotal.CodItem_ept _
                            And (Month(eoc.Mes_eoc) = Month(CDate(DataAux))) _
                            And (Year(eoc.Mes_eoc) = Year(CDate(DataAux))) _
                            ).Count > 0 Then

                            QtdeDistribuida = _listEstruturaOrcaCronograma.FindAll(
                                Function(e) e.Empresa_eoc = infoEstruturaPlanTotal.Empresa_ept _
                                    And e.Obra_eoc = infoEstruturaPlanTotal.Obra_ept _
                                    And e.Contrato_eoc = infoEstruturaPlanTotal.Contrato_ept _
                                    And e.Item_eoc = infoEstruturaPlanTotal.Item_ept _
                                    And e.Serv_eoc = infoEstruturaPlanTotal.Serv_ept _
                                    And e.Tipo_eoc = infoEstruturaPlanTotal.Tipo_ept _
                                    And e.CodItem_eoc = infoEstruturaPlanTotal.CodItem_ept _
                                    And (Month(e.Mes_eoc) = Month(CDate(DataAux))) _
                                    And (Year(e.Mes_eoc) = Year(CDate(DataAux))) _
                                     ).Sum(Function(x) x.Qtde_eoc)

                        End If

                        ' The month totals are keyed by the DataAux text and add up the quantities
                        ' of every structure entry of the sheet.
                        If Not htSomaEstruturaPlanTotal.ContainsKey(DataAux) Then
                            htSomaEstruturaPlanTotal.Add(DataAux, 0)
                        End If
                        htSomaEstruturaPlanTotal(DataAux) += QtdeDistribuida

                        _dtEstruturaPlan.Rows.Add(MontarInfoEstruturaPlan(_dtEstruturaPlan, infoEstruturaPlanTotal, DataAux, QtdeDistribuida))
                        ' DateSerial rolls a month of 13 into January of the next year. Assigning
                        ' the result to a String gives the text that DateTime.Parse reads in the
                        ' loop condition.
                        DataAux = DateAdd("m", 0, DateSerial(Year(DataAux), Month(DataAux) + 1, 1))
                    End While

                End If
            Next

            ' Hashtable enumeration order is unspecified, so months are not passed in calendar
            ' order. Each key is turned back into the first day of its month.
            For Each item As DictionaryEntry In htSomaEstruturaPlanTotal
                AdicionarPlanejamentoModelo(DateAdd("m", 0, DateSerial(Year(DateTime.Parse(item.Key)), _
                                                             Month(DateTime.Parse(item.Key)), 1)), _
                                                             item.Value, info)
            Next

            ExportarEstruturaParaServicoPL = True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fills, but does not add, a new EstruturaPlan row for one month. The caller adds it to the
    ''' same table it passed in.
    ''' </summary>
    Private Function MontarInfoEstruturaPlan(dt As DataTable, infoEstruturaPlanTotal As EstruturaPlanTotalInfo, Mes As String, QtdeDistribuida As Double) As DataRow
        Dim infoEstruturaPlan As DataRow = CriarDataTableEstruturaPlanRow(dt)
        Try

            infoEstruturaPlan("Empresa_ep") = infoEstruturaPlanTotal.Empresa_ept
            infoEstruturaPlan("Obra_ep") = infoEstruturaPlanTotal.Obra_ept
            infoEstruturaPlan("Item_ep") = infoEstruturaPlanTotal.Item_ept
            infoEstruturaPlan("Mes_ep") = Mes
            infoEstruturaPlan("Serv_ep") = infoEstruturaPlanTotal.Serv_ept
            infoEstruturaPlan("Prod_ep") = infoEstruturaPlanTotal.Prod_ept
            infoEstruturaPlan("Contrato_ep") = infoEstruturaPlanTotal.Contrato_ept
            infoEstruturaPlan("Sequencia_ep") = infoEstruturaPlanTotal.Sequencia_ept
            ' Each row is stamped with the current UAU user and today's date with no time part.
            infoEstruturaPlan("Usuario_ep") = Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU
            infoEstruturaPlan("DataCad_ep") = Now.Date
            infoEstruturaPlan("Qtde_ep") = QtdeDistribuida
            MontarInfoEstruturaPlan = infoEstruturaPlan
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Object form of the mapping, used only for key matching. Product and contract come from the
    ''' sheet because the budget structure does not carry them.
    ''' </summary>
    Private Function MontarInfoEstruturaPlanTotal(ByVal infoEstruturaOrca As EstruturaOrcaInfo, ByVal Produto As Integer, ByVal Contrato As Integer) As EstruturaPlanTotalInfo
        Dim infoEstruturaPlanTotal As New EstruturaPlanTotalInfo
        Try
            infoEstruturaPlanTotal.Empresa_ept = infoEstruturaOrca.Empresa_eo
            infoEstruturaPlanTotal.Obra_ept = infoEstruturaOrca.Obra_eo
            infoEstruturaPlanTotal.Item_ept = infoEstruturaOrca.Item_eo
            infoEstruturaPlanTotal.Serv_ept = infoEstruturaOrca.Serv_eo
            infoEstruturaPlanTotal.Prod_ept = Produto
            infoEstruturaPlanTotal.Contrato_ept = Contrato
            infoEstruturaPlanTotal.Sequencia_ept = infoEstruturaOrca.Sequencia_eo
            infoEstruturaPlanTotal.Tipo_ept = infoEstruturaOrca.Tipo_eo
            infoEstruturaPlanTotal.CodItem_ept = infoEstruturaOrca.CodItem_eo
            infoEstruturaPlanTotal.Qtde_ept = infoEstruturaOrca.Qtde_eo

            MontarInfoEstruturaPlanTotal = infoEstruturaPlanTotal
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' DataRow form of the same mapping; keep its fields in step with the object overload above.
    ''' </summary>
    Private Function MontarInfoEstruturaPlanTotal(dt As DataTable, infoEstruturaOrca As EstruturaOrcaInfo, Produto As Integer, Contrato As Integer) As DataRow
        Dim infoEstruturaPlanTotal As DataRow = CriarDataTableEstruturaPlanTotalRow(dt)
        Try
            infoEstruturaPlanTotal("Empresa_ept") = infoEstruturaOrca.Empresa_eo
            infoEstruturaPlanTotal("Obra_ept") = infoEstruturaOrca.Obra_eo
            infoEstruturaPlanTotal("Item_ept") = infoEstruturaOrca.Item_eo
            infoEstruturaPlanTotal("Serv_ept") = infoEstruturaOrca.Serv_eo
            infoEstruturaPlanTotal("Prod_ept") = Produto
            infoEstruturaPlanTotal("Contrato_ept") = Contrato
            infoEstruturaPlanTotal("Sequencia_ept") = infoEstruturaOrca.Sequencia_eo
            infoEstruturaPlanTotal("Tipo_ept") = infoEstruturaOrca.Tipo_eo
            infoEstruturaPlanTotal("CodItem_ept") = infoEstruturaOrca.CodItem_eo
            infoEstruturaPlanTotal("Qtde_ept") = infoEstruturaOrca.Qtde_eo
            MontarInfoEstruturaPlanTotal = infoEstruturaPlanTotal
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
