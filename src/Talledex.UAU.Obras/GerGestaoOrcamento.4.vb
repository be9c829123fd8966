' Handles the stored management ("Ge") copies of a budget: it deletes them by management number,
' records a new management snapshot of an approved budget inside one transaction, builds the SQL
' that compares current, management and realized cost per period, and lists which comparison
' curves to show. The query and curve list read class fields (_mesesGestaoOrcamento, _filtroItem,
' _filtroServico, _atual, _gestao, _realizado), so those must be set before either method is
' called. GravarGestaoOrcamento creates a temporary auxiliary table first and drops it in its
' Finally block, whatever the outcome.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp

Partial Public Class GerGestaoOrcamento

#Region "Campos"

#End Region

#Region "Funções"

    ''' <summary>
    ''' Loads the ABC curve rows for the company, site and budget, then calls
    ''' GerOrcamento.ExcluirGestaoOrcamento once per row with that row's Num_abc. Each call's result
    ''' overwrites the previous one, so the returned object is the last call's result with Sucesso
    ''' set to True. With no rows it is a fresh ResultadoExecucao, also with Sucesso True.
    ''' </summary>
    Public Function ExcluirDadosGeOrcamento(ByVal codEmpresa As Short, ByVal codObra As String, ByVal numeroOrcamento As Integer) As ResultadoExecucao
        Dim resultadoOperacao As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim cur As New CurvaABC
        Dim gerCUr As New GerCurvaABC
        Dim gerOrc As New GerOrcamento

        Try
            cur = gerCUr.ConsultarCurvaABC(codEmpresa, codObra, numeroOrcamento)

            ' Num_abc is read from the current row, so MoveNext must stay at the end of the loop
            ' body; without it the loop never reaches EOF.
            While Not cur.DefaultView.EOF
                Dim numeroGestao As Short = cur.Num_abc

                resultado = gerOrc.ExcluirGestaoOrcamento(numeroGestao)

                cur.DefaultView.MoveNext()

            End While

            resultado.Sucesso = True
            resultadoOperacao = resultado

        Catch ex As Exception
            Throw
        End Try

        Return resultadoOperacao
    End Function

    ''' <summary>
    ''' Deletes every row for one management number from six tables in a fixed order, with the sheet
    ''' table last. A failure rethrows at once and skips the remaining deletes. This method rolls
    ''' nothing back, so earlier deletes stay unless the caller has a transaction open.
    ''' </summary>
    Public Sub ExcluirDadosGeOrcamento(ByVal numeroGestao As Short)
        Try
            ExcluirDadosEstruturaOrcaGe(numeroGestao)
            ExcluirDadosInsumoOrcaGe(numeroGestao)
            ExcluirDadosCInsOrcaGe(numeroGestao)
            ExcluirDadosPlanilhaCInsOrcaGe(numeroGestao)
            ExcluirDadosPredPlanServOrcaGe(numeroGestao)
            ExcluirDadosPlanilhaGe(numeroGestao)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Each private delete helper follows the same pattern: it sets a Where value on the table's
    ''' management-number column alone and runs DeleteFromQuery. As a result, all rows with that
    ''' number go in one statement.
    ''' </summary>
    Private Sub ExcluirDadosPlanilhaGe(ByVal numeroGestao As Short)
        Dim planilha As New PlanilhaGe
        Try
            planilha.Where.NumGe_pla.Value = numeroGestao
            planilha.Query.DeleteFromQuery("AND")

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ExcluirDadosEstruturaOrcaGe(ByVal numeroGestao As Short)
        Dim estrutura As New EstruturaOrcaGe
        Try
            estrutura.Where.NumGe_eo.Value = numeroGestao
            estrutura.Query.DeleteFromQuery("AND")
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ExcluirDadosInsumoOrcaGe(ByVal numeroGestao As Short)
        Dim insumo As New InsumoOrcaGe
        Try
            insumo.Where.NumGe_InsO.Value = numeroGestao
            insumo.Query.DeleteFromQuery("AND")
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ExcluirDadosCInsOrcaGe(ByVal numeroGestao As Short)
        Dim cInsumo As New CInsOrcaGe
        Try
            cInsumo.Where.NumGe_cio.Value = numeroGestao
            cInsumo.Query.DeleteFromQuery("AND")
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ExcluirDadosPlanilhaCInsOrcaGe(ByVal numeroGestao As Short)
        Dim planilhaCInsumo As New PlanilhaCInsOrcaGe
        Try
            planilhaCInsumo.Where.NumGe_PlaCIO.Value = numeroGestao
            planilhaCInsumo.Query.DeleteFromQuery("AND")
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ExcluirDadosPredPlanServOrcaGe(ByVal numeroGestao As Short)
        Dim predecessora As New PredPlanServOrcaGe
        Try
            predecessora.Where.NumGe_opps.Value = numeroGestao
            predecessora.Query.DeleteFromQuery("AND")
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes only the schedule copies kept for a management number, structure first and sheet
    ''' schedule second. It is separate from the six-table delete above, so callers needing both
    ''' must call both.
    ''' </summary>
    Public Sub ExcluirDadosGeCronogramaOrcamento(ByVal numeroGestao As Short)
        Try
            ExcluirDadosEstruturaOrcaCronogramaGe(numeroGestao)
            ExcluirDadosPlanilhaCronogramaGe(numeroGestao)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ExcluirDadosEstruturaOrcaCronogramaGe(ByVal numeroGestao As Short)
        Dim estruturaCronograma As New EstruturaOrcaCronogramaGe
        Try
            estruturaCronograma.Where.NumGe_eoc.Value = numeroGestao
            estruturaCronograma.Query.DeleteFromQuery("AND")
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ExcluirDadosPlanilhaCronogramaGe(ByVal numeroGestao As Short)
        Dim planilhaCronograma As New PlanilhaCronogramaGe
        Try
            planilhaCronograma.Where.NumGe_plm.Value = numeroGestao
            planilhaCronograma.Query.DeleteFromQuery("AND")
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Steps run in order: check approval, open the thread transaction, write the curve history,
    ''' insert the new curve, save its items, find the newest Num_abc for the budget, relink the
    ''' physical-control list, save the budget's Ge data, then commit. Each step's failure rolls
    ''' back and returns that step's result. Exceptions roll back only when the transaction was
    ''' opened, then rethrow.
    ''' </summary>
    Public Function GravarGestaoOrcamento(ByVal empresa As Integer, ByVal codObra As String, ByVal numOrcamento As Integer, curvaABCPorInsumo As Object, ByVal usrLogin As String, Optional ByVal distribuidaABC As Byte = 0, Optional copiarQtdeVinculada As Boolean = True, Optional ByVal descricaoGestao As String = "") As ResultadoExecucao
        Dim resultadoOperacao As New ResultadoExecucao
        Dim criarCurva As New ResultadoExecucao
        Dim criarItens As New ResultadoExecucao
        Dim novaCurvaChave As New CurvaABC
        Dim gerOrc As New GerOrcamento
        Dim gerAuxControleFisico As New GerControleFisicoOrcamento
        Dim gerCurva As New GerCurvaABC
        Dim numeroGestao As Integer
        Dim sql As String
        Dim bdTemp As New SqlClientEntity
        Dim transMgr As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Dim TransSendoIniciada As Boolean

        Try

            ' The helper shares this class's status handler, so its progress messages reach the
            ' same listener as the message sent next.
            gerAuxControleFisico.EventosStatusProcessamentoControleFisico = EventosStatusProcessamentoGestaoOrcValue
            ' The temporary table is created before the transaction starts. It is removed when the
            ' method ends, on every path.
            gerAuxControleFisico.CriarTabTempAuxItensControleFisico()
            EventosStatusProcessamentoGestaoOrcValue.onExecutarAcao("Gravando a gestão do orçamento...")

            ' The approval check runs before BeginTransaction, so this early return needs no
            ' rollback. The Finally block still drops the temporary table.
            If Not gerOrc.VerificarOrcamentoAprovado(empresa, codObra, numOrcamento) Then
                resultadoOperacao.AddMensagem("Falha ao gravar a gestão do orçamento: o orçamento deve ser aprovado.")
                Return resultadoOperacao
            Else
                transMgr.BeginTransaction()
                ' Tells the Catch block whether a rollback is owed; an exception thrown before
                ' this point must not roll back a transaction that was never begun.
                TransSendoIniciada = True

                criarCurva = gerCurva.CriarHistoricoCurvaABC(empresa, codObra, numOrcamento, numeroGestao)

                If Not criarCurva.Sucesso Then
                    transMgr.RollbackTransaction()
                    Return criarCurva
                End If
                criarCurva = gerCurva.InserirCurvaABC(empresa, codObra, numOrcamento, usrLogin, distribuidaABC, descricaoGestao)
                If Not criarCurva.Sucesso Then
                    transMgr.RollbackTransaction()
                    Return criarCurva
                End If

                ' A Nothing item collection rolls back the curve just inserted. It then returns
                ' that insert's result with Sucesso flipped to False and no message added.
                If IsNothing(curvaABCPorInsumo) Then
                    transMgr.RollbackTransaction()
                    criarCurva.Sucesso = False
                    Return criarCurva
                Else
                    If copiarQtdeVinculada Then
                        ' The item collection is replaced by the one returned here, and that
                        ' replacement is what GravarItensCurvaABC saves.
                        curvaABCPorInsumo = gerCurva.CopiarQtdeVinculadaCurvaAbcInativada(curvaABCPorInsumo, numeroGestao)
                    End If
                    criarItens = gerCurva.GravarItensCurvaABC(empresa, codObra, numOrcamento, curvaABCPorInsumo, copiarQtdeVinculada)
                    If Not criarItens.Sucesso Then
                        transMgr.RollbackTransaction()
                        Return criarItens
                    End If
                End If

                ' The site code is embedded as a literal: Nothing becomes empty and each single
                ' quote is doubled, so A'1 becomes 'A''1'. MAX returns the highest curve number
                ' for this budget, and it is kept as Object and passed on unchanged to the next
                ' two steps.
                sql = " SELECT MAX(Num_abc) AS NumABC FROM CurvaABC WHERE EmpresaOrc_abc = " & empresa & " AND  ObraOrc_abc = '" & If(codObra, "").Replace("'", "''") & "' AND CodOrc_abc = " & numOrcamento
                Dim numeroABC As Object = bdTemp.LoadSqlRecordset(sql).Fields("NumABC").Value

                criarItens = gerAuxControleFisico.AtualizarVinculoListaControleFisicoPorCurvaABCEGestao(empresa, codObra, numeroABC, usrLogin, numOrcamento)

                If Not criarItens.Sucesso Then
                    transMgr.RollbackTransaction()
                    Return criarItens
                Else
                    criarCurva = GravarDadosOrcamentoGe(empresa, codObra, numOrcamento, numeroABC)
                    If Not criarCurva.Sucesso Then
                        transMgr.RollbackTransaction()
                        Return criarCurva
                    Else
                        ' The commit is reached only when every step above has succeeded; all
                        ' other return paths roll back first.
                        transMgr.CommitTransaction()
                        Return criarCurva
                    End If
                End If
            End If

        Catch ex As Exception
            If TransSendoIniciada Then
                transMgr.RollbackTransaction()
            End If
            Throw
        Finally
            ' Runs on the unapproved early return, on every rollback return and on exceptions, so
            ' the table created at the start never outlives the call.
            gerAuxControleFisico.ExcluirTabTempAuxItensControleFisico()
        End Try
    End Function

    ''' <summary>
    ''' Returns, for each sheet item of the budget and each month in _mesesGestaoOrcamento, the
    ''' quantities and costs (unit cost times quantity) for the current schedule, the given
    ''' management copy and the realized measurements. The "Anterior" columns add up everything
    ''' dated before the first month. Missing quantities become 0 through ISNULL. gestao defaults to
    ''' 0.
    ''' </summary>
    Private Function RetornarConsultaGestaoOrcamento(ByVal empresa As Short, ByVal obra As String,
                                                     ByVal orcamento As Integer,
                                                     Optional ByVal gestao As Integer = 0) As String
        Dim sqlMontado As String = ""
        Try

            ' The months become one string of MM/dd/yyyy values separated by comma and space, so
            ' two months give two dates in one literal. That literal is handed to dbo.fn_ListData,
            ' and CROSS APPLY multiplies each sheet row by the periods it returns.
            Dim meses = String.Join(", ", _mesesGestaoOrcamento.Select(Function(x) x.ToString("MM/dd/yyyy")).ToList.ToArray)

            ' Placeholders {2}, {4} and {5} all take the first entry of _mesesGestaoOrcamento as
            ' the cutoff for the prior totals. It is the first entry, not the earliest, so the
            ' list order matters, and First throws when the list is empty. DISTINCT drops
            ' duplicate rows produced by the joins.
            sqlMontado = String.Format(" SELECT DISTINCT p.Item_pla Item,
		                    p.Serv_pla Servico,
		                    p.descr_pla DescricaoServico,
		                    p.unid_pla Unidade,
		                    tabPeriodos.Data AS Periodo,
		                    p.CustoUnit_pla * ISNULL(pc.Qtde_plm, 0) CustoAtual,
		                    p.CustoUnit_pla * ISNULL(pcge.Qtde_plm, 0) CustoGestao,
		                    p.CustoUnit_pla * ISNULL(pas.Qtde_pas, 0) CustoRealizado,
		                    p.CustoUnit_pla * ISNULL(pca.Qtde_plm, 0) CustoAnteriorAtual,
		                    p.CustoUnit_pla * ISNULL(pcgea.Qtde_plm, 0) CustoAnteriorGestao,
		                    p.CustoUnit_pla * ISNULL(pasa.Qtde_pas, 0) CustoAnteriorRealizado,
                            ISNULL(pc.Qtde_plm, 0) QtdeAtual,
		                    ISNULL(pcge.Qtde_plm, 0) QtdeGestao,
		                    ISNULL(pas.Qtde_pas, 0) QtdeRealizado,
		                    ISNULL(pca.Qtde_plm, 0) QtdeAnteriorAtual,
		                    ISNULL(pcgea.Qtde_plm, 0) QtdeAnteriorGestao,
		                    ISNULL(pasa.Qtde_pas, 0) QtdeAnteriorRealizado
                       FROM Planilha p
                      CROSS APPLY(SELECT Data FROM dbo.fn_ListData('{0}')) AS tabPeriodos
                      LEFT JOIN PlanilhaCronograma pc 
                         ON pc.Serv_plm = p.Serv_pla 
                        AND pc.NumOrca_plm = p.NumOrca_pla 
                        AND pc.Obra_plm = p.Obra_pla 
                        AND pc.Empresa_plm = p.Empresa_pla 
                        AND pc.Item_plm = p.Item_pla
                        AND pc.Periodo_plm = tabPeriodos.Data
                       LEFT JOIN PlanilhaCronogramaGe pcge
                         ON pcge.Empresa_plm = p.Empresa_pla 
                        AND pcge.Obra_plm = p.Obra_pla 
                        AND pcge.NumOrca_plm = p.NumOrca_pla 
                        AND pcge.Serv_plm =  p.Serv_pla 
                        AND pcge.Item_plm = p.Item_pla
                        AND pcge.Periodo_plm = tabPeriodos.Data
                        AND pcge.NumGe_plm = {1}
                     OUTER APPLY (SELECT SUM(pas.Qtde_pas) Qtde_pas, pas.Periodo_pas
                                    FROM PlanilhaAcServico pas
                                   WHERE pas.Periodo_pas = tabPeriodos.Data 
				                     AND pas.Empresa_pas = p.Empresa_pla 
				                     AND pas.Item_pas = p.Item_pla
				                     AND pas.Serv_pas = p.Serv_pla 
				                     AND pas.NumOrca_pas = p.NumOrca_pla 
				                     AND pas.Obra_pas = p.Obra_pla 
                                   GROUP BY Periodo_pas) pas
                     OUTER APPLY (SELECT SUM(pca.Qtde_plm) Qtde_plm
                                    FROM PlanilhaCronograma pca
                                   WHERE pca.Serv_plm = p.Serv_pla 
				                    AND pca.NumOrca_plm = p.NumOrca_pla 
				                    AND pca.Obra_plm = p.Obra_pla
				                    AND pca.Empresa_plm = p.Empresa_pla 
				                    AND pca.Item_plm = p.Item_pla
				                    AND pca.Periodo_plm < '{2}') pca 
                     OUTER APPLY (SELECT SUM(pcgea.Qtde_plm) Qtde_plm
                                    FROM PlanilhaCronogramaGe pcgea
                                   WHERE pcgea.Empresa_plm = p.Empresa_pla
		                             AND pcgea.Obra_plm = p.Obra_pla 
				                     AND pcgea.NumOrca_plm = p.NumOrca_pla 
				                     AND pcgea.Serv_plm = p.Serv_pla
				                     AND pcgea.Item_plm = p.Item_pla
                                     AND pcgea.NumGe_plm = {3}
				                     AND pcgea.Periodo_plm < '{4}') pcgea
                     OUTER APPLY (SELECT SUM(pasa.Qtde_pas) Qtde_pas
                                    FROM PlanilhaAcServico pasa
                                   WHERE pasa.Empresa_pas = p.Empresa_pla 
				                     AND pasa.Item_pas = p.Item_pla
				                     AND pasa.Serv_pas = p.Serv_pla
				                     AND pasa.NumOrca_pas = p.NumOrca_pla 
				                     AND pasa.Obra_pas = p.Obra_pla
				                     AND pasa.Periodo_pas < '{5}') pasa  
                      WHERE p.Empresa_pla = {6}
                        AND p.Obra_pla = '{7}'
                        AND p.NumOrca_pla = {8}", meses, gestao, _mesesGestaoOrcamento.First.ToString("MM/dd/yyyy"), gestao, _mesesGestaoOrcamento.First.ToString("MM/dd/yyyy"), _mesesGestaoOrcamento.First.ToString("MM/dd/yyyy"), empresa, If(obra, "").Replace("'", "''"), orcamento)

            ' The item filter keeps a row when its item starts with any filtered item, matched by
            ' LIKE prefix. For example, filter 01 keeps 01 and 01.002 but not 02.001. Quotes in
            ' each filter are doubled before the values are joined into the IN list.
            If _filtroItem.Count <> 0 Then
                sqlMontado &= String.Format("AND EXISTS (SELECT NULL
                                       FROM Planilha pl
                                      WHERE pl.Empresa_pla = p.Empresa_pla
				                        AND pl.Obra_pla = p.Obra_pla
				                        AND pl.NumOrca_pla = p.NumOrca_pla
				                        AND pl.Item_pla IN ('{0}')
				                        AND p.Item_pla LIKE pl.Item_pla + '%')", String.Join("', '", _filtroItem.Select(Function(filtro) If(filtro, "").Replace("'", "''"))))
            End If

            ' Besides the listed services, rows whose service code is '-1' are always kept by this
            ' filter.
            If _filtroServico.Count <> 0 Then
                sqlMontado &= String.Format("AND (p.Serv_pla IN ('{0}') OR Serv_pla = '-1')", String.Join("', '", _filtroServico.Select(Function(filtro) If(filtro, "").Replace("'", "''"))))
            End If

            RetornarConsultaGestaoOrcamento = sqlMontado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds one base curve for each enabled flag, then three comparison curves (difference,
    ''' accumulated, percentage) for each pair of enabled flags. The indices are fixed per curve,
    ''' not list positions. For example, _atual and _realizado set without _gestao yields indices 0,
    ''' 2, 6, 7 and 8, five entries in that order. With no flag set, the list is empty.
    ''' </summary>
    Private Function RetornarCurvas() As List(Of Curva)
        Dim n As New List(Of Curva)
        Try
            If _atual Then n.Add(New Curva With {.nome = "Atual", .indice = 0})
            If _gestao Then n.Add(New Curva With {.nome = "Gestão", .indice = 1})
            If _realizado Then n.Add(New Curva With {.nome = "Realizado", .indice = 2})
            If _atual And _gestao Then
                n.Add(New Curva With {.nome = "Atual x Gestão", .indice = 3})
                n.Add(New Curva With {.nome = "Acumulado Atual x Gestão", .indice = 4})
                n.Add(New Curva With {.nome = "Atual x Gestão (%)", .indice = 5})
            End If
            If _atual And _realizado Then
                n.Add(New Curva With {.nome = "Atual x Realizado", .indice = 6})
                n.Add(New Curva With {.nome = "Acumulado Atual x Realizado", .indice = 7})
                n.Add(New Curva With {.nome = "Atual x Realizado (%)", .indice = 8})
            End If
            If _gestao And _realizado Then
                n.Add(New Curva With {.nome = "Gestão x Realizado", .indice = 9})
                n.Add(New Curva With {.nome = "Acumulado Gestão x Realizado", .indice = 10})
                n.Add(New Curva With {.nome = "Gestão x Realizado (%)", .indice = 11})
            End If
            RetornarCurvas = n
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
