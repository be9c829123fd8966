' Runs the checks and bookkeeping of the sync simulation between the budget (orçamento) and
' planning (planejamento). VerificarVinculoParcialOrcaPlan looks for selected planilhas that are
' only partially linked to planning. InserirCriticasSimulacaoSincronizacao clears the
' OrcaPlanPendenciaSinc rows of every planilha in _listaPlanilha and reinserts one row per checked
' service or insumo: status 1 with the critic text, or status 0 with none. Those rows come from
' joining _listDadosPlanejamentoComCritica with _listServicosValidacaoSimulacaoSinc, which
' MontarListaDadosValidarSimulacaoSinc fills from the database, so that list must be loaded first.
' RetornarCriticasSimulacao then reads the inserted rows and the general critics to build the text
' shown to the user.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers.Sistema
Imports Talledex.UAU.Obras.Eventos

Partial Public Class ExportacaoOrcamento
    Implements IDisposable

    ''' <summary>
    ''' Plain holder of a company, obra, month and closed flag, with no logic of its own.
    ''' </summary>
    Private Class FechamentoMes
        Public Property Empresa As Short
        Public Property Obra As String
        Public Property Mes As Date
        Public Property Fechado As Boolean
    End Class

#Region "OP - Criticas da Simulacao de Sincronizacao"

    ''' <summary>
    ''' Returns Sucesso True when nothing blocks. It returns Sucesso False with a yes/no question in
    ''' Mensagem when some selected planilha has an OrcaPlan row with VinculadoPlan_op = 2, so the
    ''' caller can ask the user before exporting.
    ''' </summary>
    Public Function VerificarVinculoParcialOrcaPlan() As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim listaPlanilhas As String = ""
        Dim sqlCmd As New System.Text.StringBuilder
        Dim planilha As New Talledex.UAU.Repositorio.Planilha
        Dim MensagemErro As String = ""

        Try

            resultado.Sucesso = True

            If _listaPlanilha.Count > 0 Then
                ' Planilhas whose Serv_pla equals Itemizador put 0 in the IN list instead of their
                ' own number, and Distinct drops repeats. For example, Num_pla 10, 10 and 11, with
                ' 11 being the itemizer, give "10,0".
                listaPlanilhas = String.Join(",", _listaPlanilha.Select(Function(x) If(x.Serv_pla <> Itemizador, x.Num_pla, 0)).Distinct())
            End If

            If listaPlanilhas <> "" Then
                planilha.loadDefaultView(String.Format("SELECT OrcaPlan.NumPla_op FROM OrcaPlan 
	                                             INNER JOIN Planilha
		                                          ON Planilha.Num_pla = OrcaPlan.NumPla_op
                                                      WHERE VinculadoPlan_op = 2
	                                                         AND Num_pla IN ({0})",
                                                        listaPlanilhas))

                ' Any returned row is enough. The message does not name the planilhas found.
                If planilha.RowCount > 0 Then

                    MensagemErro = "O orçamento possui serviços que estão parcialmente vinculado ao planejamento. Nesse caso, apenas os insumos vinculados com o planejamento serão sincronizados." + System.Environment.NewLine + System.Environment.NewLine
                    MensagemErro = MensagemErro + "Serviços com vinculo parcial são identificados com o status [2-Parcial] na coluna [Vinculado plan.] da Planilha Orçamentária e também podem ser visualizados na visão de sincronização." + System.Environment.NewLine + System.Environment.NewLine
                    MensagemErro = MensagemErro + "Deseja continuar com o processo de exportação e sincronização ?"

                    resultado.Sucesso = False
                    resultado.Mensagem = MensagemErro

                End If

            End If

            Return resultado

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Builds the text of an inline derived table named Tab, with one VALUES tuple per planilha,
    ''' for use inside a larger query.
    ''' </summary>
    Private Function MontarValuesPlanilha(listaPLanilha As List(Of Classes.Planilha)) As String
        Dim sqlVal As New StringBuilder

        Try

            sqlVal.AppendLine("SELECT * FROM (VALUES")

            ' Single quotes in the text columns are doubled. For example, Empresa 1, Obra "O'1",
            ' NumOrca 3, Item "01" and Serv "S1" give (1,'O''1',3,'01','S1'), and tuples are
            ' joined by commas.
            sqlVal.AppendLine(String.Join(",", listaPLanilha.Select(Function(serv) String.Format("({0},'{1}',{2},'{3}','{4}')", serv.Empresa_pla, Replace(serv.Obra_pla, "'", "''"), serv.NumOrca_pla, Replace(serv.Item_pla, "'", "''"), Replace(serv.Serv_pla, "'", "''"))).ToArray))

            sqlVal.AppendLine(") AS Tab (Empresa, Obra, NumOrca, Item, Servico)")

            Return sqlVal.ToString()

        Catch ex As Exception

            Throw

        End Try

    End Function


#End Region

#Region "Dispose"

    ''' <summary>
    ''' Only sets disposedValue, so later calls see the instance as disposed. No resource is
    ''' released here.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then

        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub

    ''' <summary>
    ''' Wraps _listServicosValidacaoSimulacaoSinc, the list that
    ''' MontarListaDadosValidarSimulacaoSinc fills and MontarListaInserirPendenciaSinc trims.
    ''' </summary>
    Private Property ListServicosValidacaoSimulacaoSinc As List(Of DTOServicosOrcValidarSincPlan)
        Get
            Return _listServicosValidacaoSimulacaoSinc
        End Get
        Set(value As List(Of DTOServicosOrcValidarSincPlan))
            _listServicosValidacaoSimulacaoSinc = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Counts both the critics from planning data and the free-text general critics.
    ''' </summary>
    Public Function CountCriticas() As Integer
        Return _listDadosPlanejamentoComCritica.Count + _listCriticasGeral.Count
    End Function

    Public Sub AdicionarCriticaGeral(descCritica As String)
        _listCriticasGeral.Add(descCritica)
    End Sub

    ''' <summary>
    ''' Each general critic is followed by two lines holding a single space. The planilha critics
    ''' come after them.
    ''' </summary>
    Public Function RetornarCriticasSimulacao() As String
        Dim stbLinhas As New System.Text.StringBuilder
        Dim ger As New GerOrcamento
        Dim listCriticaNumPla As New List(Of Integer)

        For Each critica As String In _listCriticasGeral

            stbLinhas.AppendLine(critica)
            stbLinhas.AppendLine(" ")
            stbLinhas.AppendLine(" ")

        Next

        ' Reads the rows built by InserirCriticasSimulacaoSincronizacao, so planilha critics
        ' appear only after that call. Only status 1 rows count, and each NumPla_opps is taken
        ' once.
        listCriticaNumPla = _listInserirPendenciaSincronizacao.
            Where(Function(y) y.StatusPend_opps = 1).GroupBy(Function(x) x.NumPla_opps).Select(Function(w) w.Key).ToList

        If listCriticaNumPla.Count <> 0 Then
            ' Passes the distinct planilha numbers as a comma-separated list, for example "10,12",
            ' and appends whatever text GerOrcamento returns.
            stbLinhas.AppendLine(ger.RetornarCriticasSimulacaoSincOrcPlan(String.Join(",", listCriticaNumPla.Select(Function(x) x))))
        End If

        Return stbLinhas.ToString

    End Function

    ''' <summary>
    ''' Inserir e deletar as criticas de planejamento para os servicos verificados na simulacao de sincronizacao
    ''' </summary>
    Public Function InserirCriticasSimulacaoSincronizacao() As ResultadoExecucao
        ' Replaces the stored pending rows of the selected planilhas with new ones. It sends
        ' inserts in batches and raises progress events through _EventosAcoesValue. The returned
        ' ResultadoExecucao is never changed here.
        Dim resultado As New ResultadoExecucao
        Dim c As Integer
        Dim c2 As Integer
        Dim repeat As Integer = 1
        Dim totalRepeat As Integer
        Dim sqlCmd As New System.Text.StringBuilder
        Dim sqlValues As New System.Text.StringBuilder
        Dim NewSql As New DAL.SqlClientEntity
        Dim count As Integer = 0
        Dim count2 As Integer = 0

        Try

            ' The delete runs before the new list is built, so planilhas left with no rows end
            ' with no pending entries at all.
            NewSql.ExecuteSql(MontarDeletePendenciaSimulacaoSinc)

            _listInserirPendenciaSincronizacao = MontarListaInserirPendenciaSinc()

            ' Pages come from SplitList with 1000 as the size argument. An empty list gives no
            ' insert statements.
            Dim listPaginada = SplitList(_listInserirPendenciaSincronizacao, 1000)

            ' c is the progress total. Above 1000 rows it is the whole count. Otherwise it is
            ' taken from the first page's size, and it stays set once nonzero.
            If _listInserirPendenciaSincronizacao.Count > 1000 Then
                c = _listInserirPendenciaSincronizacao.Count
            End If

            sqlCmd.AppendLine("INSERT INTO OrcaPlanPendenciaSinc (NumPla_opps, StatusPend_opps, DescPendencia_opps, DataAlt_opps, UsrAlt_opps, NumCio_opps)")
            sqlCmd.AppendLine("VALUES")

            For Each listPag As List(Of OrcaPlanPendenciaSincInfo) In listPaginada

                count = 0
                count2 = 0

                If c = 0 Then
                    c = listPag.Count
                End If

                ' The progress step is a tenth of c, rounded by CInt. For c = 2500 the step is
                ' 250, so events fire at 250, 500 and so on. For c = 4 the step rounds to 0, so no
                ' event fires after the first.
                totalRepeat = CInt(c / 10)

                ' This "1 of c" event is raised again at the start of every page.
                _EventosAcoesValue.onExecutarAcao("Registrando críticas da simulação de sincronização 1 de " & c, 1, c)

                For Each ins As OrcaPlanPendenciaSincInfo In listPag

                    ' The user name is upper-cased, GETDATE() goes in as SQL text, and an
                    ' NumCio_opps equal to its type's default value is written as NULL.
                    sqlValues.AppendFormat("({0}, {1}, '{2}', {3}, '{4}', {5}),", ins.NumPla_opps, ins.StatusPend_opps, Replace(ins.DescPendencia_opps, "'", "''"),
                                           "GETDATE()", Replace(UCase(UAUInfra.ContextoSeguranca.UsuarioUAU), "'", "''"), If(ins.NumCio_opps = Nothing, "NULL", ins.NumCio_opps))

                    count2 += 1
                    c2 += 1
                    count += 1

                    ' A batch is flushed at 1000 rows or at the end of the page. The trailing
                    ' comma is removed, and the VALUES text is appended to the shared INSERT
                    ' header.
                    If count2 = 1000 Or count = listPag.Count Then

                        If sqlValues.ToString <> "" Then
                            sqlValues.Remove(sqlValues.Length - 1, 1)
                            NewSql.ExecuteSql(sqlCmd.ToString & sqlValues.ToString)
                            sqlValues.Clear()
                        End If

                        count2 = 0
                    End If

                    ' c2 counts across all pages, so the step thresholds keep rising over the
                    ' whole run.
                    If c2 = (repeat * totalRepeat) Then
                        _EventosAcoesValue.onExecutarAcao("Registrando críticas da simulação de sincronização " & c2 & " de " & c, c2, c)
                        repeat = repeat + 1
                    End If

                Next

            Next

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds the rows to insert in two parts. First come status 1 rows for services or insumos
    ''' that have a planning critic. Then come status 0 rows for the remaining validated entries of
    ''' the selected planilhas.
    ''' </summary>
    Private Function MontarListaInserirPendenciaSinc() As List(Of OrcaPlanPendenciaSincInfo)
        Dim listResult As List(Of OrcaPlanPendenciaSincInfo)

        Try

            listResult = New List(Of OrcaPlanPendenciaSincInfo)

            ' variaveis de retorno de criticas da simulacao 

            If _listDadosPlanejamentoComCritica.Count <> 0 Then

                ' The match uses company, obra, contract, product, item, service and insumo. Obra,
                ' service and insumo are lower-cased, so their case does not matter. Each matching
                ' pair gives one row carrying the critic description.
                listResult.AddRange(
                    Enumerable.Join(_listDadosPlanejamentoComCritica, _listServicosValidacaoSimulacaoSinc,
                                 Function(p) New With {Key .Empresa = p.EmpresaPl, Key .Obra = p.ObraPl.ToLower(), Key .Contrato = p.ContratoPL, Key .Produto = p.ProdutoPl, Key .item = p.ItemPl, Key .servico = p.ServicoPl.ToLower(), Key .insumo = p.InsumoPl.ToLower()},
                                 Function(s) New With {Key .Empresa = s.EmpresaPl, Key .Obra = s.ObraPl.ToLower(), Key .Contrato = s.ContratoPL, Key .Produto = s.ProdutoPl, Key .item = s.ItemPl, Key .servico = s.servicoPl.ToLower(), Key .insumo = s.InsumoPl.ToLower()},
                                 Function(p, s) New OrcaPlanPendenciaSincInfo With {
                                                    .NumPla_opps = s.NumPlaOrc,
                                                    .NumCio_opps = s.NumCinsOrca,
                                                    .DescPendencia_opps = p.DescCritica,
                                                    .StatusPend_opps = 1}
                                 )
                    )

            End If

            ' forcar o delete das pendencias dos servicos que nao existem mais
            _listServicosValidacaoSimulacaoSinc.RemoveAll(Function(s) _listDadosPlanejamentoComCritica.Exists(Function(sc) sc.ItemPl & "|" & sc.ServicoPl & "|" & sc.InsumoPl = s.ItemPl & "|" & s.servicoPl & "|" & s.InsumoPl) = True)
            ' The RemoveAll above changes the shared list itself. It matches only on
            ' item|service|insumo, compared as written without lower-casing. What remains is
            ' joined to _listaPlanilha by planilha number, so a Num_pla repeated there yields
            ' repeated status 0 rows.
            listResult.AddRange(
                    Enumerable.Join(_listaPlanilha, _listServicosValidacaoSimulacaoSinc,
                                 Function(p) p.Num_pla,
                                 Function(s) s.NumPlaOrc,
                                 Function(p, s) New OrcaPlanPendenciaSincInfo With {.NumPla_opps = s.NumPlaOrc, .NumCio_opps = s.NumCinsOrca, .DescPendencia_opps = "", .StatusPend_opps = 0}))

            Return listResult

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Replaces _listServicosValidacaoSimulacaoSinc with one entry per row of the query's first
    ''' table. Every entry starts with StatusValidacao 2.
    ''' </summary>
    Private Sub MontarListaDadosValidarSimulacaoSinc(empresa As Short, obra As String, orcamento As Integer)
        Dim dadosPlanejamento As New Talledex.UAU.Repositorio.Planilha

        Try

            dadosPlanejamento = ConsultarDadosValidarSimulacaoSinc(empresa, obra, orcamento)

            ' Column values are assigned straight from the DataRow. Service-level rows bring an
            ' empty InsumoPl and a numCinsOrc of 0.
            _listServicosValidacaoSimulacaoSinc = dadosPlanejamento.GetDataSet().Tables(0).AsEnumerable.Select(Function(ins) New DTOServicosOrcValidarSincPlan() With
                                        {
                                            .NumPlaOrc = ins("NumPla_op"),
                                            .NumCinsOrca = ins("numCinsOrc"),
                                            .EmpresaPl = ins("Empresa_plt"),
                                            .ObraPl = ins("Obra_plt"),
                                            .ProdutoPl = ins("Prod_plt"),
                                            .ContratoPL = ins("Contrato_plt"),
                                            .ItemPl = ins("Item_plt"),
                                            .servicoPl = ins("Serv_plt"),
                                            .InsumoPl = ins("InsumoPl"),
                                            .StatusValidacao = 2
                                        }).ToList()

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Loads, for one company, obra and budget, both the planning totals linked per service and the
    ''' planning insumos linked per budget insumo.
    ''' </summary>
    Private Function ConsultarDadosValidarSimulacaoSinc(empresa As Short, obra As String, orcamento As Integer) As Talledex.UAU.Repositorio.Planilha
        Dim dadosOrcPlan As New Talledex.UAU.Repositorio.Planilha
        Dim sqlCmd As New System.Text.StringBuilder

        Try

            ' The first UNION ALL branch gives service-level links, with blank insumo and 0 as the
            ' insumo number. The second gives insumo-level links with CodIns_pi and NumCio_opi.
            ' The obra is quote-escaped in both branches.
            sqlCmd.Append(String.Format("SELECT NumPla_op, 
                                PlanTotal.Empresa_plt, 
                                PlanTotal.Obra_plt, 
                                Prod_plt, 
                                PlanTotal.Contrato_plt,
                                PlanTotal.Item_plt, 
                                PlanTotal.Serv_plt, 
                                '' InsumoPl, 
                                0 numCinsOrc  
                           FROM OrcaPlan
                     INNER JOIN Planilha
                             ON Num_pla = NumPla_op
                     INNER JOIN OrcaPlanTotal
                             ON OrcaPlan.Num_op = NumOp_opt
                     INNER JOIN PlanTotal
                             ON Empresa_opt = Empresa_plt
                            AND Obra_opt = Obra_plt
                            AND IdPlt_opt = Id_plt
                          WHERE Empresa_pla = {0}
                            AND Obra_pla = '{1}'
                            AND NumOrca_pla = {2}
                         UNION ALL
                         SELECT op.NumPla_op, 
                                pins.Empresa_pi, 
                                pins.Obra_pi, 
                                pins.Prod_pi, 
                                pins.Contrato_pi, 
                                pins.Item_pi, 
                                pins.Serv_pi, 
                                pins.CodIns_pi InsumoPl, 
                                opi.NumCio_opi numCinsOrc  
                           FROM OrcaPlanInsumo opi
                     INNER JOIN OrcaPlan op
                             ON opi.NumOp_opi = op.Num_op
                     INNER JOIN Planilha pl
                             ON op.NumPla_op = pl.Num_pla
                     INNER JOIN PlanInsumo pins
                             ON opi.NumPi_opi = pins.Num_pi
                          WHERE Empresa_pla = {3}
                            AND Obra_pla = '{4}'
                            AND NumOrca_pla = {5} ", empresa, Replace(obra, "'", "''"), orcamento, empresa, Replace(obra, "'", "''"), orcamento))

            dadosOrcPlan.loadDefaultView(sqlCmd.ToString)

            Return dadosOrcPlan

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a DELETE for the pending rows of every planilha in _listaPlanilha, matching the split
    ''' values of the list against NumPla_opps.
    ''' </summary>
    Private Function MontarDeletePendenciaSimulacaoSinc() As String
        Dim sqlCmd As New System.Text.StringBuilder
        Dim listPlanilhas As String

        Try

            ' Unlike VerificarVinculoParcialOrcaPlan, this keeps every Num_pla as it is, itemizer
            ' rows included. Duplicates are removed by the DISTINCT inside the query.
            listPlanilhas = String.Join(",", _listaPlanilha.Select(Function(x) x.Num_pla))

            sqlCmd.Append(String.Format(" DELETE op
                            FROM OrcaPlanPendenciaSinc op
                      INNER JOIN (SELECT DISTINCT value COLLATE SQL_Latin1_General_CP1_CI_AI As NumPlaSelecionado  FROM  dbo.fnSplit('{0}', ',', 0, null)) As PlanPend
                              ON NumPlaSelecionado =  NumPla_opps ", listPlanilhas))

            Return sqlCmd.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function




End Class
