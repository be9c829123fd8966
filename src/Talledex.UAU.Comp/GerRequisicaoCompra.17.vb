' Rejects, reactivates and annotates purchase requisitions by building SQL text, running it and
' recording internal comments and notifications. ReprovarRequisicaoDeCompra loads one requisition
' into the shared field _DadosRequisicaoCompra and validates it. It then collects the users to
' notify, runs the approval delete and the item and header stage updates as one batch, and logs
' and notifies the change. The email builder reads columns that only the load query supplies, so
' it must run after that load. ReativarRequisicaoReprovada and
' GravarJustificativaDataVencForaDataMin skip the load and act directly on the given keys.
Imports System.Text
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.Helpers.Sistema
Imports CoreGerAprovacao = Talledex.UAU.Comp.GerAprovacao

Partial Public Class GerRequisicaoCompra

#Region "Funções Partial "

    ''' <summary>
    ''' Doubles single quotes so the value can sit inside a SQL string literal, for example O'B
    ''' becomes O''B. Nothing comes back as Nothing, which string interpolation renders as an empty
    ''' string.
    ''' </summary>
    Private Shared Function EscaparAspasSqlReqComp(ByVal valor As String) As String
        If valor Is Nothing Then Return Nothing
        Return valor.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Metodo responsável por montar a query que irá ser utilizada para carregar as informações da requisição de compra.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function MontarQueryDadosRequisicaoDeCompra(ByVal empresa As Short, ByVal obra As String, ByVal numRequisicao As Integer) As String
        ' Returns one requisition row joined to its company and its order, so a requisition with
        ' no matching Pedidos row yields no row. ProcessosReq concatenates the distinct process
        ' numbers from dados_proc and ContasPagas that are linked through the requisition's
        ' purchase order. For example, processes 12 and 7 become ",7,12" through FOR XML PATH, and
        ' STUFF strips the leading comma to give "7,12". ISNULL yields '' when there are none.
        ' TotalRequisicao sums quantity times price over the order's non-deleted material and
        ' service items, grouped by contract, and is 0 when there are none.
        Try
            Return $"SELECT RequisicaoCompra.Empresa_ReqComp,
	                        Empresas.Desc_emp As DescricaoEmpresa,
                           RequisicaoCompra.Obra_ReqComp, 
	                        RequisicaoCompra.Num_ReqComp, 
	                        RequisicaoCompra.Estagio_ReqComp,
	                        RequisicaoCompra.Confirmada_ReqComp,
	                        RequisicaoCompra.Origem_ReqComp,
	                        RequisicaoCompra.NumPed_ReqComp,
							RequisicaoCompra.Tipo_ReqComp,
	                        ISNULL(TabProcessos.ProcessosReq,'') AS ProcessosReq,
							ISNULL(ValoresReq.TotalReq,0) AS TotalRequisicao,
							ped.Quem_ped AS Usuario
	                        FROM RequisicaoCompra
					 INNER JOIN Empresas
						 ON Empresas.Codigo_emp = RequisicaoCompra.Empresa_ReqComp
					 INNER JOIN Pedidos ped
						ON ped.Empresa_ped = RequisicaoCompra.Empresa_ReqComp
							AND ped.Obra_ped = RequisicaoCompra.Obra_ReqComp
							AND ped.cod_ped = RequisicaoCompra.NumPed_ReqComp
                     OUTER APPLY(
                                    SELECT STUFF(
                                        (
                                            SELECT ',' + CONVERT(VARCHAR(11), Num_Proc)
                                            FROM (
                                                SELECT DISTINCT Num_Proc
                                                FROM dados_proc
                                                INNER JOIN RequisicaoCompra rc
                                                    ON rc.Empresa_ReqComp = Empresa_proc
                                                    AND rc.Obra_ReqComp = Obra_Proc
                                                    AND rc.NumOC_ReqComp = OrdemCompra_Proc
                                                WHERE Empresa_proc = RequisicaoCompra.Empresa_ReqComp
                                                    AND Obra_Proc = RequisicaoCompra.Obra_ReqComp
                                                    AND rc.Num_ReqComp = RequisicaoCompra.Num_ReqComp
                                                UNION 
                                                SELECT DISTINCT NumProc_Pag AS Num_Proc
                                                FROM ContasPagas
                                                INNER JOIN RequisicaoCompra rc
                                                    ON rc.Empresa_ReqComp = Empresa_pag
                                                    AND rc.Obra_ReqComp = ObraProc_Pag
                                                    AND rc.NumOC_ReqComp = OrdemCompra_Pag
                                                WHERE Empresa_pag = RequisicaoCompra.Empresa_ReqComp
                                                    AND ObraProc_Pag =  RequisicaoCompra.Obra_ReqComp
                                                    AND rc.Num_ReqComp = RequisicaoCompra.Num_ReqComp
                                            ) AS UniaoDados
                                            ORDER BY Num_Proc
                                            FOR XML PATH('')
                                        ), 1, 1, '') AS ProcessosReq 
                                   ) AS TabProcessos
					OUTER APPLY	 (SELECT 
                                      TabPedidos.EmpresaPedido,
                                      TabPedidos.ObraPedido,
                                      TabPedidos.NumPedido,
                                      TabPedidos.Contrato,
                                      SUM(TabPedidos.TotalItem) AS TotalReq
                                  FROM (
                                      SELECT
                                          Empresa_temp AS EmpresaPedido,
                                          Obra_temp AS ObraPedido,
                                          Insumo_temp AS ItemPedido,
                                          NumPedido_temp AS NumPedido,
                                          QtdeCot_temp AS QtdPedido,
                                          SUM(QtdeCot_temp * PrecoOrc_temp) AS TotalItem,
                                          NumContServico_temp  AS Contrato
                                      FROM 
                                          ItensCot_temp
                                      WHERE 
                                          Excluido_temp = 0
                                      GROUP BY 
                                          Empresa_temp,
                                          Obra_temp,
                                          Insumo_temp,
                                          NumPedido_temp,
                                          QtdeCot_temp,
										  NumContServico_temp
                                      UNION
                                      SELECT
                                          Empresa_ServTemp AS EmpresaPedido,
                                          Obra_ServTemp AS ObraPedido,
                                          Serv_ServTemp AS Item_temp,
                                          NumPedido_ServTemp AS NumPedido,
                                          QtdeCot_ServTemp AS QtdPedido,
                                          SUM(QtdeCot_ServTemp * PrecoOrc_ServTemp) AS TotalItem,
										  Contrato_ServTemp AS Contrato
                                      FROM 
                                          ItensCotServ_temp
                                      WHERE 
                                          Excluido_Servtemp = 0
                                      GROUP BY 
                                          Empresa_ServTemp,
                                          Obra_ServTemp,
                                          Serv_ServTemp,
                                          NumPedido_ServTemp,
                                          QtdeCot_ServTemp,
										  Contrato_ServTemp
                                  ) AS TabPedidos
                                  WHERE 
                                      TabPedidos.EmpresaPedido =  RequisicaoCompra.Empresa_ReqComp
                                      AND TabPedidos.ObraPedido = RequisicaoCompra.Obra_ReqComp
                                      AND TabPedidos.NumPedido = RequisicaoCompra.NumPed_ReqComp
                                  GROUP BY 
                                      TabPedidos.EmpresaPedido,
                                      TabPedidos.ObraPedido,
                                      TabPedidos.NumPedido,
                                      TabPedidos.Contrato
                              ) AS ValoresReq
	                     WHERE Empresa_ReqComp = {empresa}
		                     AND Obra_ReqComp = '{EscaparAspasSqlReqComp(obra)}'
		                     AND Num_ReqComp = {numRequisicao}"
        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its original stack trace.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Filters on NumPed_ReqComp, the order number, not on the requisition number. It also clears
    ''' Confirmada_ReqComp, so any stage set here leaves the requisition unconfirmed. CByte writes
    ''' the enum's numeric value into the statement.
    ''' </summary>
    Private Function MontarUpdateEstagioRequisicaoCompra(ByVal empresa As Short, ByVal obra As String, ByVal numPedido As Integer, estagio As EnumEstagioRequisicaoCompra) As String
        Try
            Return $"UPDATE RequisicaoCompra SET Estagio_ReqComp = {CByte(estagio)} , Confirmada_ReqComp = 0 WHERE Empresa_ReqComp = {empresa} AND Obra_ReqComp = '{EscaparAspasSqlReqComp(obra)}' AND NumPed_ReqComp = {numPedido};"
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Metodo responsável por reprovar a requisição de compra.
    ''' </summary>
    ''' <param name="empresa">Empresa que esta com requisição para reprovar.</param>
    ''' <param name="obra">Obra que esta com requisição para reprovar.</param>
    ''' <param name="numRequisicao">Requisição que será reprovada</param>
    ''' <param name="strJustificativa">Justificativa de reprovação</param>
    Public Function ReprovarRequisicaoDeCompra(ByVal empresa As Short, ByVal obra As String, ByVal numRequisicao As Integer, ByVal strJustificativa As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao()
        Dim sqlBuilder As New StringBuilder
        Dim clientUAUADODB As New SqlClientEntity
        Dim dataPedidosAprovados = New AprovacaoPedMat
        Dim _GerAprovacao As New GerAprovacao
        Dim _GerAnexo As New GerAnexo
        Dim listaUsuariosAprov As New List(Of String)
        Try
            ' Success starts as True, so when no requisition row is found the method returns
            ' success without changing anything.
            resultado.Sucesso = True

            ' A fresh instance on each call. MontarMensagemRequisicaoDeCompraEmail later reads the
            ' row loaded here.
            Me._DadosRequisicaoCompra = New RequisicaoCompra()
            Me._DadosRequisicaoCompra.loadDefaultView(MontarQueryDadosRequisicaoDeCompra(empresa, obra, numRequisicao))
            If Me._DadosRequisicaoCompra.RowCount > 0 Then
                ' The validation result replaces the default. When it fails, that result is
                ' returned unchanged and nothing is written.
                resultado = ValidarReprovacaoRequisicaoCompra()

                If resultado.Sucesso Then

                    ' The approvers must be read before the batch below runs, because
                    ' MontarDeleteAprovacoesRequisicao removes the approval rows this query reads.
                    ' The lookup uses the order number, even though the callee's parameter is
                    ' named numRequisicao.
                    dataPedidosAprovados = ListarUsuariosEnvolvidosNaAprovacaoReqComp(empresa, obra, Me._DadosRequisicaoCompra.NumPed_ReqComp)
                    ' Each UsuarioAprov value is converted through a Char array into a String.
                    listaUsuariosAprov = (From aprov In dataPedidosAprovados.GetDataSet.Tables(0)
                                          Select New String(CType(aprov("UsuarioAprov"), Char()))).ToList()
                    ' Adds the order's author (Quem_ped) so the requester is notified too. The
                    ' list is not deduplicated, so an author who is also an approver appears
                    ' twice.
                    listaUsuariosAprov.Add(Me._DadosRequisicaoCompra.GetColumn("Usuario"))
                    ' The three statements are appended in order and sent in a single ExecuteSql
                    ' call. If Tipo_ReqComp is neither Material nor Servico, the first two
                    ' builders return empty strings and only the header stage update takes effect.
                    sqlBuilder.AppendLine(MontarDeleteAprovacoesRequisicao(empresa, obra, Me._DadosRequisicaoCompra.NumPed_ReqComp, Me._DadosRequisicaoCompra.Tipo_ReqComp))
                    sqlBuilder.AppendLine(MontarUpdateEstagioItensRequisicaoCompra(empresa, obra, Me._DadosRequisicaoCompra.NumPed_ReqComp, Me._DadosRequisicaoCompra.Tipo_ReqComp))
                    sqlBuilder.AppendLine(MontarUpdateEstagioRequisicaoCompra(empresa, obra, Me._DadosRequisicaoCompra.NumPed_ReqComp, EnumEstagioRequisicaoCompra.Reprovada))
                    clientUAUADODB.ExecuteSql(sqlBuilder.ToString)
                    ' The comment key is "PEDIDO <order>-<obra>", for example order 150 on obra
                    ' OB01 gives "PEDIDO 150-OB01". ReativarRequisicaoReprovada builds the same
                    ' key, so comments from both operations attach to the same order.
                    Dim strcodigoComentario As String = $"PEDIDO {Me._DadosRequisicaoCompra.NumPed_ReqComp}-{Me._DadosRequisicaoCompra.Obra_ReqComp}"
                    ' Estagio_ReqComp still holds the value loaded before the update, because the
                    ' in-memory row is not reloaded. That is why it serves as the previous stage
                    ' in the message.
                    _GerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, strcodigoComentario, MontarMsgAnexoAlteracaoEstagioRequisicao(Me._DadosRequisicaoCompra.Estagio_ReqComp, EnumEstagioRequisicaoCompra.Reprovada, strJustificativa), Now, UAUInfra.ContextoSeguranca.UsuarioUAU, empresa, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
                    _GerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, strcodigoComentario, CStr(empresa), True)

                    ' The recipients are the collected approvers plus the author. The body is
                    ' built from the loaded requisition row.
                    Dim mensagemEmail As String = _GerAprovacao.NotificarDesaprovacao(listaUsuariosAprov, UAUInfra.ContextoSeguranca.UsuarioUAU, MontarMensagemRequisicaoDeCompraEmail(), EnTipoAprovacao.RequisicaoCompra).Mensagem

                End If
            End If


            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Metodo responsável por gravar uma justificativa de data de vencimento fora do permitido.
    ''' </summary>
    ''' <param name="numRequisicao">Requisição que terá justificativa inserida</param>
    ''' <param name="numPedido">Pedido que foi inserido justificativa</param>
    ''' <param name="strJustificativa">Justificativa de reprovação</param>
    Public Function GravarJustificativaDataVencForaDataMin(ByVal empresa As Short, ByVal obra As String, ByVal numRequisicao As Integer, ByVal numPedido As Integer, ByVal codJusPadrao As Integer, ByVal strJustificativa As String, dataVencAnterior As Date, dataVencimento As Date) As ResultadoExecucao
        ' There is no failure path that returns False. Either both steps complete and Sucesso is
        ' True, or the exception propagates to the caller.
        Dim resultado As New ResultadoExecucao

        Try
            ' Records the justification under the DataVencimentoForaPermitido event, tied to both
            ' the order and requisition numbers and to the current user.
            InserirJustificativaReqFatDireto(empresa, obra, codJusPadrao, TipoEventoCobranca.DataVencimentoForaPermitido, strJustificativa, numPedido, numRequisicao, UAUInfra.ContextoSeguranca.UsuarioUAU)
            ' Adds a comment recording the old and new due dates. It runs only after the
            ' justification insert has succeeded.
            GravaComentarioAlteracaoDataVencReqCompra(empresa, obra, numPedido, dataVencAnterior, dataVencimento, True)
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' UNION ALL merges the approvers from the material and service approval tables for the order.
    ''' GROUP BY then reduces them to distinct users, so a user who appears in both tables is listed
    ''' once. The query returns one column, UsuarioAprov, which the caller reads by that name.
    ''' </summary>
    Private Function ListarUsuariosEnvolvidosNaAprovacaoReqComp(empresa As Short, obra As String, numRequisicao As Integer) As AprovacaoPedMat
        Dim dataPedidosAprovados = New AprovacaoPedMat
        Try
            dataPedidosAprovados.loadDefaultView(
                $"SELECT * FROM (
                                                         SELECT UsrAprov_ApPedM As UsuarioAprov FROM AprovacaoPedMat
	                                                         WHERE Empresa_ApPedM = {empresa}
		                                                         AND Obra_ApPedM = '{EscaparAspasSqlReqComp(obra)}'
			                                                      AND NumPedido_ApPedM = {numRequisicao}
                                                         UNION ALL
                                                         SELECT UsrAprov_ApPedS As UsuarioAprov FROM AprovacaoPedServ
	                                                         WHERE Empresa_ApPedS = {empresa}
		                                                         AND Obra_ApPedS = '{EscaparAspasSqlReqComp(obra)}'
			                                                      AND NumPedido_ApPedS = {numRequisicao}
                                                         ) AS TabUsuario
                                         GROUP BY  UsuarioAprov")


            Return dataPedidosAprovados
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Depends on _DadosRequisicaoCompra already holding the row from
    ''' MontarQueryDadosRequisicaoDeCompra, because DescricaoEmpresa and TotalRequisicao exist only
    ''' as aliases in that query. The HTML uses &lt;br&gt; for line breaks, and the builder itself
    ''' is returned rather than a string.
    ''' </summary>
    Private Function MontarMensagemRequisicaoDeCompraEmail() As StringBuilder
        Dim _Simulacao As New Repositorio.Simulacoes()
        Dim formatador As New FormatarUtil()
        Dim sbHtml As New StringBuilder

        Try
            sbHtml.AppendLine($"<br>Verifique justificativa anexada a requisição de compra.<br>")
            sbHtml.AppendLine(" ")
            sbHtml.AppendLine($"<br>Empresa: {Me._DadosRequisicaoCompra.Empresa_ReqComp} - {Me._DadosRequisicaoCompra.GetColumn("DescricaoEmpresa")}")
            sbHtml.AppendLine($"<br>Obra: {Me._DadosRequisicaoCompra.Obra_ReqComp}")
            sbHtml.AppendLine($"<br>Requisição: {Me._DadosRequisicaoCompra.Num_ReqComp}")
            ' The total uses the format string that FormatarCasasDecQuantidade returns for 2
            ' decimal places, prefixed with the currency label R$.
            sbHtml.AppendLine($"<br>Valor: R$ {Format(Me._DadosRequisicaoCompra.GetColumn("TotalRequisicao"), formatador.FormatarCasasDecQuantidade(2))}<br><br>")

            Return sbHtml
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends the order's non-deleted items back to stage 0 and unconfirmed, using the material or
    ''' service item table according to the requisition type. Any other type returns an empty
    ''' string, which the caller appends as a blank line.
    ''' </summary>
    Private Function MontarUpdateEstagioItensRequisicaoCompra(empresa As Short, obra As String, numPedido As Integer, tipoRequisicao As EnumTipoRequisicao) As String
        Dim sqlItens As String = String.Empty
        Try
            Select Case tipoRequisicao
                Case EnumTipoRequisicao.Material
                    sqlItens = $"UPDATE ItensCot_temp SET Estagio_temp = 0, Confirmado_temp = 0 WHERE Empresa_temp = {empresa} AND Obra_temp = '{EscaparAspasSqlReqComp(obra)}' AND NumPedido_temp = {numPedido} AND Excluido_temp = 0;"
                Case EnumTipoRequisicao.Servico
                    sqlItens = $"UPDATE ItensCotServ_temp SET Estagio_ServTemp = 0 , Confirmado_ServTemp = 0  WHERE Empresa_ServTemp = {empresa} AND Obra_ServTemp = '{EscaparAspasSqlReqComp(obra)}' AND NumPedido_ServTemp = {numPedido} AND Excluido_Servtemp = 0;"
            End Select
            Return sqlItens
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Deletes every approval row for the order from the table matching the requisition type, so a
    ''' resubmitted requisition starts its approvals from scratch. Any other type returns an empty
    ''' string.
    ''' </summary>
    Private Function MontarDeleteAprovacoesRequisicao(empresa As Short, obra As String, numPedido As Integer, tipoRequisicao As EnumTipoRequisicao) As String
        Dim sqlDeleteAprov As String = String.Empty
        Try
            Select Case tipoRequisicao
                Case EnumTipoRequisicao.Material
                    sqlDeleteAprov = $"DELETE FROM AprovacaoPedMat WHERE Empresa_ApPedM = {empresa} AND Obra_ApPedM = '{EscaparAspasSqlReqComp(obra)}' AND NumPedido_ApPedM = {numPedido};"

                Case EnumTipoRequisicao.Servico
                    sqlDeleteAprov = $"DELETE FROM AprovacaoPedServ WHERE Empresa_ApPedS = {empresa} AND Obra_ApPedS = '{EscaparAspasSqlReqComp(obra)}' AND NumPedido_ApPedS = {numPedido};"

            End Select
            Return sqlDeleteAprov
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Montar anexo informando alteração de estágio da requisição.
    ''' </summary>
    ''' <param name="estagioAnterior">Estágio anterior da requisição</param>
    ''' <param name="estagioAtual">Estágio atual da requisição</param>
    ''' <param name="strJustificativa">Justificativa informada pelo usuário</param>
    ''' <returns></returns>
    Private Function MontarMsgAnexoAlteracaoEstagioRequisicao(estagioAnterior As EnumEstagioRequisicaoCompra, estagioAtual As EnumEstagioRequisicaoCompra, strJustificativa As String) As String
        ' Builds the plain-text comment body, one line per field. Each stage is shown as its
        ' numeric value followed by its enum name.
        Dim _Msg As New StringBuilder

        Try
            _Msg.AppendLine("Alteração do estágio")
            ' Enum.GetName returns Nothing for a value with no named member, so such a stage
            ' prints as the number followed by " - " and nothing else.
            _Msg.AppendLine($"Estágio anterior : {CByte(estagioAnterior)} - {[Enum].GetName(GetType(EnumEstagioRequisicaoCompra), estagioAnterior)}")
            _Msg.AppendLine($"Novo estágio     : {CByte(estagioAtual)} - {[Enum].GetName(GetType(EnumEstagioRequisicaoCompra), estagioAtual)}")
            ' A null or empty justification is replaced by a fixed notice that none was given in
            ' the Observações field.
            _Msg.AppendLine($"Justificativa    : {If(String.IsNullOrEmpty(strJustificativa), "Justificativa não informada no campo 'Observações", strJustificativa)}")

            Return _Msg.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Metodo responsável por mudar o estágio da requisição reprovada para estágio criado.
    ''' </summary>
    ''' <param name="empresa">Empresa que esta com requisição para reativar.</param>
    ''' <param name="obra">Obra que esta com requisição para reativar.</param>
    ''' <param name="numPedido">Requisição que será reativada</param>
    ''' <param name="strJustificativa">Justificativa de correção dos dados da requisição.</param>
    Public Sub ReativarRequisicaoReprovada(ByVal empresa As Short, ByVal obra As String, ByVal numPedido As Integer, strJustificativa As String)
        ' Performs no load and no validation. The stage update runs directly against the given
        ' order number, setting the stage to Criada and clearing confirmation. Items and approval
        ' rows are left as they are.
        Dim clientUAUADODB As New SqlClientEntity
        Dim _GerAnexo As New GerAnexo
        Try

            clientUAUADODB.ExecuteSql(MontarUpdateEstagioRequisicaoCompra(empresa, obra, numPedido, EnumEstagioRequisicaoCompra.Criada))
            Dim strcodigoComentario As String = $"PEDIDO {numPedido}-{obra}"
            ' The previous stage is always written as Reprovada, whatever the requisition's stored
            ' stage was before this call.
            _GerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, strcodigoComentario, MontarMsgAnexoAlteracaoEstagioRequisicao(EnumEstagioRequisicaoCompra.Reprovada, EnumEstagioRequisicaoCompra.Criada, strJustificativa), Now, UAUInfra.ContextoSeguranca.UsuarioUAU, empresa, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
            ' The links are refreshed for the same comment key used in ReprovarRequisicaoDeCompra,
            ' with the company code passed as text.
            _GerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, strcodigoComentario, CStr(empresa), True)

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region
End Class
