' Builds, without running it, the SQL Server text that lists service order items from
' ItensCotServ_temp that are not yet in a quotation, joined to order, composition, company, works
' and city data. One method returns one row per order item. The other sums quantities per company,
' works, service, unit, planned month and origin. Both assemble the statement in the same order:
' select list, fixed joins, optional approval and pending-order joins or a company/works filter,
' the corporate agreement lookup, the WHERE clause, then ordering or grouping. Which optional
' parameters are non-empty decides which fragments appear, so the select, join and filter blocks
' depend on each other and must change together.
Option Strict Off
Option Explicit On

#Region "Imports"

Imports UAU.Comp.Common.ConexaoSqlClient
Imports System.Text
Imports System.ServiceModel
Imports UAU.Comp.Common
Imports UAU.Comp.Common.Enumeradores
Imports UAU.Comp.Common.TabelasCotacao
Imports UAU.Comp.Common.Classes
Imports UAU.Comp.BM.Consts
Imports UAU.Comp.BM.Classes
Imports UAU.Comp.BM.Enumerators
Imports UAU.Comp.BM.DataContracts
Imports UAU.Comp.Common.ExceptionsHelper
Imports UAU.Seguranca.Services

#End Region

Partial Public Class GerItensPedidos

    ''' <summary>
    ''' Consultar os itens de pedidos de serviços de obras enviadas para cotação e ainda não cotadas
    ''' </summary>
    ''' <param name="empresaObra">Parametro necessário para os casos das FA, que devem filtrar as Obras da empresa de quem está logada.</param>
    ''' <param name="usuariosAprovacao">Esta lista de usuários serve para filtrar a tabela de aprovação de pedidos somente para os registros que EU Gerei</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' DataAlt e HoraAlt: Devem ser atualizadas quando o pedido é gerado. O valor destes campos deve ser o mesmo utilizado para cadastro/atualizacao da cotação.
    ''' Para o CX, estes dados devem ser montados (dataAlteracao) com a data e hora que o pedido é gerado. 
    ''' No Manager a coerencia estará na funcao que salva o cambio do pedido.
    ''' Quando for compra via manager, os pedidos consultados para serem cotados devem constar em seu campo Cotada = 2, para asism serem filtrados na cotacao.
    ''' </remarks>
    Public Function ConsultarItensPedidoDeServicoPorObraACotar(ByVal empresaObra As String, ByVal tipoPedido As String, Optional ByVal usuariosAprovacao As String = "",
                                                               Optional ByVal periodoAprovacao As String = "", Optional ByVal listaPedidosPendentes As String = "",
                                                               Optional ByVal dataExpiracao As String = "", Optional ByVal blnOrderBy As Boolean = True) As String

        ' Each fragment is added with AppendLine, and that line break is what separates it from
        ' the next keyword. For example, "NOT NULL" followed by "AND s.UsrAprov_ApPedS" would
        ' merge into one word if Append were used instead.
        Dim sql As New StringBuilder
        ' The handler only rethrows, so any failure while building reaches the caller unchanged
        ' and no partial text is returned. One such failure is a dataExpiracao that CDate cannot
        ' parse.
        Try

            ' DataAlt keeps only the date, by converting to a dd/mm/yyyy string (style 103) and
            ' back, while HoraAlt keeps only hh:mi:ss (style 108). VlTotal is quantity times
            ' budget price rounded to two places, so 3 × 1.255 = 3.765 becomes 3.77.
            sql.AppendLine("SELECT ItensCotServ_temp.* ,
                                        CONVERT(DATETIME,CONVERT(VARCHAR(10), DataAlt_ServTemp, 103),103) As DataAlt,
                                        CONVERT(varchar,DataAlt_ServTemp,108) As HoraAlt,
                                        ROUND((QtdeCot_Servtemp * PrecoOrc_Servtemp), 2) As VlTotal,")
            ' DtPedido and HoraPedido split the order timestamp in the same way as DataAlt and
            ' HoraAlt. Pedidos is left-joined, but the WHERE on Tipo_ped discards items with no
            ' matching order, because NULL never satisfies IN.
            sql.AppendLine("       Pedidos.CasaDecQtde_Ped,
                                        Pedidos.CasaDecPreco_Ped,
                                        Pedidos.Quem_ped,
                                        Pedidos.DtPedido_ped,
                                        Pedidos.ObsPedido_ped,
                                        Pedidos.Tipo_ped,
                                        CONVERT(DATETIME,CONVERT(VARCHAR(10), Pedidos.DtPedido_ped, 103),103) As DtPedido,
                                        CONVERT(varchar,DtPedido_Ped,108) As HoraPedido,")
            ' Descr_comp is NULL when the service code has no row in Composicoes, since that table
            ' is left-joined.
            sql.AppendLine("       Composicoes.Descr_comp,")
            ' Empresas and Obras are inner-joined below, so an item whose company or works is
            ' missing is dropped from the result.
            sql.AppendLine("       Empresas.Desc_emp,")
            ' Desc_cid falls back to the works' own cid_obr text when the city join finds no
            ' Cidades row.
            sql.AppendLine("       Obras.Descr_obr,
                                        Obras.Uf_obr,
                                        CASE WHEN Desc_cid Is NULL THEN cid_obr ELSE desc_cid END As Desc_cid,")
            ' pedAcordo is 1 when a purchase requisition matched through NumPedFrete_ReqComp
            ' carries NumAc_ReqComp. It is 0 otherwise, including when no requisition matches.
            sql.AppendLine("       RequisicaoCompra.Num_ReqComp,
                                        RequisicaoCompra.NumAc_ReqComp,
                                        CASE When NumAc_ReqComp Is Not NULL Then 1 Else 0 END As pedAcordo,")
            ' UtilizaEmAcordo reads the flag resolved by the OUTER APPLY below and becomes 0 when
            ' nothing matches. The trailing comma is safe because every following branch appends
            ' an EXPIRADO column.
            sql.AppendLine("COALESCE(AcordoCorporativoServicosUF.EmAcordo_acsuf, 0) As UtilizaEmAcordo,")

            ' EXPIRADO is computed only when the caller passes a reference date; otherwise every
            ' row gets 'NAO'.
            If dataExpiracao <> "" Then
                ' The configured number of days is fetched only when an expiry check is requested.
                Dim qtdeDiasExpirar As Integer = RetornarDiasExpiracaoPedido()

                ' An order placed on day D at 14:30 is truncated to midnight of D. With 10 days
                ' configured, it is 'SIM' when D plus 10 days is earlier than dataExpiracao, which
                ' is written as a month/day/year literal. Items with a matching approval row are
                ' always 'NAO'.
                If qtdeDiasExpirar > 0 Then
                    ' só inclui o predicado do sql quando o parêmtero que vem do cliente é positivo. A validação deste parì~$metro vai ser feita nas interfaces do cliente
                    sql.AppendLine("CASE When AprovacaoPedServ.Empresa_ApPedS Is Not NULL Then 'NAO' ELSE CASE WHEN CONVERT(DATETIME,CONVERT(VARCHAR(10), Pedidos.DtPedido_ped, 103), 103) " & " + " & qtdeDiasExpirar & " < '" & Format(CDate(dataExpiracao), "MM/dd/yyyy") & "' THEN 'SIM' ELSE 'NAO' END END " & " As EXPIRADO")
                Else
                    ' A zero or negative day count disables expiry, so the column stays 'NAO' for
                    ' every row.
                    sql.AppendLine("'NAO' As EXPIRADO")
                End If

            Else
                ' The column is still emitted so the result always has the same shape.
                sql.AppendLine("'NAO' As EXPIRADO")
            End If

            ' Items join to their order by company, works and order number. Requisitions match on
            ' their freight order number field. The city comes from the works record.
            sql.AppendLine(" FROM ItensCotServ_temp
                                       LEFT JOIN Pedidos
                                              ON   Pedidos.Empresa_ped = ItensCotServ_temp.Empresa_ServTemp
                                              AND  Pedidos.Obra_ped = ItensCotServ_temp.Obra_ServTemp
                                              AND  Pedidos.Cod_ped = ItensCotServ_temp.NumPedido_ServTemp
                                       LEFT JOIN RequisicaoCompra
                                               ON  RequisicaoCompra.Empresa_ReqComp = ItensCotServ_temp.Empresa_ServTemp
                                              AND  RequisicaoCompra.Obra_ReqComp = ItensCotServ_temp.Obra_ServTemp
                                              AND  RequisicaoCompra.NumPedFrete_ReqComp = ItensCotServ_temp.NumPedido_ServTemp
                                       LEFT JOIN Composicoes
                                              ON   Composicoes.Cod_comp = ItensCotServ_temp.Serv_ServTemp
                                       INNER JOIN Empresas
                                              ON   Empresas.Codigo_emp = ItensCotServ_temp.Empresa_ServTemp
                                       INNER JOIN Obras
                                              ON   Obras.Empresa_obr = ItensCotServ_temp.Empresa_ServTemp
                                              AND  Obras.Cod_obr = ItensCotServ_temp.Obra_ServTemp
                                       LEFT JOIN Cidades
                                              ON   Cidades.Num_cid = Obras.NumCid_obr ")

            ' The approval subquery is added for user or period filters and also when expiry is
            ' requested, because the EXPIRADO expression above reads
            ' AprovacaoPedServ.Empresa_ApPedS. Without the join, that column reference would fail.
            If Trim(usuariosAprovacao) <> "" Or periodoAprovacao <> "" OrElse dataExpiracao <> "" Then
                ' The subquery keeps only rows with an approval date, limited to the works listed
                ' in empresaObra. Quotes in that value are doubled so it stays inside its string
                ' literal.
                sql.AppendLine("   LEFT JOIN (
                                                   SELECT s.Empresa_ApPedS, s.Obra_ApPedS, s.Serv_ApPedS, s.NumPedido_ApPedS 
                                                         FROM aprovacaopedserv AS s 
                                                   INNER JOIN (SELECT * FROM fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',')) AS EmpObr 
                                                         ON s.Empresa_ApPedS = empresa 
                                                         AND s.Obra_ApPedS = obra 
                                                   WHERE DataAprov_ApPedS IS NOT NULL")

                ' usuariosAprovacao goes into IN(...) exactly as given, so it must already be a
                ' list of items valid in SQL.
                sql.AppendLine(If(usuariosAprovacao <> "", "AND s.UsrAprov_ApPedS IN(" & usuariosAprovacao & ") ", " "))
                ' periodoAprovacao is appended right after the column name, so it must carry its
                ' own operator and values, such as a BETWEEN with both bounds.
                sql.AppendLine(If(periodoAprovacao <> "", " AND s.DataAprov_ApPedS " & periodoAprovacao, ""))

                ' Grouping by the four key columns leaves one row per order item even when it has
                ' several approval records, so the left join never repeats an item.
                sql.AppendLine("GROUP BY s.Empresa_ApPedS, s.Obra_ApPedS, s.Serv_ApPedS, s.NumPedido_ApPedS
                                                   ) As AprovacaoPedServ
                                                      ON  AprovacaoPedServ.Empresa_ApPedS = ItensCotServ_temp.Empresa_ServTemp
                                                      AND AprovacaoPedServ.Obra_ApPedS = ItensCotServ_temp.Obra_ServTemp
                                                      AND AprovacaoPedServ.Serv_ApPedS = ItensCotServ_temp.Serv_ServTemp
                                                      AND AprovacaoPedServ.NumPedido_ApPedS = ItensCotServ_temp.NumPedido_ServTemp
                                                     ")
            End If

            ' When a pending-order list is given, only items whose company, works, order and item
            ' keys appear in it are returned.
            If Trim(listaPedidosPendentes) <> "" Then

                ' The list is passed as one literal with quotes doubled and a comma as separator.
                ' Grouping removes repeated keys, so an item listed twice still appears once.
                sql.AppendLine("  INNER JOIN (
                                          SELECT Empresa, obra,Pedido,ItemPedido FROM dbo.fn_ListChaveAprovacaoPedido('" & Replace(listaPedidosPendentes, "'", "''") & "', ',')
                                          GROUP BY Empresa, obra,Pedido,ItemPedido
                                          ) As PedidosPendentes 
                                             ON  PedidosPendentes.Empresa = ItensCotServ_temp.Empresa_ServTemp 
                                             AND PedidosPendentes.obra = ItensCotServ_temp.Obra_ServTemp 
                                             AND PedidosPendentes.ItemPedido = ItensCotServ_temp.Serv_ServTemp 
                                             AND PedidosPendentes.Pedido = ItensCotServ_temp.NumPedido_ServTemp ")

            End If

            ' The company/works restriction is added only when none of the three approval filters
            ' is set; otherwise the approval subquery or the pending list narrows the rows.
            ' dataExpiracao is not part of this test, so with only a reference date the
            ' restriction is still added.
            If Trim(usuariosAprovacao) = "" And Trim(periodoAprovacao) = "" And Trim(listaPedidosPendentes) = "" Then

                ' Items whose company and works pair is not in the parsed empresaObra list are
                ' dropped.
                sql.AppendLine(" INNER JOIN ( 
                                             SELECT * FROM fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',')
                                            ) As EmpObras
                                                 ON  EmpObras.Empresa = ItensCotServ_temp.Empresa_Servtemp 
                                                 AND EmpObras.Obra = ItensCotServ_temp.Obra_ServTemp ")

            End If

            ' For each item, this looks up the agreement flag stored for the works' state and the
            ' service. A stored flag of 2 is resolved per item: 1 when a confirmed agreement
            ' delivering to that state lists the service and that agreement does not exclude this
            ' company and works, otherwise 0. Any other stored flag is used as is. GROUP BY
            ' collapses several qualifying agreements into one row, and OUTER APPLY keeps items
            ' with no agreement row.
            sql.AppendLine("OUTER APPLY (SELECT acsu.UF_acsuf,acsu.CodServ_acsuf,
                                               CASE 
						                                    WHEN acsu.EmAcordo_acsuf = 2 THEN COALESCE(RegrasAcordo.EmAcordo, 0)
		                                             ELSE acsu.EmAcordo_acsuf
                                               END AS EmAcordo_acsuf 
                                        FROM AcordoCorporativoServicosUF acsu 
				                                 OUTER APPLY (SELECT acs.CodServ_acs, ac.UFEntrega_ac , 1 As EmAcordo
								                                   FROM AcordoCorporativoServicos acs
									                                 INNER JOIN AcordoCorporativo ac 
										                                 ON ac.Num_ac = acs.NumAc_acs 
											                                 AND ac.Confirmado_ac = 1  
											                                 AND ac.UFEntrega_ac = Obras.Uf_obr 
											                                 WHERE NOT EXISTS (
																                                 SELECT 1
																                                 FROM AcordoCorporativoServicos acs2
																                                 INNER JOIN AcordoCorporativo ac2
																	                                 ON ac2.Num_ac = acs2.NumAc_acs
																	                                 AND ac2.Confirmado_ac = 1
																	                                 AND ac2.UFEntrega_ac = Obras.Uf_obr 
																                                 INNER JOIN AcordoCorporativoObrasExcluidas acoe
																	                                 ON ac2.Num_ac = acoe.NumAc_acoe
									                                                                           AND acoe.Empresa_acoe = ItensCotServ_temp.Empresa_ServTemp
									                                                                           AND acoe.Obra_acoe = ItensCotServ_temp.Obra_ServTemp
																                                 WHERE acs2.CodServ_acs = acs.CodServ_acs
																										     AND acs.Num_acs = acs2.Num_acs
															                                    )
												                                 AND acs.CodServ_acs= ItensCotServ_temp.Serv_ServTemp
												                                 GROUP BY acs.CodServ_acs, ac.UFEntrega_ac) AS RegrasAcordo 					
                                         WHERE  acsu.UF_acsuf =  Obras.Uf_obr
                                                 AND acsu.CodServ_acsuf = ItensCotServ_temp.Serv_ServTemp) As AcordoCorporativoServicosUF")

            ' Kept items are not attached to a quotation, not deleted, not at stage 7 and have
            ' Cotada other than 2. tipoPedido is placed inside IN(...) unchanged, so it must be a
            ' non-empty list already formatted for SQL; an empty string would yield "IN ()", which
            ' SQL Server rejects.
            sql.AppendLine(String.Format("WHERE  ItensCotServ_temp.Cotacao_ServTemp IS NULL
                                    AND ItensCotServ_temp.Excluido_Servtemp = 0 
                                    AND ItensCotServ_temp.Estagio_ServTemp <> 7
                                    AND ItensCotServ_temp.Cotada_ServTemp <> 2
                                    AND Tipo_ped IN ({0}) ", tipoPedido))
            ' Requiring a matched approval row turns the left join into a filter, but only for
            ' user or period filters. When only dataExpiracao caused the join, unapproved items
            ' stay and the join affects only EXPIRADO.
            If Trim(usuariosAprovacao) <> "" Or periodoAprovacao <> "" Then
                'Somente mostra os pedidos que existam registros na tabela AprovacaoPedServ, ou seja, somente pedidos que eu gerei.
                sql.AppendLine("AND AprovacaoPedServ.Empresa_ApPedS IS NOT NULL")
            End If

            'retornar dados com ordem default
            If blnOrderBy Then
                ' With blnOrderBy False the text ends after the WHERE clause, leaving ordering to
                ' whoever runs or extends it.
                sql.AppendLine(" ORDER BY NumPedido_Servtemp DESC")
            End If

            ' Only the SQL text is returned; nothing is sent to the database here.
            Return sql.ToString

        Catch ex As Exception
            'Repassar a exceção.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consultar os itens de pedidos de serviços de obras enviadas para cotação e ainda não cotadas,
    ''' porém estes registros são AGRUPADOS por Empresa, Obra, Serviço, unidade e mes/ano. Sendo assim,
    ''' tenta-se otimizar o recordset, pois os registros de itens de pedidos estão em um grão mais detalhado, sendo repetidos os mesmos 
    ''' itens, porém com Numeros de pedidos e qtde diferentes, e com isto a ideia dessa function é deixar o recordset mais enxuto possível para
    ''' trabalhar apenas com o(s) pedido(s) a cotar no CX.
    ''' </summary>
    ''' <param name="empresaObra">Parametro necessário para os casos das FA, que devem filtrar as Obras da empresa de quem está logada.</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' Esta funcao agrupa todo o detalhe de itens de pedidos incluindo data de inicio e termino, e campos afins
    ''' Ou seja in loco, não tem necessidade de levar para a classe, pois nao é reutilizada em outras partes,
    ''' Pora isto estamos montando dinamicamente o SQL.
    ''' </remarks>
    Public Function ConsultarItensPedidoDeServicoPorObraAgrupadosACotar(ByVal empresaObra As String, ByVal tipoPedido As String, Optional agruparDataInicioServ As Boolean = False,
                                                                         Optional ByVal usuariosAprovacao As String = "", Optional ByVal periodoAprovacao As String = "",
                                                                         Optional ByVal listaPedidosPendentes As String = "", Optional ByVal dataExpiracao As String = "") As String


        ' Same builder pattern as the per-item query, with AppendLine line breaks acting as
        ' separators between fragments.
        Dim sql As New StringBuilder
        ' Exceptions, such as from an unparsable dataExpiracao, are rethrown unchanged, as in the
        ' per-item query.
        Try

            ' Order numbers, prices and times are left out so that items differing only in those
            ' merge. For example, two orders for the same service, unit, month and origin with 10
            ' and 5 units give one row with QtdeCot_ServTemp 15. Every plain column here must also
            ' appear in the GROUP BY at the end.
            sql.AppendLine("SELECT ItensCotServ_temp.Empresa_ServTemp,
                                        ItensCotServ_temp.Obra_ServTemp,
                                        ItensCotServ_temp.Serv_ServTemp,
                                        ItensCotServ_temp.Unid_ServTemp,
                                        ItensCotServ_temp.MesPl_ServTemp,
                                        ItensCotServ_temp.Origem_ServTemp,
                                        SUM(ItensCotServ_temp.QtdeCot_ServTemp) As QtdeCot_ServTemp,")
            ' When start dates are grouped, items with different DtInicio_ServTemp stay on
            ' separate rows. This flag must match the one that adds the column to GROUP BY, or SQL
            ' Server rejects the select list.
            If agruparDataInicioServ Then
                ' The trailing comma is needed because Descr_comp always follows.
                sql.AppendLine("ItensCotServ_temp.DtInicio_ServTemp,")
            End If

            ' Descr_comp is NULL for services without a Composicoes row, and it is also a grouping
            ' column.
            sql.AppendLine("       Composicoes.Descr_comp,")
            sql.AppendLine("       Empresas.Desc_emp,")
            ' The Desc_cid CASE uses Cid_obr and Desc_cid, which are both in the GROUP BY, so the
            ' expression is valid per group.
            sql.AppendLine("       Obras.Descr_obr,
                                        Obras.Uf_obr,
                                        CASE WHEN Desc_cid Is NULL THEN cid_obr ELSE desc_cid END As Desc_cid,")
            ' The resolved agreement flag is a grouping column, so items with different flags do
            ' not merge.
            sql.AppendLine("COALESCE(AcordoCorporativoServicosUF.EmAcordo_acsuf, 0) As UtilizaEmAcordo,")

            ' Here the expiry check ignores approval records and uses CONFIRMADO_SERVTEMP instead,
            ' which is why dataExpiracao does not add the approval join below.
            If dataExpiracao <> "" Then
                ' The days setting is read only when a reference date is given.
                Dim qtdeDiasExpirar As Integer = RetornarDiasExpiracaoPedido()

                ' MAX is needed because DtPedido_ped is not grouped, and 'SIM' sorts after 'NAO'.
                ' A group is therefore 'SIM' when any of its unconfirmed items is expired. With
                ' items ordered on days D and D+3, 10 days configured and a reference date of
                ' D+11, the first item alone makes the group 'SIM'.
                If qtdeDiasExpirar > 0 Then
                    ' só inclui o predicado do sql quando o parêmtero que vem do cliente é positivo. A validação deste parì~$metro vai ser feita nas interfaces do cliente
                    sql.AppendLine("MAX(CASE WHEN CONFIRMADO_SERVTEMP = 1 THEN 'NAO' ELSE CASE WHEN CONVERT(DATETIME,CONVERT(VARCHAR(10), Pedidos.DtPedido_ped, 103), 103) " & " + " & qtdeDiasExpirar & " < '" & Format(CDate(dataExpiracao), "MM/dd/yyyy") & "' THEN 'SIM' ELSE 'NAO' END END )" & " As EXPIRADO")
                Else
                    ' A constant needs no aggregate, so the grouped query stays valid when the day
                    ' count is not positive.
                    sql.AppendLine("'NAO' As EXPIRADO")
                End If
            Else
                ' Without a reference date every group is 'NAO'.
                sql.AppendLine("'NAO' As EXPIRADO")
            End If

            ' No requisition table is joined here, since no requisition column is selected.
            ' Pedidos is still required in effect by the Tipo_ped filter.
            sql.AppendLine(" FROM ItensCotServ_temp
                                       LEFT JOIN Pedidos
                                              ON   Pedidos.Empresa_ped = ItensCotServ_temp.Empresa_ServTemp
                                              AND  Pedidos.Obra_ped = ItensCotServ_temp.Obra_ServTemp
                                              AND  Pedidos.Cod_ped = ItensCotServ_temp.NumPedido_ServTemp
                                       LEFT JOIN Composicoes
                                              ON   Composicoes.Cod_comp = ItensCotServ_temp.Serv_ServTemp
                                       INNER JOIN Empresas
                                              ON   Empresas.Codigo_emp = ItensCotServ_temp.Empresa_ServTemp
                                       INNER JOIN Obras
                                              ON   Obras.Empresa_obr = ItensCotServ_temp.Empresa_ServTemp
                                              AND  Obras.Cod_obr = ItensCotServ_temp.Obra_ServTemp
                                       LEFT JOIN Cidades
                                              ON   Cidades.Num_cid = Obras.NumCid_obr")

            ' Unlike the per-item query, dataExpiracao does not add this join, because the grouped
            ' EXPIRADO never reads AprovacaoPedServ.
            If Trim(usuariosAprovacao) <> "" Or periodoAprovacao <> "" Then
                ' Only rows with an approval date are kept, limited to the works in empresaObra,
                ' with quotes doubled.
                sql.AppendLine("   LEFT JOIN (
                                                   SELECT s.Empresa_ApPedS, s.Obra_ApPedS, s.Serv_ApPedS, s.NumPedido_ApPedS 
                                                         FROM aprovacaopedserv AS s 
                                                   INNER JOIN (SELECT * FROM fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',')) AS EmpObr 
                                                         ON s.Empresa_ApPedS = empresa 
                                                         AND s.Obra_ApPedS = obra 
                                                   WHERE DataAprov_ApPedS IS NOT NULL")

                ' usuariosAprovacao must already be a list valid inside IN(...), since it is
                ' inserted as given.
                sql.AppendLine(If(usuariosAprovacao <> "", "AND s.UsrAprov_ApPedS IN(" & usuariosAprovacao & ") ", " "))
                ' periodoAprovacao must be a complete predicate tail that follows the column name,
                ' including its operator.
                sql.AppendLine(If(periodoAprovacao <> "", " AND s.DataAprov_ApPedS " & periodoAprovacao, ""))

                ' One row per order item means SUM does not count an item's quantity once per
                ' approval record.
                sql.AppendLine("GROUP BY s.Empresa_ApPedS, s.Obra_ApPedS, s.Serv_ApPedS, s.NumPedido_ApPedS
                                                   ) As AprovacaoPedServ
                                                      ON  AprovacaoPedServ.Empresa_ApPedS = ItensCotServ_temp.Empresa_ServTemp
                                                      AND AprovacaoPedServ.Obra_ApPedS = ItensCotServ_temp.Obra_ServTemp
                                                      AND AprovacaoPedServ.Serv_ApPedS = ItensCotServ_temp.Serv_ServTemp
                                                      AND AprovacaoPedServ.NumPedido_ApPedS = ItensCotServ_temp.NumPedido_ServTemp
                                                     ")
            End If

            ' Restricts the groups to items whose keys appear in the pending list.
            If Trim(listaPedidosPendentes) <> "" Then

                ' Duplicate keys are removed, so repeated entries do not inflate the summed
                ' quantities.
                sql.AppendLine("  INNER JOIN (
                                          SELECT Empresa, obra,Pedido,ItemPedido FROM dbo.fn_ListChaveAprovacaoPedido('" & Replace(listaPedidosPendentes, "'", "''") & "', ',')
                                          GROUP BY Empresa, obra,Pedido,ItemPedido
                                          ) As PedidosPendentes 
                                             ON  PedidosPendentes.Empresa = ItensCotServ_temp.Empresa_ServTemp 
                                             AND PedidosPendentes.obra = ItensCotServ_temp.Obra_ServTemp 
                                             AND PedidosPendentes.ItemPedido = ItensCotServ_temp.Serv_ServTemp 
                                             AND PedidosPendentes.Pedido = ItensCotServ_temp.NumPedido_ServTemp ")

            End If


            ' The company/works filter is added only when no approval filter or pending list
            ' narrows the rows.
            If Trim(usuariosAprovacao) = "" And Trim(periodoAprovacao) = "" And Trim(listaPedidosPendentes) = "" Then

                ' Items whose company and works pair is not in the parsed empresaObra list are
                ' dropped before grouping.
                sql.AppendLine(" INNER JOIN ( 
                                             SELECT * FROM fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',')
                                            ) As EmpObras
                                                 ON  EmpObras.Empresa = ItensCotServ_temp.Empresa_Servtemp 
                                                 AND EmpObras.Obra = ItensCotServ_temp.Obra_ServTemp ")

            End If

            ' Same agreement resolution as in the per-item query; its EmAcordo_acsuf result is one
            ' of the grouping columns below.
            sql.AppendLine("OUTER APPLY (SELECT acsu.UF_acsuf,acsu.CodServ_acsuf,
                                               CASE 
						                                    WHEN acsu.EmAcordo_acsuf = 2 THEN COALESCE(RegrasAcordo.EmAcordo, 0)
		                                             ELSE acsu.EmAcordo_acsuf
                                               END AS EmAcordo_acsuf 
                                        FROM AcordoCorporativoServicosUF acsu 
				                                 OUTER APPLY (SELECT acs.CodServ_acs, ac.UFEntrega_ac , 1 As EmAcordo
								                                   FROM AcordoCorporativoServicos acs
									                                 INNER JOIN AcordoCorporativo ac 
										                                 ON ac.Num_ac = acs.NumAc_acs 
											                                 AND ac.Confirmado_ac = 1  
											                                 AND ac.UFEntrega_ac = Obras.Uf_obr 
											                                 WHERE NOT EXISTS (
																                                 SELECT 1
																                                 FROM AcordoCorporativoServicos acs2
																                                 INNER JOIN AcordoCorporativo ac2
																	                                 ON ac2.Num_ac = acs2.NumAc_acs
																	                                 AND ac2.Confirmado_ac = 1
																	                                 AND ac2.UFEntrega_ac = Obras.Uf_obr 
																                                 INNER JOIN AcordoCorporativoObrasExcluidas acoe
																	                                 ON ac2.Num_ac = acoe.NumAc_acoe
									                                                                           AND acoe.Empresa_acoe = ItensCotServ_temp.Empresa_ServTemp
									                                                                           AND acoe.Obra_acoe = ItensCotServ_temp.Obra_ServTemp
																                                 WHERE acs2.CodServ_acs = acs.CodServ_acs
																										     AND acs.Num_acs = acs2.Num_acs
															                                    )
												                                 AND acs.CodServ_acs= ItensCotServ_temp.Serv_ServTemp
												                                 GROUP BY acs.CodServ_acs, ac.UFEntrega_ac) AS RegrasAcordo 					
                                         WHERE  acsu.UF_acsuf =  Obras.Uf_obr
                                                 AND acsu.CodServ_acsuf = ItensCotServ_temp.Serv_ServTemp) As AcordoCorporativoServicosUF")


            ' Same row filters and tipoPedido precondition as the per-item query. They apply
            ' before grouping, so excluded items never add to the sums.
            sql.AppendLine(String.Format("WHERE  ItensCotServ_temp.Cotacao_ServTemp IS NULL
                                    AND ItensCotServ_temp.Excluido_Servtemp = 0 
                                    AND ItensCotServ_temp.Estagio_ServTemp <> 7
                                    AND ItensCotServ_temp.Cotada_ServTemp <> 2
                                    AND Tipo_ped IN ({0}) ", tipoPedido))
            ' Only items with an approval row for the given users or period remain.
            If Trim(usuariosAprovacao) <> "" Or periodoAprovacao <> "" Then
                'Somente mostra os pedidos que existam registros na tabela AprovacaoPedServ, ou seja, somente pedidos que eu gerei.
                sql.AppendLine("AND AprovacaoPedServ.Empresa_ApPedS IS NOT NULL")
            End If

            ' This lists every non-aggregated column of the select list, including Cid_obr and
            ' Desc_cid used by the Desc_cid CASE. Adding a plain column above requires adding it
            ' here as well. No ORDER BY is emitted, so row order is not fixed.
            sql.AppendLine(" GROUP BY
                                        ItensCotServ_temp.Empresa_ServTemp,
                                        ItensCotServ_temp.Obra_ServTemp,
                                        ItensCotServ_temp.Serv_ServTemp,
                                        ItensCotServ_temp.Unid_ServTemp,
                                        ItensCotServ_temp.MesPl_ServTemp,
                                        ItensCotServ_temp.Origem_ServTemp,
                                        Composicoes.Descr_comp,
                                        Empresas.Desc_emp,
                                        Obras.Descr_obr,
                                        Obras.Uf_obr,
                                        Obras.Cid_obr,
                                        Cidades.Desc_cid,
                                        AcordoCorporativoServicosUF.EmAcordo_acsuf")

            If agruparDataInicioServ Then
                ' The leading comma is required because this follows EmAcordo_acsuf.
                sql.AppendLine(",ItensCotServ_temp.DtInicio_ServTemp")
            End If

            ' Only the SQL text is returned; nothing runs against the database here.
            Return sql.ToString

        Catch ex As Exception
            'Repassar a exceção.
            Throw
        End Try

    End Function

End Class
