' Reuses quantities from service orders that were discarded or never quoted, and supports the
' checks and lookups around quotation simulations and supplier discounts. The reuse routine sorts
' a class-level list of pending service order items and groups it by order key. For each key it
' calls the non-quoted reuse and then the discarded reuse, removes the processed items from the
' shared list, and merges the callees' messages into one summary. Two checks find items or
' services simulated with more than one supplier and, depending on the WReaproveitarSaldoPedidos
' general setting, return a failure with or without explanatory text. Other methods total
' purchases per supplier, read or delete supplier discounts, and route a discarded order to the
' service or material path by quotation type.
Imports Talledex.UAU
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports UAU.Dal.Contracts
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Infra.WcfHelpers
Imports UAU.Api.Client.Core
Imports EmprestimoFolha.Amazon.Services

Partial Public Class GerItensSimuladosConf

    ''' <summary>
    ''' Reaproveita quantidade de pedido de serviço não cotada.
    ''' Busca em todos os pedidos de serviço descartados. 
    ''' </summary>
    ''' <returns>ResultadoExecucao</returns>
    Public Function ReaproveitarQuantidadePedidoDeServicoDescartadaENaoCotada() As ResultadoExecucao
        ' Reassigned by every callee invocation, so at the end it holds the object returned by the
        ' last call made, or this fresh one when no call ran.
        Dim result As New ResultadoExecucao
        ' Filled below with one key-only entry per distinct combination, with no quantities
        ' copied; it drives the loop, while the shared field keeps the full items.
        Dim listItensCotServtemp As New List(Of Repositorio.ItensCotServ_tempInfo) ' tem todas as informações: Empresa_ServTemp, Obra_ServTemp, NumPedido_ServTemp, Cotacao_ServTemp,NumAditivo_ServTemp,QuemAlt_ServTemp

        '_________________________________________
        ' 28/09/2017, tarefa 5010
        Dim msgPedidosReaprovados As String = String.Empty
        ' Both texts accumulate across all groups: messages from failed calls go to the first,
        ' messages from successful calls to the second.
        Dim msgPedidosNaoCadastrados As String = String.Empty

        Try
            ' Sorting first fixes the processing order, because GroupBy yields groups in the order
            ' their first element appears.
            _ListQtdeItemPedidoDeServicoReaprovNaoCotadoDescartado = (From list As ItensCotServ_tempInfo In _ListQtdeItemPedidoDeServicoReaprovNaoCotadoDescartado Order By list.Empresa_ServTemp, list.Obra_ServTemp, list.NumPedido_ServTemp, list.NumAditivo_ServTemp Select list).ToList()

            ' Quotation and user are part of the key, so the same order under two quotations or
            ' two users yields two entries. For example, items for company 1, work OB1, order 10,
            ' quotation 5 with addenda 0 and 1 also give two entries, because the addendum is in
            ' the key too.
            listItensCotServtemp = _ListQtdeItemPedidoDeServicoReaprovNaoCotadoDescartado.GroupBy(Function(list) New With {Key .empresa_temp = list.Empresa_ServTemp,
                                                                                                                               Key .obra_temp = list.Obra_ServTemp,
                                                                                                                               Key .numPedido_temp = list.NumPedido_ServTemp,
                                                                                                                               Key .cotacao_temp = list.Cotacao_ServTemp,
                                                                                                                               Key .numAditivo_temp = list.NumAditivo_ServTemp,
                                                                                                                               Key .QuemAlt_temp = list.QuemAlt_ServTemp}).Select(Function(Group) New ItensCotServ_tempInfo With {.Empresa_ServTemp = Group.Key.empresa_temp,
                                                                                                                                                                                                                                   .Obra_ServTemp = Group.Key.obra_temp,
                                                                                                                                                                                                                                   .NumPedido_ServTemp = Group.Key.numPedido_temp,
                                                                                                                                                                                                                                   .Cotacao_ServTemp = Group.Key.cotacao_temp,
                                                                                                                                                                                                                                   .NumAditivo_ServTemp = Group.Key.numAditivo_temp,
                                                                                                                                                                                                                                   .QuemAlt_ServTemp = Group.Key.QuemAlt_temp}).ToList()


            For Each itens In listItensCotServtemp
                ' Rebuilt on every pass. Its filter omits the addendum, so it gathers every
                ' addendum of the same company, work, order, quotation and user.
                _ListQtdeItemPedidoDeServicoReaprov = New List(Of ItensCotServ_tempInfo)
                _ListQtdeItemPedidoDeServicoReaprov.AddRange((From list In _ListQtdeItemPedidoDeServicoReaprovNaoCotadoDescartado Where list.Empresa_ServTemp = itens.Empresa_ServTemp And list.Obra_ServTemp = itens.Obra_ServTemp And list.NumPedido_ServTemp = itens.NumPedido_ServTemp And list.Cotacao_ServTemp = itens.Cotacao_ServTemp And list.QuemAlt_ServTemp = itens.QuemAlt_ServTemp).Select(Function(list) list))

                ' Once an earlier pass for another addendum of the same order has removed these
                ' items from the shared list, the snapshot is empty and the non-quoted reuse is
                ' skipped.
                If _ListQtdeItemPedidoDeServicoReaprov.Count > 0 Then
                    ' The addendum is not passed here; this call receives the key values of the
                    ' entry plus two zeros and False in fixed positions.
                    result = ReaproveitarQuantidadePedidoDeServicoNaoCotada(itens.Empresa_ServTemp, itens.Obra_ServTemp, itens.Cotacao_ServTemp, 0, 0, itens.QuemAlt_ServTemp, itens.NumPedido_ServTemp, False)
                    ' The removal matches on the addendum but not on the user, so an item of
                    ' another user with the same company, work, order, quotation and addendum is
                    ' removed as well.
                    _ListQtdeItemPedidoDeServicoReaprovNaoCotadoDescartado.RemoveAll(Function(x) _ListQtdeItemPedidoDeServicoReaprov.Any(Function(y) y.Empresa_ServTemp = x.Empresa_ServTemp And y.Obra_ServTemp = x.Obra_ServTemp And y.NumPedido_ServTemp = x.NumPedido_ServTemp And y.Cotacao_ServTemp = x.Cotacao_ServTemp And y.NumAditivo_ServTemp = x.NumAditivo_ServTemp))

                    ' Empty messages are dropped; the Sucesso flag of the call decides which text
                    ' receives the rest.
                    If result.Mensagem <> "" Then
                        If result.Sucesso = False Then
                            msgPedidosNaoCadastrados += result.Mensagem & vbNewLine

                        Else
                            msgPedidosReaprovados += result.Mensagem & vbNewLine
                        End If
                    End If
                End If

                _ListQtdeItemPedidoDeServicoDescartadoReaprov = New List(Of ItensCotServ_tempInfo)
                ' This uses the same filter as the snapshot above and reads that snapshot, as the
                ' removal above has already taken its items from the source list.
                _ListQtdeItemPedidoDeServicoDescartadoReaprov.AddRange((From list In _ListQtdeItemPedidoDeServicoReaprov Where list.Empresa_ServTemp = itens.Empresa_ServTemp And list.Obra_ServTemp = itens.Obra_ServTemp And list.NumPedido_ServTemp = itens.NumPedido_ServTemp And list.Cotacao_ServTemp = itens.Cotacao_ServTemp And list.QuemAlt_ServTemp = itens.QuemAlt_ServTemp).Select(Function(list) list))
                ' This list is drawn from the snapshot, so it is empty whenever the snapshot is,
                ' and a key whose items were already consumed runs neither reuse path.
                If _ListQtdeItemPedidoDeServicoDescartadoReaprov.Count > 0 Then
                    ' Unlike the first call, this one receives the addendum of the grouping entry.
                    result = ReaproveitarQuantidadePedidoDeServicoDescartada(itens.Empresa_ServTemp, itens.Obra_ServTemp, itens.Cotacao_ServTemp, itens.NumAditivo_ServTemp, itens.QuemAlt_ServTemp, itens.NumPedido_ServTemp)
                    _ListQtdeItemPedidoDeServicoReaprovNaoCotadoDescartado.RemoveAll(Function(x) _ListQtdeItemPedidoDeServicoDescartadoReaprov.Any(Function(y) y.Empresa_ServTemp = x.Empresa_ServTemp And y.Obra_ServTemp = x.Obra_ServTemp And y.NumPedido_ServTemp = x.NumPedido_ServTemp And y.Cotacao_ServTemp = x.Cotacao_ServTemp And y.NumAditivo_ServTemp = x.NumAditivo_ServTemp))

                    If result.Mensagem <> "" Then
                        If result.Sucesso = False Then
                            msgPedidosNaoCadastrados += result.Mensagem & vbNewLine


                        Else
                            msgPedidosReaprovados += result.Mensagem & vbNewLine
                        End If
                    End If
                End If
            Next

            ' In a VB string comparison Nothing equals the empty string, so this tests for any
            ' non-blank text. The header is added only when there is at least one entry.
            If Trim(msgPedidosNaoCadastrados) <> Nothing Then
                msgPedidosNaoCadastrados = "Não foi possível gerar os pedidos de reaproveitamento da cotação a seguir:" & vbNewLine & msgPedidosNaoCadastrados
            End If

            If Trim(msgPedidosReaprovados) <> Nothing Then
                msgPedidosReaprovados = "Foram gerados os seguintes pedidos de reaproveitamento:" & vbNewLine & msgPedidosReaprovados
            Else
                ' When both texts are blank, the single line saying that no order was generated is
                ' placed in the failure text.
                If Trim(msgPedidosNaoCadastrados) = Nothing Then
                    msgPedidosNaoCadastrados = "Não foi gerado nenhum pedido de reaproveitamento."
                End If

            End If

            ' The Sucesso flag of the reused object is kept, and only its message is replaced with
            ' the combined summary.
            result.LimparMensagem()
            ' The failure part comes first. With successes only, the message starts with two blank
            ' lines and then the success header.
            result.Mensagem = msgPedidosNaoCadastrados & vbNewLine & vbNewLine & msgPedidosReaprovados

            Return result
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' 19/10/2017, Consulta a qtd fornecedor por item de cotação.
    ''' </summary>
    ''' <param name="empresa">Int32</param>
    ''' <param name="cotacao">Int32</param>
    ''' <returns>ResultadoExecucao</returns>
    Public Function ConsultarQtdeFornecedorPorItemCotacao(empresa As Int32, cotacao As Int32) As ResultadoExecucao
        Try
            Dim dao As New Repositorio.ItensSimulados
            Dim result As New ResultadoExecucao
            Dim sComCodInsumo As String = ""
            Dim sSemCodInsumo As String = ""
            Dim sb As New StringBuilder
            Dim wConfigUAU As New GerConfiguracoesUAU()

            ' Starts as a failure and becomes success only when no item has more than one supplier
            ' row.
            result.Sucesso = False

            With sb
                .AppendLine("SELECT COUNT(CodForn_Sim) As QtdeSimulacaoItem, CodIns_Sim, NumSimu_Sim")
                .AppendLine("FROM ItensSimulados")
                .AppendLine("WHERE Empresa_Sim = " & empresa & " AND Cotacao_Sim = " & cotacao)
                .AppendLine("GROUP BY CodIns_Sim, NumSimu_sim")
                ' The filter keeps item and simulation pairs counted more than once. For example,
                ' item X in simulation 1 with rows for suppliers 10 and 20 counts 2 and is listed.
                ' COUNT counts non-null supplier rows, not distinct suppliers.
                .AppendLine("HAVING COUNT(CodForn_Sim) > 1")
            End With

            dao.loadDefaultView(sb.ToString)

            ' Adds one line per grouped row, so an item that conflicts in two simulations is
            ' listed twice.
            While Not dao.DefaultView.EOF
                sComCodInsumo += "Insumo: " & dao.GetColumn("CodIns_Sim") & vbNewLine

                dao.MoveNext()
            End While

            sSemCodInsumo = "Para os itens relacionados abaixo não será possível reaproveitar a quantidade, pois estão simulados em mais de um fornecedor." & vbNewLine & vbNewLine & "Empresa: " & empresa & vbNewLine & "Número cotação: " & cotacao & vbNewLine & vbNewLine

            If Trim(sComCodInsumo) <> Nothing Then
                ' The setting is read with a default of "-1", trimmed and upper-cased, so only a
                ' value equal to SIM, in any case, suppresses the text. Sucesso is False in both
                ' branches, so callers see a failure either way and can tell the cases apart only
                ' by the message.
                If UCase(Trim(UCase(wConfigUAU.ConsultarConfigGerais("ConfGeral", "WReaproveitarSaldoPedidos", "-1")))) <> "SIM" Then
                    result.Mensagem = sSemCodInsumo & sComCodInsumo
                    result.Sucesso = False
                Else
                    result.LimparMensagem()
                    result.Sucesso = False
                End If
            Else
                result.Sucesso = True
            End If

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 02/11/2017, Consulta a qtd fornecedor por item de cotação de serviço.
    ''' </summary>
    ''' <param name="empresa">Int32</param>
    ''' <param name="cotacao">Int32</param>
    ''' <returns>ResultadoExecucao</returns>
    Private Function ConsultarQtdeFornecedorPorItemCotacaoDeServico(empresa As Int32, cotacao As Int32) As ResultadoExecucao
        Try
            Dim dao As New Repositorio.ItensSimuladosServ
            Dim result As New ResultadoExecucao
            Dim sComCodInsumo As String = ""
            Dim sSemCodInsumo As String = ""
            Dim sb As New StringBuilder
            Dim wConfigUAU As New GerConfiguracoesUAU()

            ' Same flow as the material check, run against the service simulation table and
            ' listing services instead of items.
            result.Sucesso = False

            With sb
                .AppendLine(String.Format("SELECT COUNT(iss.CodForn_SimServ) As QtdeSimulacaoItem, iss.Serv_SimServ, iss.NumSimu_SimServ
                              FROM ItensSimuladosServ AS iss
                              WHERE iss.Empresa_SimServ = {0} AND iss.Cotacao_SimServ = {1}
                              GROUP BY iss.Serv_SimServ, iss.NumSimu_SimServ
                              HAVING COUNT(iss.CodForn_SimServ) > 1", empresa, cotacao))
            End With

            dao.loadDefaultView(sb.ToString)

            While Not dao.DefaultView.EOF
                sComCodInsumo &= "Serviço: " & dao.GetColumn("Serv_SimServ") & vbNewLine

                dao.MoveNext()
            End While

            sSemCodInsumo = "Para os serviços relacionados abaixo não será possível reaproveitar a quantidade, pois estão simulados em mais de um fornecedor." & vbNewLine & vbNewLine & "Empresa: " & empresa & vbNewLine & "Número cotação: " & cotacao & vbNewLine & vbNewLine

            If Trim(sComCodInsumo) <> Nothing Then
                ' The same setting and the same outcomes as the material check apply: a blocking
                ' message unless the setting is SIM, and failure in both cases.
                If UCase(Trim(UCase(wConfigUAU.ConsultarConfigGerais("ConfGeral", "WReaproveitarSaldoPedidos", "-1")))) <> "SIM" Then
                    result.Mensagem = sSemCodInsumo & sComCodInsumo
                    result.Sucesso = False
                Else
                    result.LimparMensagem()
                    result.Sucesso = False
                End If
            Else
                result.Sucesso = True
            End If

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta os dados da compra de uma condição a ser fechada com desconto em fornecedor.
    ''' </summary>
    ''' <param name="empresa">Int32</param>
    ''' <param name="obra">String</param>
    ''' <param name="cotacao">Int32</param>
    ''' <param name="simulacao">Int32</param>
    ''' <param name="condicaoPag">Int32</param>
    ''' <returns>ItensSimuladosConf</returns>
    Public Function ConsultarFornecedoresDaCompraASerFechada(empresa As Int32, obra As String, cotacao As Int32, simulacao As Int32, condicaoPag As Int32) As Repositorio.ItensSimuladosConf
        Try
            Dim dao As New Repositorio.ItensSimuladosConf
            Dim sql As New System.Text.StringBuilder

            With sql
                ' Material and service confirmed rows are each totalled per supplier as quantity
                ' times price and merged under common aliases, with the outer filters applied to
                ' those aliases. For example, 3 units at 10 plus 2 units at 5 give a
                ' ValorCompraForn of 40 for that supplier. UNION, unlike UNION ALL, merges
                ' identical rows from the two sources into one.
                .Append(String.Format("SELECT * FROM 
	                    (SELECT Empresa_Simc AS Empresa, Obra_Simc AS Obra, Cotacao_Simc AS Cotacao, NumSimu_Simc AS Simulacao, Condicao_Simc AS Condicao, 
                                CodForn_Simc AS CodForn_Simc, SUM(QtdeSimu_Simc * Preco_Simc) AS ValorCompraForn
	                     FROM ItensSimuladosConf
                         GROUP BY Empresa_Simc, Obra_Simc, Cotacao_Simc, NumSimu_Simc, Condicao_Simc, CodForn_Simc
                         UNION
	                     SELECT Empresa_SimcServ AS Empresa, Obra_SimcServ AS Obra, Cotacao_SimcServ AS Cotacao, NumSimu_SimcServ AS Simulacao, Condicao_SimcServ AS Condicao, 
                                CodForn_SimcServ AS CodForn_Simc, SUM(QtdeSimu_Simcserv * Preco_Simcserv) AS ValorCompraForn 
	                     FROM ItensSimuladosConfServ
                         GROUP BY Empresa_SimcServ, Obra_SimcServ, Cotacao_SimcServ, NumSimu_SimcServ, Condicao_SimcServ,  CodForn_SimcServ
	                    ) AS TabAux
                    WHERE Empresa = {0}
                    AND Cotacao = {1}
                    AND Simulacao = {2}
                    AND Condicao = {3}", empresa, cotacao, simulacao, condicaoPag))

                ' The work filter is optional: with Nothing or an empty string, rows of every work
                ' are returned. Single quotes are doubled so that the value stays inside the
                ' literal.
                If Not String.IsNullOrEmpty(obra) Then
                    .AppendLine(String.Format(" AND Obra = '{0}'", obra.Replace("'", "''")))
                End If
            End With

            ' The repository is returned with its default view already loaded, and the caller
            ' walks the rows.
            dao.loadDefaultView(sql.ToString)

            Return dao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 10/01/2019, Exclui no banco de dados o item / fornecedor / condição com desconto vinculado a compra com desconto.
    ''' </summary>
    ''' <param name="codEmpresa">Int32</param>
    ''' <param name="codFornecedor">Int32</param>
    ''' <param name="numCotacao">Int32</param>
    ''' <param name="numSimulacao">Int32</param>
    ''' <param name="condicaoPag">Int32</param>
    Public Sub ExcluirDescontoVinculadoACompra(codEmpresa As Int32, codFornecedor As Int32, numCotacao As Int32, numSimulacao As Int32, condicaoPag As Int32, tipoDesconto As Byte)
        Try
            Dim wDesconto As New Repositorio.DescCotacao
            Dim wSimul As New GerSimulacao

            ' Only credit or return discounts, type 1, first revert their effect on the
            ' simulation. The stored discount is read before the rows are deleted.
            If tipoDesconto = 1 Then
                wDesconto = ConsultarDescontosCotacaoCreditoDevolucao(codEmpresa, codFornecedor, numCotacao, numSimulacao, condicaoPag)

                If Not wDesconto.DefaultView.EOF Then
                    ' Only the first loaded row is used; its Desconto_DescCot value is passed
                    ' along with a fixed 1.
                    wSimul.AtualizarSimulacaoDescontoCreditoDevolucao(codEmpresa, numCotacao, numSimulacao, condicaoPag, wDesconto.GetColumn("Desconto_DescCot"), 1)
                End If
            End If

            ' The same object is reused, with its filters set again, this time including the given
            ' type, so the delete removes only discounts of that type that match every field,
            ' joined with AND.
            With wDesconto
                .Where.Empresa_DescCot.Value = codEmpresa
                .Where.CodForn_DescCot.Value = codFornecedor
                .Where.NumCot_DescCot.Value = numCotacao
                .Where.NumSim_DescCot.Value = numSimulacao
                .Where.Condicao_DescCot.Value = condicaoPag
                .Where.Tipo_DescCot.Value = tipoDesconto

                .Query.DeleteFromQuery("AND")
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' 21/02/2019, Consulta os descontos de credito / devolução.
    ''' </summary>
    ''' <param name="empresa">Int32</param>
    ''' <param name="fornecedor">Int32</param>
    ''' <param name="cotacao">Int32</param>
    ''' <param name="simulacao">Int32</param>
    ''' <param name="condicaoPag">Byte</param>
    ''' <returns>DescCotacao</returns>
    Public Function ConsultarDescontosCotacaoCreditoDevolucao(empresa As Int32, fornecedor As Int32, cotacao As Int32, simulacao As Int32, condicaoPag As Byte) As Repositorio.DescCotacao
        Try
            Dim wDescCot As New Repositorio.DescCotacao

            ' The type is fixed at 1, so only credit or return discounts are loaded. An empty
            ' result shows as EOF on the default view, which is what callers check.
            With wDescCot
                .Where.Empresa_DescCot.Value = empresa
                .Where.CodForn_DescCot.Value = fornecedor
                .Where.NumCot_DescCot.Value = cotacao
                .Where.NumSim_DescCot.Value = simulacao
                .Where.Condicao_DescCot.Value = condicaoPag
                .Where.Tipo_DescCot.Value = 1

                .Query.Load("AND")
            End With

            Return wDescCot
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 15/12/2016, Faz a chamada para reaproveitamento da quantidade do pedido descartado.
    ''' </summary>
    ''' <param name="empresa">Int16</param>
    ''' <param name="obra">String</param>
    ''' <param name="cotacao">Int32</param>
    ''' <param name="ordemCompra">Int32</param>
    ''' <param name="usuario">String</param>
    ''' <returns>ResultadoExecucao</returns>
    Public Function ReaproveitarPedidoDescartado(empresa As Int16, obra As String, cotacao As Int32, ordemCompra As Int32, usuario As String, Optional pedido As Int32 = Nothing) As ResultadoExecucao
        Try
            Dim result As New ResultadoExecucao
            Dim wCot As GerCotacao = New GerCotacao
            Dim dao As Repositorio.Cotacao = wCot.ConsultarCotacaoPorChave(empresa, cotacao)

            ' RowCount compared with Nothing is a comparison with zero, so an unknown quotation
            ' returns a fresh, unchanged result without attempting any reuse.
            If dao.RowCount() = Nothing Then Return result

            ' The quotation type chooses the path. On the service path, ordemCompra fills the
            ' parameter position that the service routine receives as the addendum elsewhere in
            ' this file. When omitted, pedido is 0, because Nothing for an Int32 is zero.
            If New GerCotacao().CotacaoServico(dao.Tipo_cot) Then
                result = ReaproveitarQuantidadePedidoDeServicoDescartada(empresa, obra, cotacao, ordemCompra, usuario, pedido)
                Return result
            End If

            result = ReaproveitarQuantidadePedidoDescartada(empresa, obra, cotacao, ordemCompra, usuario, pedido)
            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
