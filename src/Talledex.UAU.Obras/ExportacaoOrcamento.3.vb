' Runs the pre-export checks and support steps for sending budget spreadsheet rows
' (_listaPlanilha) to the planning module. The validations read planning records, drop rows whose
' product or item is inactive there, and report through a ResultadoExecucao whose Sucesso is
' derived from the gathered message text. Two SQL queries load the OrcaPlan links for one company,
' job, budget, product and contract, and these decide whether the rows are flagged as already
' synchronized. Other steps zero the coefficients and prices of composition inserts in closed
' months, and forward progress text to the action-event object. The validations change the shared
' _listaPlanilha, so rows removed by one check are absent for any check that runs after it.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Obras.Classes
Imports Talledex.UAU.Obras.Converters
Imports Talledex.UAU.Obras.Eventos
Imports Talledex.UAU.Obras.Enums
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Obras.Interfaces
Imports Talledex.UAU.Obras.Const
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Fiscal
Imports TalleDex.UAU.Comp.Patrimonios
Imports Talledex.UAU.Obras.Util.Text
Imports Talledex.UAU.Repositorio.OrcaPlanInfo
Imports Talledex.UAU.Dal.Interfaces


Partial Public Class ExportacaoOrcamento

#Region "[ Propriedades Privadas ]"

#End Region

#Region "[ Métodos Privados ]"

#Region "[ Validações ]"

    ''' <summary>
    ''' Verificar Se Existe Itens Inativos
    ''' </summary>
    ''' <returns></returns>
    Private Function ValidarItensInativos() As ResultadoExecucao

        Dim resultadoExecucao As New ResultadoExecucao
        Dim planilhas As New List(Of Classes.Planilha)
        Dim msgErro As New Text.StringBuilder

        Dim GerPlanejamento As New GerPlanTotal
        Dim lPlanTotalItem As List(Of PlanTotalInfo)

        Try

            ' With no rows there is nothing to look up, and the result is returned as constructed,
            ' without Sucesso being set here.
            If _listaPlanilha.Count = 0 Then Return resultadoExecucao

            ' The planning query uses the company and job of the first row only, so all rows are
            ' assumed to share them; the filter below likewise compares product and contract
            ' against the first row.
            lPlanTotalItem = GerPlanejamento.ConsultarPlanTotalPorObraComItem(_listaPlanilha.FirstOrDefault.Empresa_pla, _listaPlanilha.FirstOrDefault.Obra_pla).GetToList(Of PlanTotalInfo)()
            ' Keeps only itemization-level totals (Serv_plt equal to Itemizador) whose status
            ' column is filled and inactive; IsColumnNull is checked first so a null status is
            ' never read, and such items count as active.
            lPlanTotalItem = lPlanTotalItem.FindAll(Function(x)
                                                       Return x.Prod_plt = _listaPlanilha.FirstOrDefault.Produto _
                                                          AndAlso x.Contrato_plt = _listaPlanilha.FirstOrDefault.Contrato _
                                                          AndAlso x.Serv_plt = Itemizador _
                                                          AndAlso Not x.IsColumnNull("AtInat_plt") _
                                                          AndAlso x.AtInat_plt = AtivoInativo.Inativo
                                                    End Function)

            For Each itemTotal In lPlanTotalItem
                ' Matching is by exact item code: an inactive item "01.02" matches rows whose
                ' Item_pla is "01.02" but not rows with "01.02.01".
                planilhas = _listaPlanilha.FindAll(Function(Item) Item.Item_pla = itemTotal.Item_plt)

                If planilhas.Count <> 0 Then
                    resultadoExecucao.Mensagem = String.Format("Os serviços com as itemizações ({0}) não serão exportados, pois o item {1} está inativo no planejamento.", String.Join(", ", planilhas.Select(Function(x) x.Item_pla).ToArray), itemTotal.Item_plt)
                    resultadoExecucao.Mensagem = ""
                    ' The rows of the inactive item are then removed from the shared list so later
                    ' export steps never see them; the loop walks lPlanTotalItem, not
                    ' _listaPlanilha, so the removal does not disturb the iteration.
                    msgErro.AppendLine(resultadoExecucao.Mensagem)

                    'remove da lista sem filho
                    _listaPlanilha.RemoveAll(Function(Item) Item.Item_pla = itemTotal.Item_plt)
                End If
            Next

            ' The result object is cleared and rebuilt from the collected text; Sucesso is True
            ' exactly when that text is blank after trimming, e.g. when no inactive item matched
            ' any row.
            resultadoExecucao.LimparMensagem()
            resultadoExecucao.Mensagem = msgErro.ToString
            resultadoExecucao.Sucesso = (resultadoExecucao.Mensagem.Trim = "")

            Return resultadoExecucao

        Catch ex As Exception
            ' A bare Throw rethrows the exception with its original stack trace.
            Throw
        Finally

        End Try

    End Function

#End Region

#Region "[ Classes Controle Orçamento ]"

    ''' <summary>
    ''' Loads the OrcaPlan rows that link the budget's spreadsheet rows to planning, for one product
    ''' and contract.
    ''' </summary>
    Private Function ConsultarOrcaPlanOrcamento(ByVal empresa As Short, ByVal obra As String, ByVal orcamento As Integer, ByVal produto As Integer, ByVal contrato As Integer) As OrcaPlan
        Dim orcaPlan As New OrcaPlan

        Try

            ' The subquery narrows Planilha to the company, job and budget, and the join keeps
            ' only OrcaPlan rows pointing at those Num_pla values; single quotes in the job text
            ' are doubled so it stays inside its SQL literal, while numeric keys are formatted in
            ' directly.
            orcaPlan.loadDefaultView(String.Format("SELECT op.*
                                        FROM OrcaPlan op
                                        INNER JOIN
                                          (SELECT p.Num_pla
                                           FROM Planilha p
                                           WHERE p.Empresa_pla = {0}
                                             AND p.Obra_pla = '{1}'
                                             AND p.NumOrca_pla = {2} ) p 
                                            ON p.Num_pla = op.NumPla_op
                                        WHERE prod_op = {3}
                                        AND contrato_op = {4}", empresa, Replace(obra, "'", "''"), orcamento, produto, contrato))

            Return orcaPlan

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the spreadsheet rows that already have OrcaPlan links with at least one
    ''' OrcaPlanInsumo, for the given keys.
    ''' </summary>
    Private Function ConsultarPlanilhaSincronizada(ByVal empresa As Short, ByVal obra As String, ByVal orcamento As Integer, ByVal produto As Integer, ByVal contrato As Integer) As Repositorio.Planilha
        Dim planilha As New Repositorio.Planilha

        Try

            ' Both joins are inner, so a row appears once per matching insumo and rows without any
            ' insumo drop out; the caller only tests whether the result is empty.
            planilha.loadDefaultView(String.Format("SELECT Planilha.* 
                                     FROM Planilha
                               INNER JOIN OrcaPlan
                                       ON NumPla_op = Num_pla
                               INNER JOIN OrcaPlanInsumo
			                                       ON NumOp_opi = OrcaPlan.Num_op
                                      WHERE Empresa_pla = {0}
                                        AND Obra_pla = '{1}'
                                        AND NumOrca_pla = {2}
                                        AND prod_op = {3}
                                        AND contrato_op = {4}", empresa, Replace(obra, "'", "''"), orcamento, produto, contrato))

            Return planilha

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Caches the OrcaPlan links in _listOrcaPlan and flags the rows as synchronized when the
    ''' budget already has insumo-level links.
    ''' </summary>
    Private Sub MarcarServicosJaSincronizadosComPlanejamento(ByVal empresa As Short, ByVal obra As String, ByVal orcamento As Integer, ByVal produto As Integer, ByVal contrato As Integer)
        Try

            Me._listOrcaPlan = ConsultarOrcaPlanOrcamento(empresa, obra, orcamento, produto, contrato).GetToList(Of OrcaPlanInfo)()

            ' The flag is all-or-nothing: one synchronized row for the product and contract sets
            ' SincronizadoComPlanejamento on each entry of _listaPlanilha, not only on the
            ' matching ones.
            If ConsultarPlanilhaSincronizada(empresa, obra, orcamento, produto, contrato).GetToList(Of PlanilhaInfo)().Count <> 0 Then
                _listaPlanilha.ToList().ForEach(Sub(item) item.SincronizadoComPlanejamento = True)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sets coefficient and price to zero for pending composition inserts that fall in a month
    ''' already closed for the job.
    ''' </summary>
    Private Sub ZerarCompInsMesFechado()

        Try
            For Each mesFechado In _listaMesesFechadosObra
                ' An insert matches a closed month only when job, budget, type, year and month all
                ' agree; a closed entry for month 3 leaves inserts for month 4 of the same year
                ' untouched.
                Dim compIns = _listCompinsInsercao.Where(Function(y) y.Obra_cins = mesFechado.Obra_vo AndAlso
                                                               y.Orcamento_cins = mesFechado.Orcamento_vo AndAlso
                                                               y.Tipo_cins = mesFechado.Tipo_vo AndAlso
                                                               y.Ano_cins = mesFechado.AnoMesFechado_vo AndAlso
                                                               y.Mes_cins = mesFechado.MesFechado_vo).ToList
                ' Matching inserts stay in _listCompinsInsercao with zero values rather than being
                ' removed.
                compIns.ForEach(Sub(y)
                                    'Executar a Zeragem
                                    y.Coef_cins = 0
                                    y.Preco_cins = 0
                                End Sub)
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Fails when any row has the same code for its itemization and its service; unlike the other
    ''' checks, it leaves those rows in _listaPlanilha.
    ''' </summary>
    Private Function ValidarItensEServicosCodigosIguais() As ResultadoExecucao

        Dim resultadoExecucao As New ResultadoExecucao
        Dim planilhas As List(Of Classes.Planilha)
        Dim msgErro As New Text.StringBuilder

        Try

            resultadoExecucao.Sucesso = True

            planilhas = _listaPlanilha.FindAll(Function(x) x.Item_pla = x.Serv_pla)

            ' Success is set beforehand so that the early return, taken when no row clashes,
            ' reports success.
            If planilhas.Count = 0 Then Return resultadoExecucao

            resultadoExecucao.Mensagem = "Os serviços abaixo possuem o mesmo código de sua itemização, por isso não será possível exportá-los para o planejamento, verifique a sequência de itemização e então tente novamente."
            resultadoExecucao.Mensagem = String.Format("Serviços com itens de mesmo código: {0}.", String.Join(", ", planilhas.Select(Function(x) x.Serv_pla).ToArray))
            resultadoExecucao.Mensagem = ""
            resultadoExecucao.Sucesso = False

            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Checks each distinct product key of the rows against planning and removes the rows of every
    ''' product found inactive.
    ''' </summary>
    Private Function ValidarProdutosInativos() As ResultadoExecucao

        Dim resultadoExecucao As New ResultadoExecucao
        Dim planilhas As New List(Of Classes.Planilha)()
        Dim msgErro As New Text.StringBuilder

        Try

            ' Grouping on the tuple of company, job, product, contract and product item queries
            ' each combination once; e.g. five rows spread over two products yield two calls to
            ' ValidarProdutoInativo. The projected rows carry only these key fields.
            planilhas = _listaPlanilha _
                        .GroupBy(Function(x) ((CType(x.Empresa_pla, Short), x.Obra_pla, CType(x.Produto, Integer), CType(x.Contrato, Integer), CType(x.ItemProduto, Integer)))) _
                        .Select(Function(y) New Classes.Planilha() With {
                            .Empresa_pla = y.First().Empresa_pla,
                            .Obra_pla = y.First().Obra_pla,
                            .Produto = y.First().Produto,
                            .Contrato = y.First().Contrato,
                            .ItemProduto = y.First().ItemProduto}
                        ).ToList

            For Each planilha In planilhas

                resultadoExecucao = ValidarProdutoInativo(planilha.Empresa_pla, planilha.Obra_pla, planilha.Produto, planilha.Contrato, planilha.ItemProduto)

                ' A failed product drops every row with the same five-part key from the shared
                ' list; the grouped copies being iterated are separate objects, so the loop is
                ' unaffected.
                If Not resultadoExecucao.Sucesso Then
                    msgErro.AppendLine(resultadoExecucao.Mensagem)

                    'remove da lista sem filho
                    _listaPlanilha.RemoveAll(Function(x) x.Empresa_pla = planilha.Empresa_pla AndAlso x.Obra_pla = planilha.Obra_pla AndAlso x.Produto = planilha.Produto AndAlso
                                        x.Contrato = planilha.Contrato AndAlso x.ItemProduto = planilha.ItemProduto)
                End If

            Next

            ' As in ValidarItensInativos, the outcome comes from the joined messages, so an empty
            ' row list gives an empty message and Sucesso True.
            resultadoExecucao.LimparMensagem()
            resultadoExecucao.Mensagem = msgErro.ToString
            resultadoExecucao.Sucesso = (resultadoExecucao.Mensagem.Trim = "")

            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Reads the planning product record for the full five-part key and reports whether it is
    ''' inactive.
    ''' </summary>
    Private Function ValidarProdutoInativo(ByVal empresa As Short, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer _
                                           , ByVal itemProduto As Integer) As ResultadoExecucao

        Dim ResultadoExecucao As New ResultadoExecucao
        Dim GerPlanejamento As New GerPlanejamento

        Try

            Dim PlanProd As PlanProdInfo = GerPlanejamento.ConsultarPlanProdPorChave(empresa, obra, produto, contrato, itemProduto).GetInfoData

            ' The status column is tested for null before being read; a null status is treated as
            ' active.
            If Not PlanProd.IsColumnNull(PlanProd.ColumnNames.AtInat_ppl) AndAlso PlanProd.AtInat_ppl = AtivoInativo.Inativo Then
                ResultadoExecucao.Mensagem = String.Format("A exportação não poderá ser feita para o produto {0} - {1}, pois este está inativo no planejamento.", PlanProd.Prod_ppl, PlanProd.Descricao_ppl)
                ResultadoExecucao.Mensagem = String.Format("Empresa: {0}", PlanProd.Empresa_ppl)
                ResultadoExecucao.Mensagem = String.Format("Obra: {0}", PlanProd.Obra_ppl)
                ResultadoExecucao.Mensagem = String.Format("Contrato: {0}", PlanProd.Contrato_ppl)
                ResultadoExecucao.Mensagem = String.Format("Item do produto: {0}", PlanProd.Item_ppl)
                ResultadoExecucao.Mensagem = ""
            End If

            ' Sucesso is derived only from whether Mensagem is blank after trimming.
            ResultadoExecucao.Sucesso = (ResultadoExecucao.Mensagem.Trim = "")

            Return ResultadoExecucao

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "[ Log Exportação ]"

    ''' <summary>
    ''' Registra o Evento de log com a Msg de Mensagem passada por parâmetro.
    ''' </summary>
    ''' <param name="TextoExecucao">Mensagem de Log</param>
    Private Sub DispararLogEvento(ByVal TextoExecucao As String)
        Try
            ' This overload has no counter, so it sends zero for both the current number and the
            ' total.
            _EventosAcoesValue.onExecutarAcao(TextoExecucao, 0, 0)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Dispara Evento com as informações do Contador em Execução
    ''' </summary>
    ''' <param name="TextoExecucao">Texto de referência. Indicando o Contador(ex: Item 10 de 700)</param>
    ''' <param name="TotalExecucoes">Quantidade de Contagem</param>
    ''' <param name="NumeroAtual">Contador Atual</param>
    ''' <remarks></remarks>
    Private Sub DispararLogEvento(ByVal TextoExecucao As String, ByVal NumeroAtual As Integer, ByVal TotalExecucoes As Integer)

        Try
            ' Arguments go out as text, current number, total, in the order of this overload's
            ' parameters.
            _EventosAcoesValue.onExecutarAcao(TextoExecucao, NumeroAtual, TotalExecucoes)
        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region


#End Region

End Class
