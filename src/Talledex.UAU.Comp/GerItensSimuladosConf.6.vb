' Builds and runs two read queries that list simulated quotation lines whose summed order quantity
' still differs from the simulated quantity by more than 0.01. One query covers material items in
' ItensSimuladosConf and the other covers service items in ItensSimuladosConfServ. Each method
' assembles SQL text in a StringBuilder in several stages: an inner grouping sums quoted
' quantities per order, joins them to the simulation rows, applies optional filters, and then
' regroups to one total per simulation row. The finished text goes to loadDefaultView on a new
' result object, which is returned. Caller-supplied lists of input or service codes pass through
' MontarListaLiteraisIn to become quoted IN literals.
Imports Talledex.UAU.Repositorio

Partial Public Class GerItensSimuladosConf

#Region "Métodos Públicos"

#Region "ConsultarItensCompraNaoCotadosPorCompra"
    ' Descrição: Consultar itens do pedido que não estão totalmente cotados.
    Public Function ConsultarItensCompraNaoCotadosPorCompra(ByVal codigoEmpresa As Int32, ByVal codigoObra As String, numeroCotacao As Int32, numeroSimulacao As Int32, codigoFornecedor As Int32, condicaoPag As Int32, Optional ByVal codigoInsumo As String = "", Optional ByVal numeroPedido As Int32 = 0) As ItensSimuladosConf
        Try
            ' The result object receives the finished SQL through loadDefaultView and is returned
            ' as is.
            Dim itensSimuComp As New ItensSimuladosConf

            'LOAD DEFAULT VIEW
            '
            Dim dqlComamnd As New System.Text.StringBuilder

            With dqlComamnd
                ' QtdeNaoCotada is the total ordered minus the simulated quantity; for example, 15
                ' ordered and 12 simulated gives 3.
                .AppendLine("SELECT *,(TabelaTotal.QtdeItemPed - TabelaTotal.QtdeCotada) AS QtdeNaoCotada FROM (")
                .AppendLine("   SELECT ItensSimuladosConf.Empresa_Simc, ItensSimuladosConf.Obra_Simc, ItensSimuladosConf.Cotacao_simc, ItensSimuladosConf.NumSimu_Simc, ItensSimuladosConf.CodIns_Simc,")
                .AppendLine("   ItensSimuladosConf.Condicao_Simc, SUM(TabQtdePed.QtdeItemPed) AS QtdeItemPed,  ItensSimuladosConf.QtdeSimu_Simc AS QtdeCotada,")
                ' This correlated subquery uses FOR XML PATH('') to join each matching order
                ' number followed by a comma, in order. COALESCE turns no match into '', and the
                ' appended '0' gives results such as "101,205,0", or just "0" when nothing
                ' matches.
                .AppendLine("   COALESCE((SELECT CAST(ip.NumPedido_temp AS VARCHAR(10)) + ',' AS [text()]")
                .AppendLine("       FROM ItensCot_temp AS ip")
                .AppendLine("       WHERE ip.Empresa_temp = ItensSimuladosConf.Empresa_Simc AND ip.Obra_temp = ItensSimuladosConf.Obra_Simc")
                .AppendLine("       AND ip.Cotacao_temp = ItensSimuladosConf.Cotacao_simc AND ip.Insumo_temp = ItensSimuladosConf.CodIns_Simc")
                ' numeroPedido narrows only this list of order numbers; the summed quantities
                ' below are not filtered by it.
                If numeroPedido > 0 Then
                    .AppendLine("       AND ip.NumPedido_temp = " & numeroPedido)
                End If

                .AppendLine("       ORDER BY ip.NumPedido_temp	 FOR XML PATH(''), TYPE).value('.[1]', 'VARCHAR(MAX)'), '') + '0' AS NumerosPedidos")
                .AppendLine("   FROM (")
                ' TabQtdePed holds one row per company, site, quotation, input and order, with its
                ' summed quoted quantity. It keeps only rows with Excluido_temp = 0 whose order
                ' has a Tipo_ped other than 2 or 5.
                .AppendLine("       SELECT ItensCot_temp.Empresa_temp, ItensCot_temp.Obra_temp, ItensCot_temp.Cotacao_temp, ItensCot_temp.Insumo_temp, SUM(QtdeCot_temp) AS QtdeItemPed, NumPedido_temp")
                .AppendLine("       FROM   ItensCot_temp")
                .AppendLine("           INNER JOIN Pedidos ON  Pedidos.Empresa_ped = ItensCot_temp.Empresa_temp AND Pedidos.Obra_ped = ItensCot_temp.Obra_temp")
                .AppendLine("           AND Pedidos.cod_ped = ItensCot_temp.NumPedido_temp  AND Pedidos.Tipo_ped NOT IN (2, 5)")
                .AppendLine("       WHERE  /*Estagio_temp < 5  AND*/ Excluido_temp = 0")
                .AppendLine("       GROUP BY  ItensCot_temp.Empresa_temp, ItensCot_temp.Obra_temp, ItensCot_temp.Cotacao_temp, ItensCot_temp.Insumo_temp, NumPedido_temp")
                .AppendLine("   ) AS TabQtdePed")
                .AppendLine(" INNER JOIN ItensSimuladosConf ON  ItensSimuladosConf.Empresa_Simc = TabQtdePed.Empresa_temp  AND ItensSimuladosConf.Obra_Simc = TabQtdePed.Obra_temp")
                .AppendLine("    AND ItensSimuladosConf.Cotacao_simc = TabQtdePed.Cotacao_temp  AND ItensSimuladosConf.CodIns_Simc = TabQtdePed.Insumo_temp")
                ' Company and quotation always filter the rows. Each later condition is added only
                ' for a positive or non-empty argument, so 0 or "" means no restriction.
                .AppendLine("WHERE Empresa_Simc = " & codigoEmpresa & " AND Cotacao_simc = " & numeroCotacao)
                If numeroSimulacao > 0 Then
                    .AppendLine("   AND NumSimu_Simc = " & numeroSimulacao)
                End If
                If Not String.IsNullOrEmpty(codigoObra) Then
                    ' Single quotes are doubled so the site code stays one SQL string literal.
                    .AppendLine(" AND Obra_Simc = " & "'" & codigoObra.Replace("'", "''") & "'")
                End If
                If codigoFornecedor > 0 Then
                    .AppendLine("AND CodForn_Simc = " & codigoFornecedor)
                End If

                If condicaoPag > 0 Then
                    .AppendLine("AND Condicao_Simc = " & condicaoPag)
                End If

                If Not String.IsNullOrEmpty(codigoInsumo) Then
                    ' The comma-separated codes become a list of quoted literals, so one call can
                    ' ask for several inputs.
                    .AppendLine(" AND CodIns_Simc IN (" & MontarListaLiteraisIn(codigoInsumo) & ")")
                End If

                ' The regrouping gives one row per simulation row. QtdeSimu_Simc is part of the
                ' key, so it is carried once rather than summed, while order quantities are summed
                ' across orders.
                .AppendLine("GROUP BY ItensSimuladosConf.Empresa_Simc, ItensSimuladosConf.Obra_Simc, ItensSimuladosConf.Cotacao_simc, ItensSimuladosConf.NumSimu_Simc,")
                .AppendLine("ItensSimuladosConf.CodIns_Simc, ItensSimuladosConf.Condicao_Simc, ItensSimuladosConf.QtdeSimu_Simc) AS TabelaTotal")
                ' ABS keeps both under-quoted and over-quoted rows. For example, 15 ordered
                ' against 12 simulated is kept, while 15 against 14.995 falls within the 0.01
                ' tolerance and is dropped.
                .AppendLine("WHERE ABS(TabelaTotal.QtdeItemPed - tabelatotal.QtdeCotada) > 0.01")
                .AppendLine("ORDER BY TabelaTotal.Empresa_Simc, TabelaTotal.Cotacao_simc, TabelaTotal.Obra_Simc")
            End With

            itensSimuComp.loadDefaultView(dqlComamnd.ToString)
            Return itensSimuComp
        Catch ex As Exception
            ' Throw without an argument rethrows with the original stack trace; nothing is handled
            ' here.
            Throw
        End Try
    End Function

#End Region

#Region "ConsultarItensCompraDeServicoNaoCotadosPorCompra"
    ' Descrição: Consultar itens do pedido que não estão totalmente cotados.
    Public Function ConsultarItensCompraDeServicoNaoCotadosPorCompra(codigoEmpresa As Int32, codigoObra As String, numeroCotacao As Int32, numeroSimulacao As Int32, codigoFornecedor As Int32, Optional ByVal codigoServico As String = "", Optional ByVal numeroPedido As Int32 = 0) As ItensSimuladosConfServ

        Try
            Dim itensSimulconfsComp As New ItensSimuladosConfServ

            'LOAD DEFAULT VIEW
            '
            Dim dqlComamnd As New System.Text.StringBuilder

            With dqlComamnd
                ' This is the service variant of the query. Condicao_Simc is the constant 1, so
                ' the result has the same condition column as the material query, and ISNULL takes
                ' the place of COALESCE in building the order-number list.
                .AppendLine("SELECT *, (TabelaTotal.QtdeItemPed - TabelaTotal.QtdeCotada) AS QtdeNaoCotada 
                            FROM (SELECT iscs.Empresa_SimcServ, iscs.Obra_SimcServ, iscs.Cotacao_SimcServ, iscs.NumSimu_SimcServ, iscs.Serv_SimcServ, 1 Condicao_Simc, SUM(TabQtdePed.QtdeItemPed) AS QtdeItemPed, iscs.QtdeSimu_SimcServ AS QtdeCotada,
			                             ISNULL((SELECT CAST(icst2.NumPedido_ServTemp AS VARCHAR(10)) + ',' AS [text()]
					              FROM ItensCotServ_temp AS icst2
					              WHERE icst2.Empresa_ServTemp = iscs.Empresa_SimcServ 
					              AND icst2.Obra_ServTemp = iscs.Obra_SimcServ
					              AND icst2.Cotacao_ServTemp = iscs.Cotacao_SimcServ 
					              AND icst2.Serv_ServTemp = iscs.Serv_SimcServ")

                ' As in the material query, numeroPedido restricts only the NumerosPedidos list.
                If numeroPedido > 0 Then
                    .AppendLine(" AND icst2.NumPedido_ServTemp = " & numeroPedido)
                End If

                ' String.Format places the company and quotation numbers into the WHERE clause.
                ' Only orders with Tipo_ped 2, 11, 12, 13, 15 or 16 count. The LEFT JOIN with
                ' rc.Empresa_ReqComp IS NULL keeps only orders whose number does not appear as
                ' NumPedFrete_ReqComp in RequisicaoCompra for the same company and site.
                .AppendFormat(String.Format("ORDER BY icst2.NumPedido_ServTemp FOR XML PATH(''), TYPE).value('.[1]', 'VARCHAR(MAX)'), '') + '0' AS NumerosPedidos
		                            FROM (
			                            SELECT icst.Empresa_Servtemp, icst.Obra_Servtemp, icst.Cotacao_Servtemp, icst.Serv_ServTemp, SUM(icst.QtdeCot_ServTemp) AS QtdeItemPed, icst.NumPedido_ServTemp
			                            FROM ItensCotServ_temp icst
			                            INNER JOIN Pedidos 
			                            ON Pedidos.Empresa_ped = icst.Empresa_Servtemp 
			                            AND Pedidos.Obra_ped = icst.Obra_Servtemp
			                            AND Pedidos.cod_ped = icst.NumPedido_Servtemp  
			                            AND Pedidos.Tipo_ped IN (2, 11, 12, 13, 15, 16)
			                            WHERE icst.Excluido_Servtemp = 0
			                            GROUP BY icst.Empresa_Servtemp, icst.Obra_Servtemp, icst.Cotacao_Servtemp, icst.Serv_ServTemp, icst.NumPedido_Servtemp
		                            ) AS TabQtdePed
		                            INNER JOIN ItensSimuladosConfServ AS iscs 
		                            ON  iscs.Empresa_SimcServ = TabQtdePed.Empresa_Servtemp  
		                            AND iscs.Obra_SimcServ = TabQtdePed.Obra_Servtemp
		                            AND iscs.Cotacao_simcServ = TabQtdePed.Cotacao_Servtemp  
		                            AND iscs.Serv_SimcServ = TabQtdePed.Serv_Servtemp
                                    LEFT JOIN RequisicaoCompra AS rc 
                                    ON rc.NumPedFrete_ReqComp = TabQtdePed.NumPedido_ServTemp 
                                    AND rc.Empresa_ReqComp = TabQtdePed.Empresa_Servtemp 
                                    AND rc.Obra_ReqComp = TabQtdePed.Obra_Servtemp
	                            WHERE iscs.Empresa_SimcServ = {0} AND iscs.Cotacao_SimcServ = {1} AND rc.Empresa_ReqComp IS NULL", codigoEmpresa, numeroCotacao))

                ' The optional filters follow the same rule as the material query: each is skipped
                ' for 0 or an empty string.
                If numeroSimulacao > 0 Then
                    .AppendLine("   AND NumSimu_SimcServ = " & numeroSimulacao)
                End If

                If Not String.IsNullOrEmpty(codigoObra) Then
                    .AppendLine(" AND Obra_SimcServ = " & "'" & codigoObra.Replace("'", "''") & "'")
                End If

                If codigoFornecedor > 0 Then
                    .AppendLine("AND CodForn_Simc = " & codigoFornecedor)
                End If

                If Not String.IsNullOrEmpty(codigoServico) Then
                    .AppendLine(" AND Serv_SimcServ IN (" & MontarListaLiteraisIn(codigoServico) & ")")
                End If

                ' The condition column is left out of the grouping because it is constant in this
                ' query.
                .AppendLine("GROUP BY iscs.Empresa_SimcServ, iscs.Obra_SimcServ, iscs.Cotacao_simcServ, iscs.NumSimu_SimcServ, iscs.Serv_SimcServ, iscs.QtdeSimu_SimcServ) AS TabelaTotal")
                .AppendLine("WHERE ABS(TabelaTotal.QtdeItemPed - tabelatotal.QtdeCotada) > 0.01")
                ' The ordering lists rows by company, then quotation, then site.
                .AppendLine("ORDER BY TabelaTotal.Empresa_SimcServ, TabelaTotal.Cotacao_SimcServ, TabelaTotal.Obra_SimcServ")

            End With

            itensSimulconfsComp.loadDefaultView(dqlComamnd.ToString)
            Return itensSimulconfsComp
        Catch ex As Exception
            Throw
        End Try

    End Function
#End Region

#End Region

#Region "Métodos Privados"

    ' Converte uma lista separada por vírgulas (valores com ou sem aspas simples) em literais SQL.
    Private Shared Function MontarListaLiteraisIn(ByVal lista As String) As String
        ' The method walks the text once, character by character, collecting entries between
        ' commas. For example, "A01, 'B''2' ,,C" yields 'A01','B''2','C'.
        Dim itens As New System.Collections.Generic.List(Of String)
        Dim i As Int32 = 0
        While i < lista.Length
            Dim valor As New System.Text.StringBuilder
            ' Leading whitespace is skipped before each entry, so the first real character decides
            ' whether the entry is quoted.
            While i < lista.Length AndAlso Char.IsWhiteSpace(lista(i))
                i += 1
            End While
            ' In a quoted entry, a doubled quote stands for one literal quote, and a single quote
            ' ends the value.
            If i < lista.Length AndAlso lista(i) = "'"c Then
                i += 1
                While i < lista.Length
                    If lista(i) = "'"c Then
                        If i + 1 < lista.Length AndAlso lista(i + 1) = "'"c Then
                            valor.Append("'"c)
                            i += 2
                        Else
                            i += 1
                            Exit While
                        End If
                    Else
                        valor.Append(lista(i))
                        i += 1
                    End If
                End While
                ' Anything between the closing quote and the next comma is discarded, so "'AB'x"
                ' yields AB.
                While i < lista.Length AndAlso lista(i) <> ","c
                    i += 1
                End While
                ' Quotes inside the value are doubled again for SQL. An empty quoted entry '' is
                ' still added as an empty literal.
                itens.Add("'" & valor.ToString().Replace("'", "''") & "'")
            Else
                While i < lista.Length AndAlso lista(i) <> ","c
                    valor.Append(lista(i))
                    i += 1
                End While
                ' Unquoted entries are trimmed, and blank ones are dropped, so ",," adds nothing.
                Dim texto As String = valor.ToString().Trim()
                If texto.Length > 0 Then
                    itens.Add("'" & texto.Replace("'", "''") & "'")
                End If
            End If
            ' This steps past the comma that ended the entry, or past the end of the text.
            i += 1
        End While
        ' When no entries are found, for example from whitespace-only input, the method returns
        ' "''". IN ('') then stays valid SQL and matches only an empty code.
        If itens.Count = 0 Then
            Return "''"
        End If
        Return String.Join(",", itens)
    End Function

#End Region

End Class
