' Decides whether a quotation may proceed or a deleted purchase may be reactivated, by running SQL
' text built with String.Format and loaded into repository objects through loadDefaultView. Each
' validation method calls one of the query methods and inspects RowCount, a column of the current
' row, or every row. It then returns a ResultadoExecucao whose Sucesso is set False, usually with
' a Portuguese message, when a conflict is found. Material and service work follow parallel paths:
' the service variants read the *Serv tables and columns, and GerCotacao.CotacaoServico picks the
' branch from the quotation type. Message builders walk a recordset with MoveNext until EOF, so
' they consume the cursor of the object they read.
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports System.Text

Partial Public Class GerItensSimuladosConf

    ''' <summary>
    ''' Returns the reuse rows of one company and quotation whose reused order item still matches a
    ''' temporary material or service quotation item that is not excluded and has a stage outside 3,
    ''' 5 and 7. The match uses item, order, input code, obra and company together. The CROSS APPLY
    ''' over a UNION ALL yields one output row per matching temporary item, so one reuse row, and
    ''' its order number, can come back several times.
    ''' </summary>
    Function ConsultarPedidoOrigemReaproveitadoNaoCotado(ByVal empresa As Short, ByVal cotacao As Integer) As ItensReaproveitamentoCompra

        Dim strSql As New StringBuilder
        Dim item As New ItensReaproveitamentoCompra

        Try

            ' Both parameters are numeric, so they are formatted into the text without quotes; the
            ' applied subquery only filters, since only reuse columns are selected.
            strSql.Append(String.Format(" SELECT ItensReaproveitamentoCompra.Empresa_irc,
                                 ItensReaproveitamentoCompra.Cotacao_irc,
                                 ItensReaproveitamentoCompra.NumPedido_irc
                          FROM   ItensReaproveitamentoCompra
                          CROSS APPLY (SELECT itenscot_temp.Empresa_temp
			                           FROM itenscot_temp
                                       WHERE ItensReaproveitamentoCompra.ItemPed_irc = itenscot_temp.ItemPed_Temp
                                       AND ItensReaproveitamentoCompra.NumPedido_irc = itenscot_temp.NumPedido_temp
                                       AND ItensReaproveitamentoCompra.CodInsumo_irc = itenscot_temp.Insumo_temp
                                       AND ItensReaproveitamentoCompra.Obra_irc = itenscot_temp.Obra_temp
                                       AND ItensReaproveitamentoCompra.Empresa_irc = itenscot_temp.Empresa_temp
                                       AND itenscot_temp.Excluido_temp = 0
                                       AND itenscot_temp.Estagio_temp NOT IN (3, 5, 7)
                                       UNION ALL
                                       SELECT itenscotServ_temp.Empresa_ServTemp
			                           FROM itenscotServ_temp
                                       WHERE ItensReaproveitamentoCompra.ItemPed_irc = itenscotServ_temp.ItemPed_ServTemp
                                       AND ItensReaproveitamentoCompra.NumPedido_irc = itenscotServ_temp.NumPedido_Servtemp
                                       AND ItensReaproveitamentoCompra.CodInsumo_irc = itenscotServ_temp.Serv_Servtemp
                                       AND ItensReaproveitamentoCompra.Obra_irc = itenscotServ_temp.Obra_Servtemp
                                       AND ItensReaproveitamentoCompra.Empresa_irc = itenscotServ_temp.Empresa_Servtemp
                                       AND itenscotServ_temp.Excluido_Servtemp = 0
                                       AND itenscotServ_temp.Estagio_ServTemp NOT IN (3, 5, 7)
                                    ) itenscot_temp
                          WHERE  ItensReaproveitamentoCompra.Empresa_irc = {0}
                          AND ItensReaproveitamentoCompra.Cotacao_irc = {1} ", empresa, cotacao))

            ' The filled object is returned so the caller reads the rows through RowCount and
            ' DefaultView.
            item.loadDefaultView(strSql.ToString())

            Return item

        Catch ex As Exception
            ' A bare Throw rethrows the caught exception with its original stack trace; every Try
            ' block below does the same, so none of these methods turns an error into a failed
            ' ResultadoExecucao.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Fails the quotation when any reused order still has a live temporary quotation item; success
    ''' needs zero rows from ConsultarPedidoOrigemReaproveitadoNaoCotado.
    ''' </summary>
    Function ValidarCotacaoComPedidoReaproveitado(ByVal empresa As Short, ByVal cotacao As Integer) As ResultadoExecucao

        Dim itensReaproveitado As New ItensReaproveitamentoCompra
        Dim resultado As New ResultadoExecucao

        Try
            ' Success is set first, so the result stays True whenever the query returns no rows.
            resultado.Sucesso = True
            itensReaproveitado = ConsultarPedidoOrigemReaproveitadoNaoCotado(empresa, cotacao)
            If itensReaproveitado.RowCount > 0 Then
                resultado.Sucesso = False
                ' The message lists each distinct order number once, one per line.
                resultado.Mensagem = MontarMensagemValidacaoCotacaoComReaproveitamento(itensReaproveitado)
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds one line per distinct NumPedido_irc, reading from the current cursor position up to
    ''' EOF and leaving the cursor at EOF. Example: rows with orders 10, 10 and 12 give two lines,
    ''' for 10 and then 12, in first-seen order.
    ''' </summary>
    Public Function MontarMensagemValidacaoCotacaoComReaproveitamento(itensReaproveitado As ItensReaproveitamentoCompra) As String

        Dim itens As New ItensReaproveitamentoCompra
        Dim mensagem As New StringBuilder
        Dim pedidosAdicionados As New HashSet(Of Integer)

        Try

            ' An empty set returns at once, without touching the cursor.
            If itensReaproveitado.RowCount = 0 Then
                Return String.Empty
            End If

            Do While Not itensReaproveitado.DefaultView.EOF

                ' The query can return the same order more than once, so an order number already
                ' listed is not added again.
                If pedidosAdicionados.Add(itensReaproveitado.NumPedido_irc) Then
                    mensagem.AppendLine(String.Format("Número pedido: {0}", itensReaproveitado.NumPedido_irc))
                End If

                ' The cursor advances on every pass, repeats included, and that is what ends the
                ' loop.
                itensReaproveitado.DefaultView.MoveNext()

            Loop

            Return mensagem.ToString()

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns every confirmed-simulation material row for a company, an obra and a comma-separated
    ''' list of quotation numbers. Each single quote in the obra is doubled so the value stays
    ''' inside the quoted SQL literal. The list is rebuilt by ListaCotacoesNumericas; for example "
    ''' 12, 15 ," becomes IN (12,15).
    ''' </summary>
    Function ConsultarItensMaterialSimulacoesConfPorCotacoes(ByVal empresa As Integer, obra As String, cotacoes As String) As ItensSimuladosConf

        Try
            Dim item As New ItensSimuladosConf
            item.loadDefaultView(String.Format("SELECT *
                                      FROM ItensSimuladosConf AS isc
                                     WHERE isc.Empresa_Simc = {0}
                                       AND isc.Obra_Simc = '{1}'
                                       AND isc.Cotacao_simc IN ({2}) ", empresa, Replace(obra, "'", "''"), ListaCotacoesNumericas(cotacoes)))
            Return item
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Service counterpart of ConsultarItensMaterialSimulacoesConfPorCotacoes, reading
    ''' ItensSimuladosConfServ through the *_SimcServ columns with the same quoting and list rules.
    ''' </summary>
    Function ConsultarItensServicoSimulacoesConfPorCotacoes(ByVal empresa As Integer, obra As String, cotacoes As String) As ItensSimuladosConfServ

        Try
            Dim item As New ItensSimuladosConfServ
            item.loadDefaultView(String.Format("SELECT * 
                                      FROM ItensSimuladosConfServ AS iscs
                                     WHERE iscs.Empresa_SimcServ = {0}
                                       AND iscs.Obra_SimcServ = '{1}'
                                       AND iscs.Cotacao_SimcServ IN ({2}) ", empresa, Replace(obra, "'", "''"), ListaCotacoesNumericas(cotacoes)))
            Return item
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds a comma-separated list so that only integer text reaches the IN clause. Blank parts
    ''' are dropped, and each other part is parsed with the invariant culture. A part such as "7a",
    ''' or one outside the Integer range, throws instead of being passed on. Null or empty input
    ''' returns the empty string.
    ''' </summary>
    Private Function ListaCotacoesNumericas(ByVal cotacoes As String) As String
        If String.IsNullOrEmpty(cotacoes) Then
            Return String.Empty
        End If
        Dim numeros As New System.Collections.Generic.List(Of String)
        For Each parte As String In cotacoes.Split(","c)
            If parte.Trim() <> "" Then
                ' Parsing and formatting again also normalises the text: NumberStyles.Integer
                ' accepts surrounding spaces and a sign, so "+007" becomes "7" and " -3 " becomes
                ' "-3".
                numeros.Add(Integer.Parse(parte.Trim(), Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture).ToString(Globalization.CultureInfo.InvariantCulture))
            End If
        Next
        Return String.Join(",", numeros)
    End Function

    ''' <summary>
    ''' Returns, with short column aliases, the ItemPedSI rows of the given company and obra whose
    ''' order has a confirmed, non-excluded temporary quotation item at stage 5 in the given
    ''' quotation. Material and service items count alike. Only rows whose ItemContrato_PedSi is
    ''' null or zero are kept.
    ''' </summary>
    Function ConsultarItemPedSIPorCotacao(ByVal empresa As Integer, ByVal obra As String, cotacao As Integer) As Recordset
        Dim itemPedSi As New ItemPedSI
        Try

            ' The join matches on company, obra and order number only, not on item or input, so
            ' each ItemPedSI row pairs with every qualifying temporary item of its order. The
            ' GROUP BY over all selected columns, plus Num_PedSi and ItemContrato_PedSi, folds
            ' those copies back to one row each.
            itemPedSi.loadDefaultView(String.Format("SELECT   ItemPedSI.Empresa_pedsi   AS Empresa, 
                                                 ItemPedSI.Obra_pedsi      AS Obra, 
                                                 ItemPedSI.Item_pedsi      AS Item, 
                                                 ItemPedSI.PlMes_pedsi     AS MesPL, 
                                                 ItemPedSI.Servico_pedsi   AS Comp, 
                                                 ItemPedSI.Produto_pedsi   AS Prod,
                                                 ItemPedSI.Contrato_pedsi  AS Contrato, 
                                                 ItemPedSI.InsVinc_pedsi   AS InsumoPL, 
                                                 ItemPedSI.Insumo_pedsi    AS Insumo, 
                                                 ItemPedSI.NumPedido_pedsi AS NumPed, 
                                                 ItemPedSI.ItemPed_pedsi   AS ItemPed, 
                                                 ItemPedSI.Qtde_pedsi      AS Qtde 
                                        FROM ItemPedSI
							                       INNER JOIN (SELECT empresa_temp    AS Empresa,
				                                                   obra_temp       AS Obra,
				                                                   cotacao_temp    AS Cotacao,
												                           insumo_temp     AS InsumoServ,
												                           estagio_temp    AS Estagio,
												                           excluido_temp   AS Excluido,
												                           confirmado_temp AS Confirmado,
												                           numpedido_temp  AS Pedido
											                       FROM itenscot_temp WITH(NOLOCK)
			                                               UNION ALL
											                       SELECT empresa_servtemp    AS Empresa,
												                           obra_servtemp       AS Obra,
												                           cotacao_servtemp    AS Cotacao,
												                           serv_servtemp       AS InsumoServ,
												                           estagio_servtemp    AS Estagio,
												                           excluido_servtemp   AS Excluido,
												                           confirmado_servtemp AS Confirmado,
												                           numpedido_servtemp  AS Pedido
											                       FROM itenscotserv_temp WITH(NOLOCK)) As ItensCot 
                                            ON ItensCot.Empresa = ItemPedSI.Empresa_pedsi
														  AND ItensCot.Obra = ItemPedSI.Obra_pedsi
														  AND ItensCot.Pedido = ItemPedSI.NumPedido_pedsi 
                                            AND ItensCot.Confirmado = 1
														  AND ItensCot.Excluido = 0
														  AND ItensCot.Estagio = 5
													 WHERE ItemPedSI.Empresa_pedsi = {0}
														 AND ItemPedSI.Obra_pedsi = '{1}'
														 AND ItensCot.Cotacao = {2}
                                           AND COALESCE(ItemPedSI.ItemContrato_PedSi,0) = 0
                                       GROUP BY ItemPedSI.Empresa_pedsi,ItemPedSI.Obra_pedsi,
																ItemPedSI.Insumo_pedsi, ItemPedSI.Contrato_pedsi,
																ItemPedSI.Produto_pedsi, ItemPedSI.Servico_pedsi,
																ItemPedSI.Item_pedsi,ItemPedSI.PlMes_pedsi,
																ItemPedSI.InsVinc_pedsi,ItemPedSI.NumPedido_pedsi,
																ItemPedSI.ItemPed_pedsi,ItemPedSI.Qtde_pedsi,
																ItemPedSI.Num_PedSi,ItemPedSI.ItemContrato_PedSi", empresa, Replace(obra, "'", "''"), cotacao))

            ' The recordset itself is returned, not the ItemPedSI object.
            Return itemPedSi.DefaultView

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Blocks reactivation of a purchase in a grouped quotation when a deleted purchase exists for
    ''' that general quotation and simulation. The quotation type chooses the material or service
    ''' query. Only the current row of the result is read, and the company and obra descriptions are
    ''' looked up to build the message.
    ''' </summary>
    Public Function ValidarReativacaoDaCompraDeCotacaoAgrupada(ByVal NumCotacaoGeral As Integer, ByVal SimulacaoGeral As Integer, ByVal tipoCotacao As Byte) As ResultadoExecucao

        Try
            Dim compra As New SimulacoesGeral
            Dim resultado As New ResultadoExecucao
            Dim emp As New GerEmpresas
            Dim obr As New GerObras

            ' CotacaoServico is asked again with the same tipoCotacao further down, so the obra
            ' column read there matches the query chosen here.
            If Not New GerCotacao().CotacaoServico(tipoCotacao) Then

                compra = ConsultarCompraExcluidaPorCotacaoGeral(NumCotacaoGeral, SimulacaoGeral)
            Else

                compra = ConsultarCompraExcluidaServicoPorCotacaoGeral(NumCotacaoGeral, SimulacaoGeral)
            End If

            If compra.RowCount > 0 Then

                Dim Empresa As String
                Dim Obra As String
                Dim Obra_cot As String

                If Not New GerCotacao().CotacaoServico(tipoCotacao) Then
                    Obra_cot = compra.GetColumn("Obra_Simc")
                Else
                    Obra_cot = compra.GetColumn("Obra_SimcServ")
                End If

                ' Empresa_cot and Num_cot are read under the same names in both branches, while
                ' only the obra column name depends on the type.
                Empresa = CType(emp.ConsultarEmpresaChave(compra.GetColumn("Empresa_cot")), Empresas).Desc_emp
                Obra = CType(obr.ConsultarObraChave(compra.GetColumn("Empresa_cot"), Obra_cot), Obras).Descr_obr
                resultado.AddMensagem("A compra não pode ser retornada." &
                                      Chr(13) &
                                      Chr(10) &
                                      "Ela faz parte de uma cotação agrupada onde existem compras para essa cotação, que foram excluídas." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Dados da compra que foi excluída:" & Chr(13) & Chr(10) & "Empresa : " _
                                      & compra.GetColumn("Empresa_cot") & " - " & Empresa & Chr(13) & Chr(10) _
                                      & "Obra    : " & Obra_cot & " - " & Obra & Chr(13) & Chr(10) _
                                      & "Cotação : " & compra.GetColumn("Num_cot"))


                ' A failure carries the message built above; the success branch adds none.
                resultado.Sucesso = False
            Else
                resultado.Sucesso = True
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Blocks reactivation when a deleted purchase exists for this company, obra and quotation. It
    ''' reads the supplier and obra from the current row of the material or service query that the
    ''' quotation type chooses.
    ''' </summary>
    Public Function ValidarReativacaoDaCompraDeContacaoEspecifica(ByVal Empresa As Integer, ByVal Obra As String,
                                                                  ByVal Cotacao As Integer, ByVal tipoCotacao As Byte) As ResultadoExecucao

        Try
            Dim resultado As New ResultadoExecucao
            Dim compraConfirmada As New ItensSimuladosConf
            Dim compraServicoConfirmada As New ItensSimuladosConfServ
            ' Fornecedor keeps its default 0 when the query returns no rows, and that value leads
            ' to the success branch below.
            Dim Fornecedor As Integer
            Dim Obra_cot As String = ""
            Dim Emp As New GerEmpresas
            Dim Empresa_Des As String
            Dim obr As New GerObras
            Dim Obra_Des As String
            Dim pessoa As New GerPessoas
            Dim Fornecedor_Des As String

            Dim gerCotacao As New GerCotacao
            If Not gerCotacao.CotacaoServico(tipoCotacao) Then


                compraConfirmada = ConsultarCompraExcluidaPorCotacaoEspecifica(Empresa, Obra, Cotacao)

                If compraConfirmada.RowCount > 0 Then
                    Fornecedor = compraConfirmada.GetColumn("CodForn_Simc")
                    Obra_cot = compraConfirmada.GetColumn("Obra_Simc")
                End If

            Else

                compraServicoConfirmada = ConsultarCompraExcluidaServicoPorCotacaoEspecifica(Empresa, Obra, Cotacao)
                If compraServicoConfirmada.RowCount > 0 Then
                    Fornecedor = compraServicoConfirmada.GetColumn("CodForn_SimcServ")
                    Obra_cot = compraServicoConfirmada.GetColumn("Obra_SimcServ")
                End If

            End If


            ' A row whose supplier code is 0 or less passes the same way as no row at all.
            If Fornecedor > 0 Then

                ' The company description comes from the Empresa parameter, while the obra
                ' description uses Obra_cot from the row, not the Obra parameter.
                Empresa_Des = CType(Emp.ConsultarEmpresaChave(Empresa), Empresas).Desc_emp
                Obra_Des = CType(obr.ConsultarObraChave(Empresa, Obra_cot), Obras).Descr_obr
                Fornecedor_Des = CType(pessoa.ConsultarPessoasPorChave(Fornecedor), Pessoas).Nome_pes

                resultado.AddMensagem("A compra não pode ser retornada." &
                                      Chr(13) &
                                      Chr(10) & "A cotação faz parte de outra compra que foi excluída, onde o fornecedor é diferente." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Dados da compra excluída:" & Chr(13) & Chr(10) & "Empresa : " _
                                      & Empresa & " - " & Empresa_Des & Chr(13) & Chr(10) _
                                      & "Obra    : " & Obra_cot & " - " & Obra_Des & Chr(13) & Chr(10) _
                                      & "Cotação : " & Cotacao & Chr(13) & Chr(10) _
                                      & "Fornecedor: " & Fornecedor & " - " & Fornecedor_Des)


                resultado.Sucesso = False
            Else
                resultado.Sucesso = True
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Makes the last SI position take up whatever difference remains between the accumulated
    ''' quantity and the item total; every earlier position returns QuantidadeAValidar unchanged.
    ''' Any nonzero difference, positive or negative and however small, is added. Example: value
    ''' 3.3, accumulated 9.9 and total 10 at position 3 of 3 give about 3.4; at position 2 of 3 the
    ''' result stays 3.3; accumulated 10.2 at the last position gives about 3.1.
    ''' </summary>
    Function CalcularQuantidadeTotalInseridaNaSi(ByVal QuantidadeAValidar As Double, ByVal QuantidadeAcumulada As Double,
                                                 ByVal QuantidadeTotalItemCompra As Double,
                                                 ByVal PosicaoAtualDaSi As Integer, ByVal NumeroPosicaoTotal As Integer) As Double


        Try

            If PosicaoAtualDaSi = NumeroPosicaoTotal Then
                If QuantidadeAcumulada <> QuantidadeTotalItemCompra Then
                    QuantidadeAValidar = QuantidadeAValidar + (QuantidadeTotalItemCompra - QuantidadeAcumulada)
                End If
            End If

            Return QuantidadeAValidar
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Serve para verificar se o item do pedido que foi reativado, não existe em outra compra.
    ''' </summary>
    Public Function ValidarItemDeCompraVinculadoEmComprasDiferentes(ByVal Empresa As Integer, ByVal Obra As String,
                                                                    ByVal Cotacao As Integer, ByVal CodInsumo As String,
                                                                    ByVal NumeroPedido As Integer, ByVal ItemPedido As Integer) As ResultadoExecucao

        Try
            Dim resultado As New ResultadoExecucao
            Dim compra As New ItensSimuladosConf

            ' Success is the default, so no rows, or a count of 1, pass.
            resultado.Sucesso = True
            compra = ConsultarCompraPorItemPedido(Empresa, Obra, Cotacao, CodInsumo, NumeroPedido, ItemPedido)

            ' Only the QtdeRegistro column of the current row is read, and a count above 1 fails
            ' the check; no message is added, so the failed result carries no text.
            If compra.RowCount > 0 Then
                If compra.GetColumn("QtdeRegistro") > 1 Then
                    resultado.Sucesso = False
                End If
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Serve para verificar se o item do pedido que foi reativado, não existe em outra compra.
    ''' </summary>
    Public Function ValidarItemDeCompraDeServicoVinculadoEmComprasDiferentes(ByVal Empresa As Integer, ByVal Obra As String,
                                                                             ByVal Cotacao As Integer, ByVal Servico As String,
                                                                             ByVal NumeroPedido As Integer, ByVal ItemPedido As Integer) As ResultadoExecucao

        Try
            Dim resultado As New ResultadoExecucao
            Dim compra As New ItensSimuladosConfServ

            ' Success is the default, so no rows, or a count of 1, pass.
            resultado.Sucesso = True
            compra = ConsultarCompraDeServicoPorItemPedido(Empresa, Obra, Cotacao, Servico, NumeroPedido, ItemPedido)


            ' Same rule as the material version: a QtdeRegistro above 1 fails, and no message is
            ' added.
            If compra.RowCount > 0 Then
                If compra.GetColumn("QtdeRegistro") > 1 Then
                    resultado.Sucesso = False
                End If
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Blocks reactivation of a deleted order when any of its temporary material quotation items
    ''' already carries a quotation number. Every row of the order is visited. Each row with a
    ''' positive Cotacao_temp adds one block of company, obra, input, order and quotation lines, and
    ''' the failure message is added once, after the loop.
    ''' </summary>
    Public Function ValidarSeItemPedidoEstaEmCotacao(ByVal Empresa As Integer, ByVal Obra As String, ByVal NumPedido As Integer) As ResultadoExecucao

        Try
            Dim resultado As New ResultadoExecucao
            Dim itemPedido As New ItensCot_temp 'esta é a tabela de onde é reativada
            Dim gerItensPedidos As New GerItensPedidos
            Dim dblCotacao As Double
            Dim gerEmpresas As New GerEmpresas
            Dim gerObras As New GerObras
            Dim gerInsumos As New GerInsumosGeral
            Dim empresaDescricao As String
            Dim obraDescricao As String
            Dim insumoDescricao As String
            Dim mensagem As String
            mensagem = ""

            ' Success stays True when the order has no rows or none of them is quoted.
            resultado.Sucesso = True
            itemPedido = gerItensPedidos.ConsultarTodosItensDePedidoPorPedido(Empresa, Obra, NumPedido)

            Do While Not itemPedido.DefaultView.EOF
                ' Val reads the leading number of the column text and gives 0 for empty or
                ' non-numeric text, so such rows count as not quoted.
                dblCotacao = Val(itemPedido.GetColumn("Cotacao_temp"))
                If dblCotacao > 0 Then
                    ' The company and obra descriptions do not depend on the row but are looked up
                    ' again for every quoted row.
                    empresaDescricao = CType(gerEmpresas.ConsultarEmpresaChave(Empresa), Empresas).Desc_emp
                    obraDescricao = CType(gerObras.ConsultarObraChave(Empresa, Obra), Obras).Descr_obr
                    insumoDescricao = CType(gerInsumos.ConsultarInsumosGeralPorChave(itemPedido.GetColumn("Insumo_temp")), InsumosGeral).Descr_ins


                    mensagem = mensagem & "Empresa : " & Empresa & " - " & empresaDescricao & Chr(13) & Chr(10) _
                        & "Obra    : " & Obra & " - " & obraDescricao & Chr(13) & Chr(10) _
                        & "Insumo  : " & itemPedido.GetColumn("Insumo_temp") & " - " & insumoDescricao & Chr(13) & Chr(10) _
                        & "Pedido  : " & NumPedido & Chr(13) & Chr(10) _
                        & "Cotacao : " & Val(itemPedido.GetColumn("Cotacao_temp")) & Chr(13) & Chr(10) & Chr(13) & Chr(10)

                End If
                itemPedido.MoveNext()
            Loop

            ' Each quoted row adds visible label text, so this fails exactly when at least one row
            ' had a positive quotation.
            If Trim(mensagem) <> "" Then
                resultado.AddMensagem("A compra não poderá ser reativada." & Chr(13) & Chr(10) & "Existem itens reaproveitados da sua exclusão, que já fazem parte de uma cotação." & Chr(13) & Chr(10) & mensagem)
                resultado.Sucesso = False
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Service counterpart of ValidarSeItemPedidoEstaEmCotacao, walking ItensCotServ_temp rows and
    ''' describing each service through GerComposicoes.BuscarDescrComposicoes.
    ''' </summary>
    Public Function ValidarSeItemPedidoServicoEstaEmCotacao(ByVal empresa As Integer, ByVal obra As String, ByVal numPedido As Integer) As ResultadoExecucao

        Try
            Dim resultado As New ResultadoExecucao
            Dim itemPedido As New ItensCotServ_temp 'esta é a tabela de onde é reativada
            Dim gerItensPedidos As New GerItensPedidos
            Dim dblCotacao As Double
            Dim gerEmpresas As New GerEmpresas
            Dim gerObras As New GerObras
            Dim gerComposicoes As New GerComposicoes
            Dim empresaDescricao As String
            Dim obraDescricao As String
            Dim servicoServDescricao As String
            Dim mensagem As String
            mensagem = ""

            resultado.Sucesso = True
            itemPedido = gerItensPedidos.ConsultarTodosItensDePedidoServicoPorPedido(empresa, obra, numPedido)

            While Not itemPedido.DefaultView.EOF
                ' The quotation column is converted with Dbl, while the service code and quotation
                ' printed in the message come from the typed properties of the same object.
                dblCotacao = Dbl(itemPedido.GetColumn("Cotacao_ServTemp"))
                If dblCotacao > 0 Then
                    empresaDescricao = CType(gerEmpresas.ConsultarEmpresaChave(empresa), Empresas).Desc_emp
                    obraDescricao = CType(gerObras.ConsultarObraChave(empresa, obra), Obras).Descr_obr
                    servicoServDescricao = gerComposicoes.BuscarDescrComposicoes(CType(itemPedido, ItensCotServ_temp).Serv_ServTemp)


                    mensagem = mensagem & "Empresa : " & empresa & " - " & empresaDescricao & Chr(13) & Chr(10) _
                        & "Obra    : " & obra & " - " & obraDescricao & Chr(13) & Chr(10) _
                        & "Serviço : " & CType(itemPedido,
                                                ItensCotServ_temp).Serv_ServTemp & " - " & servicoServDescricao & Chr(13) & Chr(10) _
                        & "Pedido  : " & numPedido & Chr(13) & Chr(10) _
                        & "Cotacao : " & CType(itemPedido, ItensCotServ_temp).Cotacao_ServTemp & Chr(13) & Chr(10) & Chr(13) & Chr(10)

                End If
                itemPedido.MoveNext()
            End While

            ' As in the material version, the message is added only once, after every row has been
            ' visited.
            If Trim(mensagem) <> "" Then
                resultado.AddMensagem("A compra não poderá ser reativada." & Chr(13) & Chr(10) & "Existem itens reaproveitados da sua exclusão, que já fazem parte de uma cotação." & Chr(13) & Chr(10) & mensagem)
                resultado.Sucesso = False
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
