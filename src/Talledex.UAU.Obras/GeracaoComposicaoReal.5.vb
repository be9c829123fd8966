' Reads approved service-instruction process items from the database into AprovacaoRealizada
' objects, and turns payroll approvals into coefficient-increment updates of composition inputs.
' The Consultar methods load a query into a Dados_Proc, and the Montar methods walk that recordset
' row by row into lists. The GerarComposicaoRealFolha methods divide each approval's paid value by
' an accumulated quantity and its unit price, then queue one update per approval in the shared
' cmdSQL batch. The two plan-based variants then execute the batch and afterwards record
' plan-change history through a GerPlanejamento. The Inativa variant only queues commands.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GeracaoComposicaoReal

    ''' <summary>
    ''' Looks up the discount and surcharge recorded for one process in the cached
    ''' _listaAcrescDescProcesso list, matching company, work and process number. Item1 of the
    ''' result is the discount and Item2 the surcharge, both taken from the first matching entry;
    ''' any later matches are ignored.
    ''' </summary>
    Private Function RetornarTotalDescontoEAcrescimoDoProcesso(empresa As Short, obra As String, processo As Integer) As Tuple(Of Double, Double)
        Try
            Dim listaProc As List(Of DadosAcrescDesconto) = _listaAcrescDescProcesso.Where(Function(d) d.Empresa = empresa AndAlso
                                                                                               d.Obra = obra AndAlso
                                                                                               d.NumProcesso = processo).ToList

            ' Both values are stored as text on DadosAcrescDesconto, so Double.Parse converts them
            ' using the current culture's number format.
            Return New Tuple(Of Double, Double)(Double.Parse(listaProc.FirstOrDefault().ValorDesconto), Double.Parse(listaProc.FirstOrDefault().ValorAcrescimo))

        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace intact; every
            ' method in this class section ends with the same pattern.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums the approved service-instruction quantity for one approval's full key (process, work,
    ''' composition, contract, product, input, item, company) in a given plan month, counting only
    ''' inputs whose G1G2_ins flag is 1.
    ''' </summary>
    Private Function RetornarQtdeSIAprovada(item As AprovacaoRealizada, mes As Date) As Double
        Try
            Dim strQuery As String
            ' ISNULL(SUM(...), 0) makes the aggregate return one row holding 0 instead of NULL
            ' when nothing matches, so the parse below receives a number. Text values go through
            ' TextoLiteralSql, while process, contract, product and company are formatted straight
            ' into the statement.
            strQuery = String.Format("SELECT ISNULL(SUM(ips.Qtde_itsi), 0) AS SomaDeQtde_siap 
                    FROM ItemProcSI ips
                    INNER JOIN Insumos AS i
                    ON i.Empresa_ins = ips.Empresa_itsi
                    AND i.Obra_ins = ips.Obra_itsi 
                    AND i.Cod_ins = ips.InsumoPL_itsi
                    WHERE NumProc_itsi =  {0} 
                    AND Obra_itsi = '{1}' 
                    AND G1G2_ins = 1 
                    AND Comp_itsi = '{2}' 
                    AND Contrato_itsi =  {3} 
                    AND Prod_itsi =  {4} 
                    AND InsumoPL_itsi = '{5}' 
                    AND Item_itsi = '{6}' 
                    AND Empresa_itsi =  {7} 
                    AND PLMes_itsi = '{8}'", item.NumProcesso, _
                                        TextoLiteralSql(item.Obra), _
                                        TextoLiteralSql(item.Servico), _
                                        item.Contrato, _
                                        item.Produto, _
                                        TextoLiteralSql(item.InsumoPL), _
                                        TextoLiteralSql(item.Item), _
                                        item.Empresa, _
                                        mes.ToString("MM/dd/yyyy"))
            ' The single summed column is read by its alias SomaDeQtde_siap, which has to match
            ' the AS name in the query above.
            Return Double.Parse(CStr(cmd.LoadSqlRecordset(strQuery).Fields("SomaDeQtde_siap").Value))
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Turns any value into text for a SQL string literal by doubling each single quote. For
    ''' example, A'B becomes A''B, which then sits inside '{1}' without ending the literal.
    ''' Convert.ToString turns Nothing into an empty string.
    ''' </summary>
    Private Shared Function TextoLiteralSql(valor As Object) As String
        Return Convert.ToString(valor).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Loads the approvals for a company, work and month and maps each recordset row into an
    ''' AprovacaoRealizada, trimming padding from the text key columns (work, composition, input,
    ''' item).
    ''' </summary>
    Private Function MontarListaAprovacoesRealizadas(empresa As Short, obra As String, mes As Date) As List(Of AprovacaoRealizada)
        Try
            Dim dadosAprovacao As New Dados_Proc
            Dim listaAprovacaoRealizada As New List(Of AprovacaoRealizada)
            dadosAprovacao = ConsultarAprovacoesRealizadas(empresa, obra, mes)
            ' Walks the recordset forward until EOF; an empty result leaves the returned list
            ' empty.
            While dadosAprovacao.DefaultView.EOF = False
                ' TotalItensProcesso and SubTotalItensProcesso come from the same VTotal and
                ' STotal columns as VTotal and STotal. JaEntregue is forced to True while
                ' _GerandoMesAberto is set and is otherwise read from the row. In VB, And binds
                ' tighter than Or, so the ProducaoDeEquipe test reads (Tipo_ins = 1 And
                ' Encargo_ins = 0) Or Tipo_ins = 2. Those inputs take ProdEq_plt and every other
                ' input gets 1; for example, Tipo_ins 1 with Encargo_ins 1 yields 1.
                listaAprovacaoRealizada.Add(New AprovacaoRealizada() With {.Empresa = dadosAprovacao.DefaultView.Fields("Empresa_itsi").Value,
                                            .Obra = dadosAprovacao.DefaultView.Fields("Obra_itsi").Value.ToString.Trim,
                                            .Produto = dadosAprovacao.DefaultView.Fields("Prod_itsi").Value,
                                            .Contrato = dadosAprovacao.DefaultView.Fields("Contrato_itsi").Value,
                                            .Servico = dadosAprovacao.DefaultView.Fields("Comp_itsi").Value.ToString.Trim,
                                            .InsumoPL = dadosAprovacao.DefaultView.Fields("InsumoPL_itsi").Value.ToString.Trim,
                                            .Item = dadosAprovacao.DefaultView.Fields("Item_itsi").Value.ToString.Trim,
                                            .G1G2 = dadosAprovacao.DefaultView.Fields("G1G2_ins").Value,
                                            .QtdeSIAprovada = dadosAprovacao.DefaultView.Fields("QtdeSiAprovada").Value,
                                            .VLPagar = dadosAprovacao.DefaultView.Fields("VlPagar").Value,
                                            .VTotal = dadosAprovacao.DefaultView.Fields("VTotal").Value,
                                            .STotal = dadosAprovacao.DefaultView.Fields("STotal").Value,
                                            .TipoProcesso = dadosAprovacao.DefaultView.Fields("Tipo").Value,
                                            .NumProcesso = dadosAprovacao.DefaultView.Fields("NumProc").Value,
                                            .TipoInsumo = dadosAprovacao.DefaultView.Fields("Tipo_ins").Value,
                                            .Encargo = dadosAprovacao.DefaultView.Fields("Encargo_ins").Value,
                                            .Desconto = dadosAprovacao.DefaultView.Fields("Desconto").Value,
                                            .ProcessosVinculados = dadosAprovacao.DefaultView.Fields("ProcessosVinculados").Value,
                                            .TotalItensProcesso = dadosAprovacao.DefaultView.Fields("VTotal").Value,
                                            .SubTotalItensProcesso = dadosAprovacao.DefaultView.Fields("STotal").Value,
                                            .JaEntregue = If(_GerandoMesAberto, True, dadosAprovacao.DefaultView.Fields("JaEntregue").Value),
                                            .ProducaoDeEquipe = If(dadosAprovacao.DefaultView.Fields("Tipo_ins").Value = 1 And
                                            dadosAprovacao.DefaultView.Fields("Encargo_ins").Value = 0 Or
                                            dadosAprovacao.DefaultView.Fields("Tipo_ins").Value = 2, dadosAprovacao.DefaultView.Fields("ProdEq_plt").Value, 1),
                                            .NaoExisteDescontoVinculado = dadosAprovacao.DefaultView.Fields("NaoExisteDescontoVinculado").Value})
                ' Advancing the view on every pass is what lets the loop reach EOF.
                dadosAprovacao.DefaultView.MoveNext()
            End While
            Return listaAprovacaoRealizada
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Maps rows the same way as MontarListaAprovacoesRealizadas, but for one input through the
    ''' inactive-inputs query. It also reads the plan month into MesPL, keeps text columns untrimmed
    ''' and marks every row as already delivered.
    ''' </summary>
    Private Function MontarListaAprovacoesRealizadasInsumosInativos(insumo As CompInsInfo) As List(Of AprovacaoRealizada)
        Try
            Dim dadosAprovacao As New Dados_Proc

            Dim listaAprovacaoRealizada As New List(Of AprovacaoRealizada)

            dadosAprovacao.loadDefaultView(RetornarConsultaAprovacoesRealizadasIinsumosInativos(insumo))
            While dadosAprovacao.DefaultView.EOF = False
                listaAprovacaoRealizada.Add(New AprovacaoRealizada() With {.Empresa = dadosAprovacao.DefaultView.Fields("Empresa_itsi").Value,
                                            .Obra = dadosAprovacao.DefaultView.Fields("Obra_itsi").Value,
                                            .Produto = dadosAprovacao.DefaultView.Fields("Prod_itsi").Value,
                                            .Contrato = dadosAprovacao.DefaultView.Fields("Contrato_itsi").Value,
                                            .Item = dadosAprovacao.DefaultView.Fields("Item_itsi").Value,
                                            .Servico = dadosAprovacao.DefaultView.Fields("Comp_itsi").Value,
                                            .InsumoPL = dadosAprovacao.DefaultView.Fields("InsumoPL_itsi").Value,
                                            .MesPL = dadosAprovacao.DefaultView.Fields("PLMes_itsi").Value,
                                            .G1G2 = dadosAprovacao.DefaultView.Fields("G1G2_ins").Value,
                                            .QtdeSIAprovada = dadosAprovacao.DefaultView.Fields("QtdeSiAprovada").Value,
                                            .VLPagar = dadosAprovacao.DefaultView.Fields("VlPagar").Value,
                                            .VTotal = dadosAprovacao.DefaultView.Fields("VTotal").Value,
                                            .STotal = dadosAprovacao.DefaultView.Fields("STotal").Value,
                                            .TipoProcesso = dadosAprovacao.DefaultView.Fields("Tipo").Value,
                                            .NumProcesso = dadosAprovacao.DefaultView.Fields("NumProc").Value,
                                            .TipoInsumo = dadosAprovacao.DefaultView.Fields("Tipo_ins").Value,
                                            .Encargo = dadosAprovacao.DefaultView.Fields("Encargo_ins").Value,
                                            .Desconto = dadosAprovacao.DefaultView.Fields("Desconto").Value,
                                            .ProcessosVinculados = dadosAprovacao.DefaultView.Fields("ProcessosVinculados").Value,
                                            .TotalItensProcesso = dadosAprovacao.DefaultView.Fields("VTotal").Value,
                                            .SubTotalItensProcesso = dadosAprovacao.DefaultView.Fields("STotal").Value,
                                            .JaEntregue = True,
                                            .ProducaoDeEquipe = If(dadosAprovacao.DefaultView.Fields("Tipo_ins").Value = 1 And
                                            dadosAprovacao.DefaultView.Fields("Encargo_ins").Value = 0 Or
                                            dadosAprovacao.DefaultView.Fields("Tipo_ins").Value = 2, dadosAprovacao.DefaultView.Fields("ProdEq_plt").Value, 1),
                                            .NaoExisteDescontoVinculado = dadosAprovacao.DefaultView.Fields("NaoExisteDescontoVinculado").Value})
                dadosAprovacao.MoveNext()
            End While
            Return listaAprovacaoRealizada
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the approvals query for a company, work and month and hands back the loaded Dados_Proc,
    ''' which MontarListaAprovacoesRealizadas then reads row by row.
    ''' </summary>
    Private Function ConsultarAprovacoesRealizadas(empresa As Short, obra As String, mes As Date) As Dados_Proc
        Try
            Dim dadosAprovacao As New Dados_Proc
            dadosAprovacao.loadDefaultView(RetornarConsultaAprovacoesRealizadas(empresa, obra, mes))
            Return dadosAprovacao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Generates the real payroll composition for one plan month. Each payroll approval becomes a
    ''' coefficient increment on its composition input, and the same quantity is logged as a plan
    ''' change of type AprovaçãoAF.
    ''' </summary>
    Private Function GerarComposicaoRealFolha(plan As Planejamento) As ResultadoExecucao
        Try
            Dim resExec As New ResultadoExecucao
            Dim listaAprovacoesRealizadas = MontarListaAprovacoesRealizadasFolha(plan.Empresa, plan.Obra, plan.MesDate)
            Dim qtdeAcumulada As Double
            Dim qtdeEntregar As Double
            Dim precoUnitarioOriginal As Double

            Dim compPlan As New Comp.GerPlanejamento

            ' When the plan names an item, only approvals for that exact product, contract,
            ' composition and item are kept; with no item, the whole month for the work is
            ' processed.
            If Not IsNothing(plan.Item) AndAlso plan.Item <> "" Then
                listaAprovacoesRealizadas = listaAprovacoesRealizadas.FindAll(Function(p) p.Produto = plan.Produto AndAlso
                                                                                          p.Contrato = plan.Contrato AndAlso
                                                                                          p.Servico = plan.Servico AndAlso
                                                                                          p.Item = plan.Item)
            End If

            ' Input type 0 is handled before type 1, so their update commands are queued in that
            ' order; approvals with any other TipoInsumo are not processed.
            For Each tipoInsumo In New Byte() {0, 1}.ToList

                For Each apr In listaAprovacoesRealizadas.FindAll(Function(a) a.TipoInsumo = tipoInsumo)

                    ' The lookup key is product, contract, composition and item concatenated in
                    ' that order, with no separator.
                    qtdeAcumulada = RetornarQtdeAcompanhadaParaOServico($"{apr.Produto}{apr.Contrato}{apr.Servico}{apr.Item}")
                    ' The paid value is divided by the accumulated quantity and by the unit price,
                    ' scaled by team production, then passed through Decimal before returning to
                    ' Double. For example, VLPagar 1000, qtdeAcumulada 50, PrecoItsi 4 and
                    ' ProducaoDeEquipe 1 give 1000/50 = 20, then 20/4 = 5, then 5 × 1 = 5.
                    qtdeEntregar = Convert.ToDouble(CDec(apr.VLPagar / qtdeAcumulada / apr.PrecoItsi * apr.ProducaoDeEquipe))
                    precoUnitarioOriginal = apr.PrecoItsi

                    ' The update is only queued in cmdSQL here; nothing reaches the database until
                    ' ExecutarComandos runs after both loops.
                    cmdSQL.AdicionarComando(MontarQueryUpdateCompins(apr,
                                                                     plan.MesDate,
                                                                     qtdeEntregar,
                                                                     precoUnitarioOriginal,
                                                                     TpAtlzCompins.IncrementoCoeficiente))

                    ' compPlan collects the changes in memory for the history that is written once
                    ' the batch has executed.
                    compPlan.AddListaPLAlterado(plan.Empresa, plan.Obra, apr.Produto, apr.Contrato, apr.Item, apr.Servico, apr.InsumoPL, plan.MesDate, qtdeEntregar, Comp.EnumTipoAlteracaoPlanejamento.AprovaçãoAF)
                Next

            Next

            ' Runs every queued command as one batch under this description. If it throws, the
            ' exception propagates and the history on the next line is not written.
            cmdSQL.ExecutarComandos("Geração da composição real folha", True)
            compPlan.GravarHistoricoAlteracaoSIPorLista(Comp.OrigemAlteracaoSI.GeracaoRealFolhadePagamento)

            Return resExec
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Queues coefficient-increment updates for a given list of approvals, dated by each approval's
    ''' own MesPL rather than by a plan month. It neither executes the cmdSQL batch nor records
    ''' history, so the caller has to run the queued commands afterwards.
    ''' </summary>
    Private Sub GerarComposicaoRealFolhaInativa(aprovacoesRealizadas As List(Of AprovacaoRealizada), Optional insumoInativos As Boolean = False)
        Try
            Dim qtdeAcumulada As Double
            Dim qtdeEntregar As Double
            Dim precoUnitarioOriginal As Double

            ' An empty list returns at once, with nothing queued.
            If aprovacoesRealizadas.Count = 0 Then Exit Sub

            For Each tipoInsumo In New Byte() {0, 1}.ToList

                For Each apr In aprovacoesRealizadas.FindAll(Function(a) a.TipoInsumo = tipoInsumo)
                    ' For inactive inputs the accumulated quantity comes from
                    ' RetornarQtdeParaOServicoInativo, keyed by product, contract, item,
                    ' composition and plan month. Otherwise the same four-part key used by
                    ' GerarComposicaoRealFolha applies.
                    If insumoInativos Then

                        qtdeAcumulada = RetornarQtdeParaOServicoInativo($"{apr.Produto}{apr.Contrato}{apr.Item}{apr.Servico}{apr.MesPL}")

                    Else

                        qtdeAcumulada = RetornarQtdeAcompanhadaParaOServico($"{apr.Produto}{apr.Contrato}{apr.Servico}{apr.Item}")

                    End If

                    ' This is the same delivery formula and Decimal round trip as in
                    ' GerarComposicaoRealFolha.
                    qtdeEntregar = Convert.ToDouble(CDec(apr.VLPagar / qtdeAcumulada / apr.PrecoItsi * apr.ProducaoDeEquipe))
                    precoUnitarioOriginal = apr.PrecoItsi

                    cmdSQL.AdicionarComando(MontarQueryUpdateCompins(apr,
                                                                     apr.MesPL,
                                                                     qtdeEntregar,
                                                                     precoUnitarioOriginal,
                                                                     TpAtlzCompins.IncrementoCoeficiente))
                Next

            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same flow as GerarComposicaoRealFolha. It differs only in the
    ''' accumulated-quantity lookup and in recording history under the cost-transfer origin.
    ''' </summary>
    Private Function GerarComposicaoRealFolhaTransfCusto(plan As Planejamento) As ResultadoExecucao
        Try
            Dim resExec As New ResultadoExecucao
            Dim listaAprovacoesRealizadas = MontarListaAprovacoesRealizadasFolha(plan.Empresa, plan.Obra, plan.MesDate)
            Dim qtdeAcumulada As Double
            Dim qtdeEntregar As Double
            Dim precoUnitarioOriginal As Double

            Dim compPlan As New Comp.GerPlanejamento

            If Not IsNothing(plan.Item) AndAlso plan.Item <> "" Then
                listaAprovacoesRealizadas = listaAprovacoesRealizadas.FindAll(Function(p) p.Produto = plan.Produto AndAlso
                                                                                          p.Contrato = plan.Contrato AndAlso
                                                                                          p.Servico = plan.Servico AndAlso
                                                                                          p.Item = plan.Item)
            End If

            For Each tipoInsumo In New Byte() {0, 1}.ToList

                For Each apr In listaAprovacoesRealizadas.FindAll(Function(a) a.TipoInsumo = tipoInsumo)

                    ' The accumulated quantity comes from RetornarQtdeParaOServico, using a
                    ' five-part key that ends in the approval's MesPL, while the queued update
                    ' below still uses the plan month.
                    qtdeAcumulada = RetornarQtdeParaOServico($"{apr.Produto}{apr.Contrato}{apr.Item}{apr.Servico}{apr.MesPL}")
                    qtdeEntregar = Convert.ToDouble(CDec(apr.VLPagar / qtdeAcumulada / apr.PrecoItsi * apr.ProducaoDeEquipe))
                    precoUnitarioOriginal = apr.PrecoItsi

                    cmdSQL.AdicionarComando(MontarQueryUpdateCompins(apr,
                                                                     plan.MesDate,
                                                                     qtdeEntregar,
                                                                     precoUnitarioOriginal,
                                                                     TpAtlzCompins.IncrementoCoeficiente))

                    compPlan.AddListaPLAlterado(plan.Empresa, plan.Obra, apr.Produto, apr.Contrato, apr.Item, apr.Servico, apr.InsumoPL, plan.MesDate, qtdeEntregar, Comp.EnumTipoAlteracaoPlanejamento.AprovaçãoAF)
                Next

            Next

            cmdSQL.ExecutarComandos("Geração da composição real folha", True)
            ' Tagging history with GeracaoRealFolhadePagamentoTransferenciaCusto keeps these
            ' changes apart from plain payroll generation, which uses GeracaoRealFolhadePagamento.
            compPlan.GravarHistoricoAlteracaoSIPorLista(Comp.OrigemAlteracaoSI.GeracaoRealFolhadePagamentoTransferenciaCusto)

            Return resExec
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Loads the payroll approvals query for a company, work and month into a new Dados_Proc, which
    ''' the caller then walks.
    ''' </summary>
    Private Function ConsultarAprovacoesRealizadasFolha(empresa As Short, obra As String, mes As Date) As Dados_Proc
        Try
            Dim dadosAprovacao As New Dados_Proc
            dadosAprovacao.loadDefaultView(RetornarConsultaAprovacoesRealizadasFolha(empresa, obra, mes))
            Return dadosAprovacao
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
