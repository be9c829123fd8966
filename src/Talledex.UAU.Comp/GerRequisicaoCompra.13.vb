' Reads and validates purchase requisitions and their quote lines, building SQL either through the
' repository query builder or as text with single quotes doubled. ConsultaRequisicaoMesPl
' assembles a filtered join over ItensCot_temp and either loads it or hands the SQL back to the
' caller. ConsultarTotalRequisicao adds up material and service quote lines after
' MontarListaNumerica normalises the number lists it receives. The two direct-billing validators
' use that total and ask GerAlcada whether the current user may approve it, rewording any refusal.
' The remaining methods read a requisition's lowest confirmation flag and its highest-numbered
' requisition, and build a not-approved result.
Imports System.Collections.Generic
Imports System.Globalization
Imports System.Text
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Helpers.Sistema

Partial Public Class GerRequisicaoCompra

    ''' <summary>
    ''' Builds a query over ItensCot_temp for requisition quote lines. empresaObra is a
    ''' comma-separated list handed to fn_ListEmpObr, and mesPlanejamento filters on PlMes_pedsi.
    ''' When sqlParafiltro is True, the SQL goes out through sqlFiltro and nothing is loaded, so the
    ''' returned object is empty.
    ''' </summary>
    Public Function ConsultaRequisicaoMesPl(ByVal empresaObra As String, Optional mesPlanejamento As String = "", Optional sqlParafiltro As Boolean = False, Optional ByRef sqlFiltro As String = "") As Repositorio.ItensCot_temp

        ' Only itempedsi is loaded. The other three repositories lend their Where parameters so
        ' that their tables' columns can be filtered in itempedsi's query.
        Dim itempedsi As New Repositorio.ItensCot_temp
        Dim itens_PedidosSI As New Repositorio.Pedidos
        Dim Reqcp As New Repositorio.RequisicaoCompra
        Dim ItPedSI As New Repositorio.ItemPedSI
        Dim sqlQuery As String

        Try
            With itempedsi
                .Query.Distinct = True
                .Query.AddResultExpression("ItemPedSi.* ")
                .Query.AddResultColumn("Cotacao_temp")
                .Query.AddResultColumn("ItemPed_Temp")
                .Query.AddResultColumn("NumPedido_temp")
                .Query.AddResultColumn("Unid_temp")
                .Query.AddResultColumn("Empresa_temp")
                ' The COALESCE fallbacks return the text 'Registro não encontrado' instead of null
                ' when a joined description is missing.
                .Query.AddResultColumn("COALESCE(InsumosGeral.Descr_ins, 'Registro não encontrado')", "INSG_Descr_ins")
                .Query.AddResultColumn("COALESCE(PlanTotal.Descr_plt, 'Registro não encontrado')", "Descr_plt")
                .Query.AddResultColumn("COALESCE(Insumos.Descr_ins, 'Registro não encontrado')", "Descr_ins")
                .Query.AddResultColumn("Quem_ped")
                .Query.AddResultColumn("DtPedido_ped")
                .Query.AddResultExpression("Insumos.Unid_ins ")
                .Query.AddResultExpression("Insumos.Tipo_ins ")
                .Query.AddResultExpression("Insumos.G1G2_ins ")

                .Query.AddResultColumn("IntExt_ins")
                .Query.AddResultColumn("PgtoEnc_ins")
                .Query.AddResultColumn("CatIns_ins")
                ' A null budget price counts as zero. For example, quantity 3 with price 12.5
                ' gives 37.5, and quantity 3 with no price gives 0.
                .Query.AddResultColumn("Qtde_pedsi * COALESCE(PrecoOrc_Temp, 0)", "Total")

                .Query.AddResultColumn("COALESCE(PrecoOrc_Temp, 0)", "Preco_Temp")
                .Query.AddResultColumn("COALESCE(CasaDecQtde_Ped, 0)", "CasaQtde")
                .Query.AddResultColumn("COALESCE(CasaDecPreco_Ped, 0)", "CasaPreco")
                .Query.AddResultColumn("Descr_obr")
                .Query.AddResultColumn("Desc_emp")
                .Query.AddResultColumn("Num_ReqComp")
                .Query.AddResultColumn("NumReqG_ReqComp")
                .Query.AddResultColumn("Origem_ReqComp")

                ' Each JoinColumn pairs an ItensCot_temp column with one in the joined table, so
                ' ItemPedSI is matched on a five-column key.
                .Joins.Add("ItemPedSI", DAL.JoinParameter.enumJoinType.INNER_JOIN)
                .Joins("ItemPedSI").Empresa_temp.JoinColumn = "Empresa_pedsi"
                .Joins("ItemPedSI").Obra_temp.JoinColumn = "Obra_pedsi"
                .Joins("ItemPedSI").Insumo_temp.JoinColumn = "Insumo_pedsi"
                .Joins("ItemPedSI").ItemPed_Temp.JoinColumn = "ItemPed_pedsi"
                .Joins("ItemPedSI").NumPedido_temp.JoinColumn = "NumPedido_pedsi"

                .Joins.Add("Pedidos", DAL.JoinParameter.enumJoinType.INNER_JOIN)
                .Joins("Pedidos").Empresa_temp.JoinColumn = "Empresa_ped"
                .Joins("Pedidos").Obra_temp.JoinColumn = "Obra_ped"
                .Joins("Pedidos").NumPedido_temp.JoinColumn = "Cod_ped"


                .Joins.Add("Empresas", DAL.JoinParameter.enumJoinType.INNER_JOIN)
                .Joins("Empresas").Empresa_temp.JoinColumn = "Codigo_emp"

                .Joins.Add("Obras", DAL.JoinParameter.enumJoinType.INNER_JOIN)
                .Joins("Obras").Empresa_temp.JoinColumn = "Empresa_obr"
                .Joins("Obras").Obra_temp.JoinColumn = "Cod_obr"

                .Joins.Add("PlanTotal", DAL.JoinParameter.enumJoinType.LEFT_OUTER_JOIN)
                ' These conditions link PlanTotal to ItemPedSI columns rather than to
                ' ItensCot_temp. The left outer join keeps items that have no budget line.
                .Joins("PlanTotal").AddJoinCondition(.Joins("ItemPedSi"), Repositorio._ItemPedSI.Parameters.Empresa_pedsi, DAL.WhereParameter.Operand.Equal).JoinColumn = "Empresa_plt"
                .Joins("PlanTotal").AddJoinCondition(.Joins("ItemPedSi"), Repositorio._ItemPedSI.Parameters.Obra_pedsi, DAL.WhereParameter.Operand.Equal).JoinColumn = "Obra_plt"
                .Joins("PlanTotal").AddJoinCondition(.Joins("ItemPedSi"), Repositorio._ItemPedSI.Parameters.Item_pedsi, DAL.WhereParameter.Operand.Equal).JoinColumn = "Item_plt"
                .Joins("PlanTotal").AddJoinCondition(.Joins("ItemPedSi"), Repositorio._ItemPedSI.Parameters.Servico_pedsi, DAL.WhereParameter.Operand.Equal).JoinColumn = "Serv_plt"
                .Joins("PlanTotal").AddJoinCondition(.Joins("ItemPedSi"), Repositorio._ItemPedSI.Parameters.Produto_pedsi, DAL.WhereParameter.Operand.Equal).JoinColumn = "Prod_plt"
                .Joins("PlanTotal").AddJoinCondition(.Joins("ItemPedSi"), Repositorio._ItemPedSI.Parameters.Contrato_pedsi, DAL.WhereParameter.Operand.Equal).JoinColumn = "Contrato_plt"

                .Joins.Add("Insumos", DAL.JoinParameter.enumJoinType.LEFT_OUTER_JOIN)
                ' Insumos is matched on the item's linked insumo (InsVinc_pedsi), not on the
                ' quote's own insumo. InsumosGeral, joined below, uses the quote's insumo instead.
                .Joins("Insumos").AddJoinCondition(.Joins("ItemPedSI"), Repositorio._ItemPedSI.Parameters.Empresa_pedsi, DAL.WhereParameter.Operand.Equal).JoinColumn = "Empresa_ins"
                .Joins("Insumos").AddJoinCondition(.Joins("ItemPedSi"), Repositorio._ItemPedSI.Parameters.Obra_pedsi, DAL.WhereParameter.Operand.Equal).JoinColumn = "Obra_ins"
                .Joins("Insumos").AddJoinCondition(.Joins("ItemPedSi"), Repositorio._ItemPedSI.Parameters.InsVinc_pedsi, DAL.WhereParameter.Operand.Equal).JoinColumn = "Cod_ins"

                ' Because this is an inner join, rows whose insumo has no InsumosGeral record are
                ' dropped.
                .Joins.Add("InsumosGeral", DAL.JoinParameter.enumJoinType.INNER_JOIN)
                .Joins("InsumosGeral").Insumo_temp.JoinColumn = "Cod_ins"

                ' Only quote lines tied to a requisition through the order number remain.
                .Joins.Add("RequisicaoCompra", DAL.JoinParameter.enumJoinType.INNER_JOIN)
                .Joins("RequisicaoCompra").Empresa_temp.JoinColumn = "Empresa_ReqComp"
                .Joins("RequisicaoCompra").Obra_temp.JoinColumn = "Obra_ReqComp"
                .Joins("RequisicaoCompra").NumPedido_temp.JoinColumn = "NumPed_ReqComp"

                'Joins definidos pela empresa/obra
                If Not String.IsNullOrEmpty(empresaObra) Then
                    ' The list is embedded as a SQL literal with its quotes doubled and used as a
                    ' derived table. The inner join keeps only the listed company/work pairs, and
                    ' an empty or null list skips this restriction entirely.
                    .Joins.Add("SELECT * FROM fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',')", "EmpObras", DAL.JoinParameter.enumJoinType.INNER_JOIN, True)
                    .Joins("EmpObras").Empresa_temp.JoinColumn = "Empresa"
                    .Joins("EmpObras").Obra_temp.JoinColumn = "Obra"
                End If


                ' With UseParameter False, the value is written straight into the SQL text. This
                ' is why the string value below is wrapped in quotes by hand.
                itens_PedidosSI.Where.Tipo_ped.Value = 8
                itens_PedidosSI.Where.Tipo_ped.UseParameter = False
                .Query.AddWhereParemeter(itens_PedidosSI.Where.Tipo_ped)

                If mesPlanejamento <> "" Then
                    ItPedSI.Where.PlMes_pedsi.Value = "'" + Replace(mesPlanejamento, "'", "''") + "'"
                    ItPedSI.Where.PlMes_pedsi.UseParameter = False
                    .Query.AddWhereParemeter(ItPedSI.Where.PlMes_pedsi)
                End If

                ' Only requisitions in stage 0 are returned.
                Reqcp.Where.Estagio_ReqComp.Value = 0
                Reqcp.Where.Estagio_ReqComp.UseParameter = False
                .Query.AddWhereParemeter(Reqcp.Where.Estagio_ReqComp)

                ' These two filters are set on the query's own Where, unlike the borrowed
                ' parameters, which have to be added explicitly.
                .Where.Excluido_temp.Value = 0
                .Where.Excluido_temp.UseParameter = False
                .Where.Estagio_temp.Operator = DAL.WhereParameter.Operand.LessThan
                .Where.Estagio_temp.Value = 5
                .Where.Estagio_temp.UseParameter = False

                ' GenerateSQL("AND") combines the conditions with AND. The same text is used both
                ' for loading and for handing back to the caller.
                sqlQuery = .Query.GenerateSQL("AND")
                If Not sqlParafiltro Then
                    .loadDefaultView(sqlQuery)
                Else
                    sqlFiltro = sqlQuery
                End If

            End With

            Return itempedsi
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the requisition total as the sum of material lines (ItensCot_temp) and service lines
    ''' (ItensCotServ_temp). The optional arguments are comma-separated lists of requisition numbers
    ''' and order numbers.
    ''' </summary>
    Public Function ConsultarTotalRequisicao(codEmpresa As Int32, codObra As String, Optional numRequisicoes As String = "", Optional numPedidosReq As String = "") As Double
        Dim itemTemp As New Repositorio.ItensCot_temp
        Dim strSql As New StringBuilder

        Try

            ' Normalising the lists first means any non-numeric entry raises ArgumentException
            ' before any SQL is built.
            If numRequisicoes <> "" Then
                numRequisicoes = MontarListaNumerica(numRequisicoes)
            End If

            If numPedidosReq <> "" Then
                numPedidosReq = MontarListaNumerica(numPedidosReq)
            End If

            ' The outer SUM adds the two sub-totals. Each inner ISNULL turns an empty side into 0,
            ' so for example materials 100.00 and no services give 100.00.
            strSql.Append("SELECT SUM(TOTAL) AS TOTAL 
                               FROM( ")

            ' Each line's product is cast to NUMERIC(18,2) before summing, so every line is
            ' rounded to two decimals. The Cotacao_temp = 0 filter applies only to the material
            ' half.
            strSql.AppendLine(String.Format(" SELECT ISNULL(SUM(CAST((QtdeCot_temp * PrecoOrc_temp)  AS NUMERIC(18, 2))),0) AS TOTAL
                                FROM ItensCot_temp
                              INNER JOIN RequisicaoCompra
                                  ON Empresa_temp = Empresa_ReqComp
                                 AND Obra_temp = Obra_ReqComp
                                 AND NumPedido_temp =  NumPed_ReqComp
                               WHERE Cotacao_temp = 0
                                 AND Excluido_temp = 0
                                 AND Empresa_temp = {0}
                                 AND Obra_temp = '{1}' ", codEmpresa, Replace(codObra, "'", "''")))

            ' Each half of the UNION has its own WHERE, so both list filters are appended to both
            ' halves.
            If numRequisicoes <> "" Then
                strSql.AppendLine(String.Format(" AND Num_ReqComp IN ({0}) ", numRequisicoes))
            End If

            If numPedidosReq <> "" Then
                strSql.AppendLine(String.Format(" AND NumPed_ReqComp IN ({0}) ", numPedidosReq))
            End If

            strSql.AppendLine(String.Format(" UNION ALL 
                               SELECT ISNULL(SUM(CAST((QtdeCot_ServTemp * PrecoOrc_ServTemp)  AS NUMERIC(18, 2))),0) AS TOTAL
                                 FROM ItensCotServ_temp
                           INNER JOIN RequisicaoCompra
                                   ON Empresa_ServTemp = Empresa_ReqComp
                                  AND Obra_ServTemp = Obra_ReqComp
                                  AND NumPedido_ServTemp = NumPed_ReqComp
                                WHERE Excluido_Servtemp = 0
                                  AND Empresa_ServTemp = {0}
                                  AND Obra_ServTemp = '{1}' ", codEmpresa, Replace(codObra, "'", "''")))

            If numRequisicoes <> "" Then
                strSql.AppendLine(String.Format(" AND Num_ReqComp IN ({0}) ", numRequisicoes))
            End If

            If numPedidosReq <> "" Then
                strSql.AppendLine(String.Format(" AND NumPed_ReqComp IN ({0}) ", numPedidosReq))
            End If

            ' The derived table must be given an alias before the outer SELECT can read from it.
            strSql.AppendLine(") AS Tabela ")

            itemTemp.loadDefaultView(strSql.ToString)
            Return CDbl(itemTemp.GetColumn("Total"))

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Splits on commas, trims each entry, parses it as Long with invariant culture and rewrites
    ''' it. For example, " 12, 7 ,003" becomes "12,7,3". An empty entry, as in "1,,2", fails parsing
    ''' and throws. NumberStyles.Integer accepts a leading sign, so "-5" passes.
    ''' </summary>
    Private Shared Function MontarListaNumerica(lista As String) As String
        Dim numeros As New List(Of String)
        For Each item As String In lista.Split(","c)
            Dim numero As Long
            If Not Long.TryParse(item.Trim, NumberStyles.Integer, CultureInfo.InvariantCulture, numero) Then
                Throw New ArgumentException("Lista de números inválida.", "lista")
            End If
            numeros.Add(numero.ToString(CultureInfo.InvariantCulture))
        Next
        Return String.Join(",", numeros)
    End Function

    ''' <summary>
    ''' Returns the smallest confirmation flag across the requisition's non-deleted material and
    ''' service lines. Flags 1, 1 and 0 give 0, and a requisition with no lines also gives 0. The
    ''' same three values fill both halves, as {0}–{2} and {3}–{5}.
    ''' </summary>
    Public Function ConsultarStatusReqConfirmada(empresa As Int16, obra As String, requisicao As Integer) As Byte
        Dim itemTemp As New Repositorio.ItensCot_temp
        Dim obraSql As String = Replace(obra, "'", "''")

        Try
            itemTemp.loadDefaultView(String.Format("SELECT ISNULL(MIN(Confirmada), 0) AS Confirmada
                                                   FROM(SELECT Confirmado_temp AS Confirmada
                                                          FROM ItensCot_temp
                                                    INNER JOIN RequisicaoCompra
												            ON Empresa_temp = Empresa_ReqComp
												           AND Obra_temp = Obra_ReqComp
												           AND NumPedido_temp = NumPed_ReqComp
                                                         WHERE Empresa_ReqComp = {0}
	                                                       AND Obra_ReqComp = '{1}'
		                                                   AND Num_ReqComp = {2}
		                                                   AND Excluido_temp = 0
                                                           UNION ALL
                                                        SELECT Confirmado_ServTemp AS Confirmada
                                                          FROM ItensCotServ_temp
                                                    INNER JOIN RequisicaoCompra
											                ON Empresa_ServTemp = Empresa_ReqComp
											               AND Obra_ServTemp = Obra_ReqComp
											               AND NumPedido_ServTemp = NumPed_ReqComp
                                                         WHERE Empresa_ReqComp = {3}
	                                                       AND Obra_ReqComp = '{4}'
		                                                   AND Num_ReqComp = {5}
		                                                   AND Excluido_Servtemp = 0) AS Tab", empresa, obraSql, requisicao, empresa, obraSql, requisicao))
            Return CByte(itemTemp.GetColumn("Confirmada"))

        Catch
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Retornar uma mensagem com a informação de que a requisição não foi aprovada.
    ''' </summary>
    ''' <param name="infoRequisicoes">Dados da requisição</param>
    ''' <param name="strMotivo">Motivo da não aprovação</param>
    ''' <returns>Ojeto com execução da requisição</returns>
    Public Function RetornaMensagemRequisicaoNaoAprovada(infoRequisicoes As Repositorio.RequisicaoCompraInfo, strMotivo As String) As ResultadoExecucao
        ' Always returns a failed result carrying a single message, which includes the requisition
        ' number.
        Dim objResultado As ResultadoExecucao
        Dim msg As New StringBuilder
        Dim gerEmp As New GerEmpresas

        Try
            objResultado = New ResultadoExecucao
            objResultado.Sucesso = False
            msg.AppendLine("Não foi possível alterar o valor requisição.")
            msg.AppendLine("Requisição  " & infoRequisicoes.Num_ReqComp)
            ' The motive heading and line are added only when strMotivo is not blank after
            ' trimming.
            If strMotivo.Trim <> "" Then
                msg.AppendLine("Motivo     ")
                msg.AppendLine("* " & strMotivo.Trim)
            End If
            objResultado.AddMensagem(msg.ToString)

            Return objResultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Consultar última requisição lançada por obra
    ''' </summary>
    ''' <param name="codigoEmpresa">Código da Empresa para consultar a requisição</param>
    ''' <param name="codigoObra">Código da Obra para consultar a requisição</param>
    ''' <returns>Requisição mais recente</returns>
    Public Function ConsultarRequisicaoRecentePorEmpresa(codigoEmpresa As Integer, codigoObra As String) As Repositorio.RequisicaoCompra
        Dim consulta As New Repositorio.RequisicaoCompra

        Try

            With consulta
                ' Top 1 combined with descending Num_ReqComp returns the highest requisition
                ' number for the company and work. If there is none, the result is empty.
                .Query.Top = 1
                .Where.Empresa_ReqComp.Value = codigoEmpresa
                .Where.Empresa_ReqComp.UseParameter = False
                ' The work code is quoted and its quotes doubled by hand, because the value is
                ' written into the SQL text.
                .Where.Obra_ReqComp.Value = "'" & Replace(codigoObra, "'", "''") & "'"
                .Where.Obra_ReqComp.UseParameter = False
                .Query.AddOrderBy("Num_ReqComp", DAL.WhereParameter.Dir.DESC)
                .Query.Load("AND")
            End With
            Return consulta

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks whether the current user's approval limit for direct billing covers the full
    ''' requisition total. A zero total succeeds without consulting GerAlcada.
    ''' </summary>
    Public Function ValidarAlcadaConfRequisicaoFatDireto(codigoEmpresa As Int32, codigoObra As String, numRequisicao As Integer) As ResultadoExecucao

        Dim mensagem As String
        Dim objResult As New ResultadoExecucao
        Dim gerAlcada As New GerAlcada
        Try
            objResult.Sucesso = True


            ' The single requisition number goes through the same list normalisation as a one-item
            ' list.
            Dim totalRequisicao As Object = ConsultarTotalRequisicao(codigoEmpresa, codigoObra, CStr(numRequisicao), "")

            If MetodosGerais.Dec(totalRequisicao) = 0 Then
                Return objResult
            End If

            objResult = gerAlcada.ValidaAlcadaUsuario(codigoEmpresa, codigoObra, "", "", CDbl(totalRequisicao), UAUInfra.ContextoSeguranca.UsuarioUAU, GerAlcada.EnumTipoAlcada.AprovacaoRequisicaoFaturamentoDireto, 0)


            If objResult.Sucesso = False Then
                ' The existing message is cleared before assigning, so GerAlcada's text appears
                ' only once, after the new heading. "do processo" is then reworded to "da
                ' requisição".
                mensagem = String.Format("Confirmação não permitida para a requisição {0}.", numRequisicao) & vbCrLf & vbCrLf & objResult.Mensagem
                objResult.LimparMensagem()
                objResult.Mensagem = Replace(mensagem, "do processo", "da requisição")
            End If


            Return objResult

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the same whole-requisition total and limit check as
    ''' ValidarAlcadaConfRequisicaoFatDireto. The item code and tipoReq only affect the failure
    ''' message, which names the item and its description.
    ''' </summary>
    Public Function ValidarAlcadaConfItemRequisicaoFatDireto(codigoEmpresa As Int32, codigoObra As String, numRequisicao As Integer, codItemreq As String, tipoReq As GerRequisicaoCompra.EnumTipoRequisicao) As ResultadoExecucao

        Dim objResult As New ResultadoExecucao
        Dim gerAlcada As New GerAlcada
        Dim gerEmp As New GerEmpresas
        Dim gerObra As New GerObras
        Dim mensagem As String
        Dim gerIns As New GerInsumosGeral
        Dim gerComp As New GerComposicoes
        Dim codItemReqDesc As String = ""
        Try
            objResult.Sucesso = True

            Dim totalRequisicao As Object = ConsultarTotalRequisicao(codigoEmpresa, codigoObra, CStr(numRequisicao), "")


            If MetodosGerais.Dec(totalRequisicao) = 0 Then
                Return objResult
            End If

            objResult = gerAlcada.ValidaAlcadaUsuario(codigoEmpresa, codigoObra, "", "", CDbl(totalRequisicao), UAUInfra.ContextoSeguranca.UsuarioUAU, GerAlcada.EnumTipoAlcada.AprovacaoRequisicaoFaturamentoDireto, 0)

            If objResult.Sucesso = False Then
                ' Material items take their description from the general insumos, and every other
                ' type takes it from composições.
                If tipoReq = GerRequisicaoCompra.EnumTipoRequisicao.Material Then
                    codItemReqDesc = codItemreq & " - " & gerIns.BuscarDescrInsumosGeral(codItemreq)
                Else
                    codItemReqDesc = codItemreq & " - " & gerComp.BuscarDescrComposicoes(codItemreq)
                End If
                mensagem = String.Format("Confirmação não permitida para o item {0} da requisição {1}.", codItemReqDesc, numRequisicao) & vbCrLf & vbCrLf & objResult.Mensagem
                objResult.LimparMensagem()
                objResult.Mensagem = Replace(mensagem, "do processo", "da requisição")
            End If

            Return objResult

        Catch
            Throw
        End Try
    End Function

End Class
