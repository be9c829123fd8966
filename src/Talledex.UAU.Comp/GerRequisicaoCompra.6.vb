' Builds the approval-panel query for purchase requisitions and runs direct SQL maintenance on
' requisitions (RequisicaoCompra) and their quotation items (ItensCot_temp). The query method only
' returns a SQL string for the caller to execute; every other method executes its statements right
' away through repository or SqlClientEntity objects. Text values are placed into the SQL with
' each single quote doubled, and numeric values are concatenated as they are. Changes to a
' requisition's stage are paired with changes to its items' stage: stage 1 on a requisition goes
' with stage 5 on its items, and stage 0 goes with item stage 0. Closing a requisition and
' changing a due date also record an internal comment through GerAnexo.
#Region "Imports"

Imports System.Text
Imports Talledex.UAU.Comp.Aprovacao
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp.Requisicao
Imports Talledex.UAU.Comp.AcordoCorporativo
Imports Talledex.UAU.Comp.PedidoSemCotacaoEmitido
Imports Talledex.UAU.Repositorio
Imports Enumeradores = Talledex.UAU.DAL.Enumeradores
Imports UAUADODB

#End Region

Partial Public Class GerRequisicaoCompra
    Inherits _GerRequisicaoCompra

#Region "Public - Query's Painel de Aprovações"

#Region "Requisição de Compra"

    ''' <summary>
    ''' Retorna os requisições que está dentro da alçada de aprovação
    ''' </summary>
    Public Function MontarConsultaRequisicoesCompraComAprovUsuario(empresaObraSel As String, usuario As String, Optional tipoRequisicaoCompra As Aprovacao.Enumeradores.TipoProcessoPainelAprovacao = Aprovacao.Enumeradores.TipoProcessoPainelAprovacao.Requisicao) As String
        Dim instrucao As String
        Dim sql As New StringBuilder

        ' Every catch block in these methods only rethrows, so callers get the original exception
        ' with its stack intact.
        Try
            ' {0} is the company/site list that fn_ListEmpObr splits on commas, and {1} and {2}
            ' are the user. Origem_ReqComp up to 2 takes the agreement number and object from
            ' AcordoCorporativo; higher origins take them from the contract found in TabItens.
            ' TabItens sums quantity times budget price per contract over material and service
            ' items, so a requisition whose items span two contracts yields two rows. The CROSS
            ' APPLY on TabAprov drops any requisition the user has no approval record on, and
            ' gives a second row if the user approved both material and service lines.
            ' TabAprovacoes aggregates without GROUP BY, so it always returns one row, with null
            ' dates when nobody has approved.
            sql.Append(String.Format("SELECT
	                        Num_ReqComp
                           ,CodForn_ReqComp
                           ,Estagio_ReqComp
                           ,CASE WHEN Origem_ReqComp <= 2 THEN NumAc_ReqComp ELSE TabItens.NumContrato END NumAc_ReqComp
                           ,Confirmada_ReqComp
                           ,Origem_ReqComp
                           ,CASE WHEN Origem_ReqComp <= 2 THEN Objeto_ac ELSE Contratos.Objeto_cont END Objeto_ac
                           ,CASE
		                        WHEN RequisicaoCompra.NumAc_ReqComp IS NOT NULL AND
			                        RequisicaoCompra.NumPedFrete_ReqComp IS NOT NULL THEN 'FOB - Frete a pagar para transportadora'
		                        WHEN RequisicaoCompra.NumAc_ReqComp IS NOT NULL AND
			                        RequisicaoCompra.NumPedFrete_ReqComp IS NULL THEN 'CIF - Frete por conta do emitente'
		                        ELSE 'FOB - Material a retirar'
	                        END AS TipoFrete
                           ,CASE
		                        WHEN RequisicaoCompra.NumOC_ReqComp = 0 THEN NULL
		                        ELSE NumOC_ReqComp
	                        END AS NumOC_ReqComp
                           ,Anexos_ped
                           ,CasaDecPreco_Ped
                           ,CasaDecQtde_Ped
                           ,cod_ped
                           ,DtPedido_ped
                           ,Empresa_ped
                           ,Obra_ped
                           ,Quem_ped
                           ,CASE WHEN Origem_ReqComp <= 2 THEN
						       CAST(ObsPedido_ped AS VARCHAR(MAX)) 
							ELSE
							   CAST(Justificativa_jrfd AS VARCHAR(MAX)) 
							END ObsPedido_ped
						   ,Num_jrfd
						   ,NumJusPadrao_jrfd
						   ,Descricao_jp
                           ,CONVERT(DATETIME, CONVERT(VARCHAR(10), Pedidos.DtPedido_ped, 103), 103) AS DtPedido
                           ,CONVERT(VARCHAR, DtPedido_ped, 108) AS HoraPedido
                           ,CAST(CONVERT(VARCHAR, DtPedido_ped, 101) AS DATETIME) AS Data
                           ,nome_pes
                           ,Desc_emp
                           ,Codigo_emp
                           ,descr_obr
                           ,uf_obr
                           ,Total
                           ,CASE
                               WHEN Tipo_ReqComp = 1 and Origem_ReqComp = 3 THEN 1
                               WHEN Tipo_ReqComp = 2 and Origem_ReqComp = 3 THEN 2
                               WHEN Tipo_ReqComp = 2 and Origem_ReqComp = 4 then 3
							   ELSE Tipo_ReqComp
                            END AS Tipo_ReqComp
						   ,DiasPgtoAposEmissaoNF_ReqComp
						   ,DtPrevisaoEnt_ReqComp
						   ,DtVencimento_ReqComp
						   ,UF_pend
                           ,NumReqG_ReqComp
                           ,ControlaEst_ReqComp
                           ,AcompEnt_ReqComp
                           ,1 As PosicaoDoAprovador
                           ,CASE 
	                           WHEN RequisicaoCompra.Confirmada_ReqComp = 0 THEN DATEDIFF(DAY,Pedidos.DtPedido_ped, GETDATE())
	                           ELSE DATEDIFF(DAY, Pedidos.DtPedido_ped, TabAprovacoes.DtUltimaAprovacao)
                            END As [DiasTotais],
                            DATEDIFF(DAY,TabAprovacoes.DtUltimaAprovacao, GETDATE()) As [DiasAprovacao]   
                        FROM Pedidos
                        INNER JOIN RequisicaoCompra AS RequisicaoCompra
	                        ON Pedidos.Empresa_ped = RequisicaoCompra.Empresa_ReqComp
		                        AND Pedidos.Obra_ped = RequisicaoCompra.Obra_ReqComp
		                        AND Pedidos.cod_ped = RequisicaoCompra.NumPed_ReqComp
                        LEFT JOIN AcordoCorporativo AS AcordoCorporativo
	                        ON RequisicaoCompra.NumAc_ReqComp = AcordoCorporativo.Num_ac
                        INNER JOIN Pessoas AS Pessoas
	                        ON RequisicaoCompra.CodForn_ReqComp = Pessoas.cod_pes
						LEFT JOIN PesEndereco ON CodPes_pend = cod_pes AND PesEndereco.Tipo_pend = 0
						LEFT JOIN JustificativaReqCompFatDireto ON Empresa_jrfd = Empresa_ReqComp 
                                AND Obra_jrfd = Obra_ReqComp 
                                AND NumPed_jrfd = NumPed_ReqComp 
                                AND NumReq_jrfd = Num_ReqComp
                        LEFT JOIN   [JustificativasPadrao]  AS [JustificativasPadrao]  ON  [JustificativaReqCompFatDireto].[NumJusPadrao_jrfd] = [JustificativasPadrao].[Num_jp]  
                        INNER JOIN Empresas AS Empresas
	                        ON Pedidos.Empresa_ped = Empresas.Codigo_emp
                        INNER JOIN Obras AS Obras
	                        ON Pedidos.Empresa_ped = Obras.Empresa_obr
		                        AND Pedidos.Obra_ped = Obras.cod_obr
                        INNER JOIN (SELECT
		                        *
	                        FROM fn_ListEmpObr('{0}', ',')) AS EmpObras
	                        ON Pedidos.Empresa_ped = EmpObras.Empresa
		                        AND Pedidos.Obra_ped = EmpObras.obra
                        OUTER APPLY(SELECT NumContServico_temp AS NumContrato, ISNULL(SUM(CAST((QtdeCot_temp * PrecoOrc_temp) AS NUMERIC(18, 2))), 0) AS Total
                                      FROM ItensCot_temp
                                     WHERE ItensCot_temp.Excluido_temp = 0
                                       AND ItensCot_temp.Empresa_temp = RequisicaoCompra.Empresa_ReqComp
                                       AND ItensCot_temp.Obra_temp = RequisicaoCompra.Obra_ReqComp
                                       AND ItensCot_temp.NumPedido_temp = RequisicaoCompra.NumPed_ReqComp
                                  GROUP BY Empresa_temp, NumContServico_temp
							  UNION ALL
									SELECT Contrato_ServTemp AS NumContrato, ISNULL(SUM(CAST((QtdeCot_ServTemp * PrecoOrc_ServTemp) AS NUMERIC(18, 2))), 0) AS Total 
							          FROM ItensCotServ_temp
							    	 WHERE Empresa_ServTemp = RequisicaoCompra.Empresa_ReqComp
									   AND Obra_ServTemp = RequisicaoCompra.Obra_ReqComp
								  	   AND NumPedido_ServTemp = RequisicaoCompra.NumPed_ReqComp
								  GROUP BY Empresa_ServTemp, Contrato_ServTemp) AS TabItens
						LEFT JOIN Contratos ON Empresa_cont = Empresa_ReqComp 
                            AND Obra_cont = Obra_ReqComp 
                            AND Cod_cont = TabItens.NumContrato
                        CROSS APPLY(SELECT DISTINCT NumPedido_ApPedM  
                                      FROM AprovacaoPedMat apm 
						             WHERE apm.Empresa_ApPedM = RequisicaoCompra.Empresa_ReqComp
						               AND apm.Obra_ApPedM = RequisicaoCompra.Obra_ReqComp
						               AND apm.NumPedido_ApPedM = RequisicaoCompra.NumPed_ReqComp
						               AND apm.UsrAprov_ApPedM = '{1}'
                                       UNION ALL
									SELECT DISTINCT NumPedido_ApPedS  
                                      FROM AprovacaoPedServ  aps
						             WHERE aps.Empresa_ApPedS = RequisicaoCompra.Empresa_ReqComp
						               AND aps.Obra_ApPedS = RequisicaoCompra.Obra_ReqComp
						               AND aps.NumPedido_ApPedS = RequisicaoCompra.NumPed_ReqComp
						               AND aps.UsrAprov_ApPedS = '{2}') AS TabAprov	
                           CROSS APPLY  (SELECT  MIN(AprovacoesPedidos.DataAprovacao) As DtPrimeiraAprovacao,
                                                      MAX(AprovacoesPedidos.DataAprovacao) As DtUltimaAprovacao
										                              FROM  (SELECT Empresa_ApPedM As Empresa , Obra_ApPedM As Obra , NumPedido_ApPedM As Pedido , ItemPed_ApPedM As ItemPed , CodDep_ApPedM As CodDep , Insumo_ApPedM As CompIns , CodCargo_ApPedM As CodCargo , UsrAprov_ApPedM As Usuario , DataAprov_ApPedM As DataAprovacao FROM AprovacaoPedMat
			                                                          UNION ALL
		                                                             SELECT Empresa_ApPedS As Empresa , Obra_ApPedS As Obra , NumPedido_ApPedS As Pedido , NULL As ItemPed , CodDep_ApPedS As CodDep , Serv_ApPedS As CompIns , CodCargo_ApPedS As CodCargo , UsrAprov_ApPedS As Usuario, DataAprov_ApPedS As DataAprovacao FROM AprovacaoPedServ
		                                                        ) As AprovacoesPedidos
                                                                       WHERE AprovacoesPedidos.Empresa = RequisicaoCompra.Empresa_ReqComp
                                                                           AND AprovacoesPedidos.Obra = RequisicaoCompra.Obra_ReqComp
                                                                           AND AprovacoesPedidos.Pedido = RequisicaoCompra.NumPed_ReqComp) As TabAprovacoes
                       WHERE RequisicaoCompra.Estagio_ReqComp  <> 2
					     AND TabAprov.NumPedido_ApPedM IS NOT NULL",
                                 Replace(empresaObraSel, "'", "''"), Replace(usuario, "'", "''"), Replace(usuario, "'", "''")))

            ' The origin filter is appended after the fixed WHERE, so it must start with AND.
            ' Requisicao keeps origins 0 to 2 and FaturamentoDireto keeps origins above 2. Any
            ' other panel type gets no origin filter and lists both kinds.
            If tipoRequisicaoCompra = Aprovacao.Enumeradores.TipoProcessoPainelAprovacao.Requisicao Then
                sql.AppendLine(" AND Origem_ReqComp <= " & (3 - 1))
            ElseIf tipoRequisicaoCompra = Aprovacao.Enumeradores.TipoProcessoPainelAprovacao.FaturamentoDireto Then
                sql.AppendLine(" AND Origem_ReqComp > " & (3 - 1))
            End If

            ' The string is only built here and never executed. The caller runs it, and it must
            ' keep the column aliases (DiasTotais, DiasAprovacao, the remapped Tipo_ReqComp) that
            ' the panel reads.
            instrucao = sql.ToString

        Catch ex As Exception
            Throw
        End Try

        Return instrucao
    End Function

    ''' <summary>
    ''' Reabre as requisições fechadas sem processo e atualiza o estágio dos itens
    ''' </summary>
    Public Sub CorrigirStatusRequisicaoFechadaSemProcesso()
        ' Runs three passes in a fixed order, and each pass loads its rows and then issues one
        ' UPDATE per row. The second pass changes which requisitions are at stage 1, and the third
        ' pass reads that new state, so reordering the passes changes the result.
        Dim requisicao As New Repositorio.RequisicaoCompra

        Try

            ' Selects the items of stage-1 requisitions whose purchase order has no row in
            ' Dados_Proc or ContasPagas. The LEFT JOIN with the IS NULL test works as an anti-join
            ' over the union. The column names of TabProc come from the first branch of the union,
            ' which is why the join uses the _proc names for the ContasPagas rows too.
            requisicao.loadDefaultView("SELECT DISTINCT Empresa_temp, Obra_temp, NumPedido_temp, Insumo_temp, ItemPed_Temp
							    	         FROM ItensCot_temp
                                            INNER JOIN RequisicaoCompra rc
                                            ON  ItensCot_temp.Empresa_temp = rc.Empresa_ReqComp
                                            AND ItensCot_temp.Obra_temp = rc.Obra_ReqComp
                                            AND ItensCot_temp.NumPedido_temp = rc.NumPed_ReqComp
									        LEFT JOIN (SELECT
		                                                Empresa_proc
	                                                    ,Obra_Proc
	                                                    ,OrdemCompra_Proc
	                                                FROM Dados_Proc
	                                                UNION ALL
	                                                SELECT
		                                                Empresa_pag
	                                                    ,ObraProc_Pag
	                                                    ,OrdemCompra_Pag
	                                                FROM ContasPagas) AS TabProc
	                                                ON Empresa_proc = rc.Empresa_ReqComp
		                                                AND Obra_Proc = rc.Obra_ReqComp
		                                                AND OrdemCompra_Proc = rc.NumOC_ReqComp
							                WHERE Estagio_ReqComp = 1 
                                                    AND TabProc.Empresa_proc IS NULL ")

            ' Each matched item goes back to stage 0 by its full key: company, site, order, input
            ' and item. Company, order and item are numeric and inserted unquoted, while site and
            ' input are text and have their quotes doubled.
            While Not requisicao.DefaultView.EOF
                requisicao.ExecuteSql(String.Format("UPDATE ItensCot_temp
                                              SET Estagio_temp = 0
                                            WHERE Empresa_temp = {0} 
                                              AND Obra_temp = '{1}'
                                              AND NumPedido_temp = {2} 
                                              AND Insumo_temp = '{3}'
                                              AND ItemPed_Temp = {4}",
                                                   requisicao.GetColumn("Empresa_temp"),
                                                   Replace(Convert.ToString(requisicao.GetColumn("Obra_temp")), "'", "''"),
                                                   requisicao.GetColumn("NumPedido_temp"),
                                                   Replace(Convert.ToString(requisicao.GetColumn("Insumo_temp")), "'", "''"),
                                                   requisicao.GetColumn("ItemPed_Temp")))

                requisicao.MoveNext()
            End While

            ' A fresh repository is created so the next query does not reuse the cursor that the
            ' previous loop has already run to EOF.
            requisicao = New Repositorio.RequisicaoCompra

            ' Uses the same anti-join as the item pass but also limits orders to those dated
            ' within the last year. A stage-1 requisition older than that is not reopened here,
            ' even though its items were reset to 0 in the first pass.
            requisicao.loadDefaultView("SELECT DISTINCT Empresa_ReqComp
                                                 ,Obra_ReqComp
                                                 ,Num_ReqComp
                                            FROM RequisicaoCompra rc
                                            INNER JOIN Pedidos
	                                            ON rc.Empresa_ReqComp = Empresa_ped
		                                            AND rc.Obra_ReqComp = Obra_ped
		                                            AND rc.NumPed_ReqComp = cod_ped
                                            LEFT JOIN (SELECT
		                                            Empresa_proc
	                                               ,Obra_Proc
	                                               ,OrdemCompra_Proc
	                                            FROM Dados_Proc
	                                            UNION ALL
	                                            SELECT
		                                            Empresa_pag
	                                               ,ObraProc_Pag
	                                               ,OrdemCompra_Pag
	                                            FROM ContasPagas) AS TabProc
	                                            ON Empresa_proc = rc.Empresa_ReqComp
		                                            AND Obra_Proc = rc.Obra_ReqComp
		                                            AND OrdemCompra_Proc = rc.NumOC_ReqComp
                                            WHERE Estagio_ReqComp = 1
                                            AND TabProc.Empresa_proc IS NULL
                                            AND DtPedido_ped >= DATEADD(YEAR, -1, GETDATE())")

            While Not requisicao.DefaultView.EOF
                ' Reopening also clears NumOC_ReqComp. A reopened requisition then no longer
                ' points to the purchase order that had no process or payment.
                requisicao.ExecuteSql(String.Format("UPDATE RequisicaoCompra
                                              SET Estagio_ReqComp = 0, NumOC_ReqComp = NULL
                                            WHERE Empresa_ReqComp = {0} 
                                              AND Obra_ReqComp = '{1}'
                                              AND Num_ReqComp = {2} ",
                                                   requisicao.Empresa_ReqComp,
                                                   Replace(Convert.ToString(requisicao.Obra_ReqComp), "'", "''"),
                                                   requisicao.Num_ReqComp))

                requisicao.MoveNext()
            End While

            'Quando Req estiver fechada atualizar para estágio 5 todos os itens da mesma 
            requisicao = New Repositorio.RequisicaoCompra

            ' Runs after the reopening pass, so it only sees requisitions still at stage 1. That
            ' includes the older ones skipped above, so their items end at stage 5 again. Excluded
            ' items are left untouched, and items already at 5 are skipped to avoid rewriting
            ' them.
            requisicao.loadDefaultView(" SELECT Empresa_temp, Obra_temp, NumPedido_temp, Insumo_temp, ItemPed_Temp
							    	          FROM ItensCot_temp
                                        INNER JOIN RequisicaoCompra rc
                                              ON  ItensCot_temp.Empresa_temp = rc.Empresa_ReqComp
                                              AND ItensCot_temp.Obra_temp = rc.Obra_ReqComp
                                              AND ItensCot_temp.NumPedido_temp = rc.NumPed_ReqComp
							              WHERE Estagio_ReqComp = 1
									          AND Estagio_temp <> 5
										      AND Excluido_temp = 0 ")

            While Not requisicao.DefaultView.EOF
                requisicao.ExecuteSql(String.Format("UPDATE ItensCot_temp
                                              SET Estagio_temp = 5
                                            WHERE Empresa_temp = {0} 
                                              AND Obra_temp = '{1}'
                                              AND NumPedido_temp = {2} 
                                              AND Insumo_temp = '{3}'
                                              AND ItemPed_Temp = {4}",
                                                  requisicao.GetColumn("Empresa_temp"),
                                                  Replace(Convert.ToString(requisicao.GetColumn("Obra_temp")), "'", "''"),
                                                  requisicao.GetColumn("NumPedido_temp"),
                                                  Replace(Convert.ToString(requisicao.GetColumn("Insumo_temp")), "'", "''"),
                                                  requisicao.GetColumn("ItemPed_Temp")))

                ' Without DISTINCT, a repeated item row only repeats the same idempotent UPDATE.
                requisicao.MoveNext()
            End While

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Atualiza e fecha a Req
    ''' </summary>
    Public Sub AtualizaDadosRequisicaoCompraPaga(empresa As Short,
                                                 obra As String,
                                                 numRequisicao As Integer,
                                                 ordemCompra As Integer,
                                                 usuario As String,
                                                 localAlteracao As String)

        Dim strSql As New SqlClientEntity
        Dim sql As New StringBuilder
        Dim anexo As New GerAnexo
        Dim requisicao As New Repositorio.RequisicaoCompra

        Try
            ' Loads the requisition before changing it, because the item update and the comment
            ' key need its order number and type. If no row matches, those values come from an
            ' empty view.
            requisicao.loadDefaultView(String.Format("SELECT * FROM RequisicaoCompra WHERE Empresa_ReqComp = {0} AND Obra_ReqComp = '{1}' AND Num_ReqComp = {2} ", empresa, Replace(obra, "'", "''"), numRequisicao))

            ' Closes the requisition by setting stage 1 and storing the paid purchase order
            ' number, keyed by requisition number rather than order number.
            sql.Append(String.Format("UPDATE RequisicaoCompra 
                            SET Estagio_ReqComp = 1
                               ,NumOC_ReqComp = {0}
                          WHERE Empresa_ReqComp = {1}
                            AND Obra_ReqComp = '{2}'
                            AND Num_ReqComp = {3} ",
                                 ordemCompra, empresa, Replace(obra, "'", "''"), numRequisicao))
            strSql.ExecuteSql(sql.ToString)

            sql.Clear()

            ' Runs the statement built by MontarUpdateAtualizaEstagioItemReq with 5 as the stage
            ' argument. This matches the rule the correction routine applies, where a closed
            ' requisition has its items at stage 5.
            strSql.ExecuteSql(MontarUpdateAtualizaEstagioItemReq(empresa, obra, requisicao.NumPed_ReqComp, requisicao.Tipo_ReqComp, 5))
            sql.Clear()
            ' The audit text always states a change from 0 to 1. It is fixed text and is not read
            ' from the stage that was loaded.
            sql.AppendLine("Alteração do Estágio ")
            sql.AppendLine("Local da alteração : " & localAlteracao)
            sql.AppendLine("Estágio anterior   : 0 - Criada ")
            sql.AppendLine("Novo Estágio       : 1 - Fechada ")

            ' The comment is keyed by order and site, so order 120 on site "OB1" gives "PEDIDO
            ' 120-OB1". The same key is then passed to AtualizarVinculos to link the new comment.
            Dim comentario As String = String.Format("PEDIDO {0}-{1}", requisicao.NumPed_ReqComp, obra)
            anexo.InserirComentario(GerAnexo.TipoComentario.Interna, comentario, sql.ToString(), Now(), usuario, empresa)
            anexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, comentario, empresa, True)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Altera os dados da Req de compra
    ''' </summary>
    Public Sub AlterarDadosRequisicaoCompra(empresa As Short,
                                            obra As String,
                                            pedido As Integer,
                                            estagio As Integer,
                                            ordemCompra As Integer,
                                            codFornecedor As Integer,
                                            confirmada As Integer,
                                            origemReqCompra As Byte,
                                            numReqGeral As Integer)
        ' Each numeric argument uses -1 to mean "leave unchanged". Only fields whose argument is
        ' -1 or above are copied into the row before it is saved.
        Dim reqCompra As Repositorio.RequisicaoCompra
        Dim reqCompraInfo As Repositorio.RequisicaoCompraInfo

        Try
            ' When the origin is 3 and a general requisition number is given, the rows come from
            ' ConsultarRequisicaoGeralPorOrigemEEstagio with stage argument 0, so several
            ' requisitions can be changed in one call. Otherwise the single requisition is looked
            ' up by company, order and site.
            If origemReqCompra = 3 And numReqGeral > 0 Then
                reqCompra = ConsultarRequisicaoGeralPorOrigemEEstagio(empresa, obra, numReqGeral, origemReqCompra, 0)
            Else
                reqCompra = ConsultarRequisicaoPorChave(empresa, pedido, obra)
            End If

            ' An empty result changes nothing and raises no error.
            If reqCompra.RowCount > 0 Then
                Do While Not reqCompra.DefaultView.EOF
                    reqCompraInfo = reqCompra.GetInfoData

                    If estagio > -1 Then
                        reqCompraInfo.Estagio_ReqComp = CByte(estagio)
                    End If

                    If ordemCompra > -1 Then
                        ' A purchase order number is stored only when the new stage is not 0. For
                        ' example, estagio 0 with ordemCompra 55 clears NumOC_ReqComp instead of
                        ' writing 55, which keeps a reopened requisition without an order.
                        If estagio = 0 Then
                            reqCompraInfo.SetColumnNull("NumOC_ReqComp")
                        Else
                            reqCompraInfo.NumOC_ReqComp = ordemCompra
                        End If
                    End If

                    If codFornecedor > -1 Then
                        reqCompraInfo.CodForn_ReqComp = codFornecedor
                        'atualizar tbm os da tabela PagamentosSI
                        AtualizarFornReqPagamentosSI(empresa, obra, pedido, codFornecedor)
                    End If

                    If confirmada > -1 Then
                        reqCompraInfo.Confirmada_ReqComp = CByte(confirmada)
                    End If

                    ' Each row is saved on its own through AlterarRequisicaoCompra before the
                    ' cursor moves on. A failure partway through leaves the earlier rows already
                    ' saved.
                    AlterarRequisicaoCompra(reqCompraInfo)

                    reqCompra.DefaultView.MoveNext()
                Loop
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Metodo auxiliar para atualizar o codigo dos fornecedores(se tiver) na tabelaPagamentosSI
    ''' </summary>
    Private Function AtualizarFornReqPagamentosSI(codEmpresa As Integer, codObra As String, numPedReq As Integer, codFonecedor As Integer) As ResultadoExecucao
        ' Changes the supplier on every PagamentosSI row for the company, site and order. Sucesso
        ' is set only after ExecuteSql returns, and since errors are rethrown, a completed call
        ' always returns Sucesso True.
        Dim resultado As New ResultadoExecucao
        Dim pagSIRepos As New Repositorio.PagamentosSI
        Dim sql As New StringBuilder

        resultado.Sucesso = False

        Try
            With sql
                .AppendLine("UPDATE PagamentosSI  ")
                .AppendLine("SET CodForn_psi = " & codFonecedor)
                .AppendLine("WHERE Empresa_psi =  " & codEmpresa)
                ' Only the site is text, so only it is quoted with its single quotes doubled. The
                ' supplier, company and order are concatenated as numbers.
                .AppendLine("AND   Obra_psi =  '" & Replace(codObra, "'", "''") & "'")
                .AppendLine("AND   NumPedReq_psi =  " & numPedReq)
            End With

            pagSIRepos.ExecuteSql(sql.ToString)

            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Altera a dtVencimento da Req de compra
    ''' </summary>
    Public Sub AtualizarDataVencRequisicaoCompra(empresa As Short, obra As String, numPedRequisicao As Integer, dataVencimento As String, Optional comJustificativa As Boolean = False)
        Dim strSql As New SqlClientEntity
        Dim sql As New StringBuilder
        Dim almoxarifado As Repositorio.RequisicaoCompra
        Dim dtVencimentoAntigo As DateTime

        Try
            ' The old due date is read before the UPDATE runs, so the comment can show both the
            ' old and the new value.
            almoxarifado = ConsultarRequisicaoPorChave(empresa, numPedRequisicao, obra)
            dtVencimentoAntigo = almoxarifado.DtVencimento_ReqComp

            ' The result of FormatarDataBD is inserted without surrounding quotes, so it has to
            ' form a complete SQL value by itself. The filter uses NumPed_ReqComp, so every
            ' requisition on that order gets the new due date.
            sql.Append(String.Format("UPDATE RequisicaoCompra 
                            SET DtVencimento_ReqComp = {0} 
                            WHERE Empresa_ReqComp = {1}
                            AND Obra_ReqComp = '{2}'
                            AND NumPed_ReqComp = {3}", MetodosGerais.FormatarDataBD(dataVencimento), empresa, Replace(obra, "'", "''"), numPedRequisicao))

            strSql.ExecuteSql(sql.ToString)
            sql.Clear()

            ' The automatic comment is written only when comJustificativa is False.
            If Not comJustificativa Then
                GravaComentarioAlteracaoDataVencReqCompra(empresa, obra, numPedRequisicao, dtVencimentoAntigo, dataVencimento)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#End Region

End Class
