' Looks up a service description in one of three tables and builds SQL Server query text for
' material order items that are still waiting to be quoted. The description lookup runs its
' queries through repository objects and falls back to the compositions table. The two builder
' methods only return SQL strings and never execute them. Both assemble the same sequence of
' blocks: select list, an EXPIRADO column, a join chain, optional approval and pending-order
' joins, a works-scope join, a corporate-agreement OUTER APPLY, and WHERE filters. The second
' method adds SUM and GROUP BY so that items collapse per company, works, input and unit.
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Transactions
Imports Talledex.UAU.DAL.Library
Imports Talledex.Utils
Imports Talledex.UAU.Seguranca

Partial Public Class GerItensPedidos

    ''' <summary>
    ''' origemServico 1 searches Planilha and 2 searches PlanTotal, both by company, works and
    ''' service. Any other value skips straight to Composicoes, which is also the fallback when the
    ''' first search loads no row. The result is never Nothing: when no table has the code, the
    ''' fixed text "Registro não encontrado" is returned, so callers that test for a miss must
    ''' compare against that exact string.
    ''' </summary>
    Public Function ConsultarDescricaoServicoPorOrigem(origemServico As Integer, codigoServico As String, Optional codigoObra As String = "", Optional codigoEmpresa As Integer = 0) As String

        ' All three repository objects are created up front, although at most two of them are
        ' queried on any call.
        Dim composicoes As New Composicoes
        Dim planilha As New Planilha
        Dim planilhaTotais As New PlanTotal
        Try

            'Se o código de serviço for numérico e maior do que o arquivo de cadastro de composições está vazio,
            'vamos buscar a descrição do serviço no planilhão
            If origemServico = 1 Then

                With planilha
                    ' Distinct collapses repeated lines of the same service into one description.
                    ' If the service has several different descriptions, only the current row's
                    ' value is returned.
                    .Query.Distinct = True
                    .Query.AddResultColumn("Descr_pla")
                    ' codigoEmpresa defaults to 0, so a call without a company only matches rows
                    ' stored with company 0.
                    .Where.Empresa_pla.Value = codigoEmpresa
                    ' Values go into Where already wrapped in apostrophes, with embedded
                    ' apostrophes doubled. For example, works AB'1 becomes 'AB''1'.
                    .Where.Obra_pla.Value = "'" & Replace(codigoObra, "'", "''") & "'"
                    .Where.Serv_pla.Value = "'" & Replace(codigoServico, "'", "''") & "'"
                    .Query.Load()
                    If .RowCount > 0 Then
                        Return .Descr_pla
                    End If
                End With

            ElseIf origemServico = 2 Then

                With planilhaTotais
                    .Query.Distinct = True
                    .Query.AddResultColumn("Descr_plt")
                    .Where.Empresa_plt.Value = codigoEmpresa
                    .Where.Obra_plt.Value = "'" & Replace(codigoObra, "'", "''") & "'"
                    .Where.Serv_plt.Value = "'" & Replace(codigoServico, "'", "''") & "'"
                    .Query.Load()
                    If .RowCount > 0 Then
                        Return .Descr_plt
                    End If
                End With

            End If


            'Se for literal ou se não tiver achado a descrição no planilhão, então vamos buscar no arquivo de cadastro de composições
            With composicoes
                ' The compositions fallback filters on the service code only, so company and works
                ' play no part here.
                .Query.AddResultColumn("Descr_comp")
                .Where.Cod_comp.Value = "'" & Replace(codigoServico, "'", "''") & "'"
                .Query.Load()
                If .RowCount > 0 Then
                    Return .Descr_comp
                Else
                    ' Both "not found in the spreadsheet" and an unknown origin end up here, so
                    ' the sentinel text gives no hint of which table was tried.
                    Return "Registro não encontrado"
                End If
            End With

        Catch ex As Exception
            ' Bare Throw rethrows with the original stack trace, so callers see exactly the
            ' repository's exception.
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Returns the query text for individual items awaiting quotation. tipoPedido is placed
    ''' unquoted inside IN(...), so it must already be a comma-separated list, e.g. "1,2".
    ''' usuariosAprovacao is likewise inserted raw into IN(...). periodoAprovacao is appended
    ''' directly after the approval-date column, so it must start with its own operator, e.g.
    ''' BETWEEN ... AND .... Every appended block must keep the SELECT, FROM, WHERE, ORDER BY
    ''' sequence.
    ''' </summary>
    Public Function ConsultarItensPedidoDeMaterialPorObraACotar _
                        (ByVal empresaObra As String,
                         ByVal tipoPedido As String,
                         Optional ByVal usuariosAprovacao As String = "",
                         Optional ByVal periodoAprovacao As String = "",
                         Optional ByVal categoria As String = "",
                         Optional listaPedidosPendentes As String = "",
                         Optional dataExpiracao As String = "",
                         Optional ByVal blnExtrapolados As Boolean = False,
                         Optional ByVal SelecionouTodasObras As Boolean = False,
                         Optional ByVal blnOrderBy As Boolean = True) As String

        ' The query is built top to bottom. Each select block ends with a comma, and the EXPIRADO
        ' column is the last select item, which is why it carries no trailing comma.
        Dim sql As New System.Text.StringBuilder

        Try
            ' DataAlt drops the time by converting to style 103 text (dd/mm/yyyy) and back.
            ' VlTotal rounds quantity times budget price to 2 places, e.g. 3 × 12.345 = 37.035
            ' becomes 37.04.
            sql.AppendLine("SELECT ItensCot_temp.*,
                               CONVERT(DATETIME,CONVERT(VARCHAR(10), DataAlt_temp, 103),103) As DataAlt,
                               CONVERT(varchar,DataAlt_temp,108) As HoraAlt,
                               ROUND((QtdeCot_temp * PrecoOrc_temp), 2) As VlTotal,")

            ' HoraPedido keeps only hh:mi:ss through style 108. These Pedidos columns come from a
            ' LEFT JOIN, so they are NULL for items without a matching order.
            sql.AppendLine("      Pedidos.CasaDecQtde_Ped,
                                       Pedidos.CasaDecPreco_Ped,
                                       Pedidos.Quem_ped,
                                       Pedidos.DtPedido_ped,
                                       Pedidos.ObsPedido_ped,
                                       Pedidos.Tipo_ped,
                                       CONVERT(DATETIME,CONVERT(VARCHAR(10), Pedidos.DtPedido_ped, 103),103) As DtPedido,
                                       CONVERT(varchar,DtPedido_Ped,108) As HoraPedido,")

            'UP(V3000-10995)
            sql.AppendLine("      InsumosGeral.Descr_ins,
                                        InsumosGeral.Anexos_ins,")

            sql.AppendLine("       CategoriasDeInsumo.Desc_cger,")
            sql.AppendLine("       Empresas.Desc_emp,")
            sql.AppendLine("       Obras.Descr_obr,
                                        Obras.Uf_obr,
                                        CASE WHEN Desc_cid Is NULL THEN cid_obr ELSE desc_cid END As Desc_cid,")

            'UP(C2000-20499) PS - Acordos Corporativos (Ap6)
            sql.AppendLine("COALESCE(AcordoCorporativoInsumosUF.EmAcordo_aciuf, 0) As UtilizaEmAcordo,")

            'V3000-11477-INICIO
            If dataExpiracao <> "" Then

                ' The day count is fetched only when a reference date was passed, so without
                ' dataExpiracao no lookup happens.
                Dim daysExpirate = RetornarDiasExpiracaoPedido()


                ' Zero or a negative count disables expiry, and every row then gets the constant
                ' 'NAO'.
                If daysExpirate > 0 Then

                    ' This CASE references the AprovacaopedMat alias, which exists only because
                    ' the approval join below is also added whenever dataExpiracao is not empty;
                    ' changing one condition requires changing the other. Items with an approval
                    ' are never expired. Otherwise the order date, with its time dropped, plus the
                    ' day count is compared with the reference date sent as MM/dd/yyyy. With 10
                    ' days, an order on day D and a reference of D+12 gives D+10 < D+12, so 'SIM';
                    ' a reference of D+10 is not strictly greater, so 'NAO'. CDate reads
                    ' dataExpiracao using the current culture.
                    sql.AppendLine("CASE WHEN AprovacaopedMat.Empresa_ApPedM Is Not NULL Then 'NAO' ELSE " &
                                   "CASE WHEN CONVERT(DATETIME,CONVERT(VARCHAR(10), Pedidos.DtPedido_ped, 103), 103) " &
                                   " + " & daysExpirate & " < '" & Format(CDate(dataExpiracao), "MM/dd/yyyy") &
                                   "' THEN 'SIM' ELSE 'NAO' END END As EXPIRADO ")
                Else
                    ' Same constant as the no-date branch, so callers always receive an EXPIRADO
                    ' column.
                    sql.AppendLine("'NAO'  As EXPIRADO")
                End If
            Else

                sql.AppendLine("'NAO'  As EXPIRADO")
            End If
            'V3000-11477-FIM

            sql.AppendLine(" FROM ItensCot_temp
                                       LEFT JOIN Pedidos
                                              ON   Pedidos.Empresa_ped = ItensCot_temp.Empresa_temp
                                              AND  Pedidos.Obra_ped = ItensCot_temp.Obra_temp
                                              AND  Pedidos.Cod_ped = ItensCot_temp.NumPedido_temp
                                       LEFT JOIN CategoriasDeInsumo
                                              ON   CategoriasDeInsumo.Codigo_cger = ItensCot_temp.Categ_temp
                                       LEFT JOIN InsumosGeral
                                              ON   InsumosGeral.Cod_ins = ItensCot_temp.Insumo_temp
                                       INNER JOIN Empresas
                                              ON   Empresas.Codigo_emp = ItensCot_temp.Empresa_temp
                                       INNER JOIN Obras
                                              ON   Obras.Empresa_obr = ItensCot_temp.Empresa_temp
                                              AND  Obras.Cod_obr = ItensCot_temp.Obra_temp
                                       LEFT JOIN Cidades
                                              ON   Cidades.Num_cid = Obras.NumCid_obr ")

            'INÍCIO - V3000-8209
            If Trim(usuariosAprovacao) <> "" Or periodoAprovacao <> "" OrElse dataExpiracao <> "" Then
                ' The subquery keeps only approvals that have an approval date and whose
                ' company/works pair appears in the empresaObra list split by fn_ListEmpObr. Its
                ' GROUP BY yields at most one row per item key, so the LEFT JOIN cannot multiply
                ' item rows.
                sql.AppendLine("  LEFT JOIN (
                                      SELECT m.Empresa_ApPedM, m.Obra_ApPedM, m.Insumo_ApPedM, m.ItemPed_ApPedM, m.NumPedido_ApPedM
                                             FROM aprovacaopedMat As m
                                                 INNER JOIN (Select * FROM fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',')) AS EmpObr
                                                        ON m.Empresa_ApPedM = empresa
                                                       AND m.Obra_ApPedM = obra
                                             WHERE DataAprov_ApPedM IS NOT NULL ")

                ' Adds the approver filter, or a blank line when usuariosAprovacao is empty. The
                ' values are used verbatim, so quoting is the caller's job.
                sql.AppendLine(If(usuariosAprovacao <> "", " AND m.UsrAprov_ApPedM IN(" & usuariosAprovacao & ") ", " "))
                ' The period text becomes the rest of the predicate, e.g. appending ">=
                ' '2020-01-01'" to the column name.
                sql.AppendLine(If(periodoAprovacao <> "", " AND m.DataAprov_ApPedM " & periodoAprovacao, " "))

                ' Groups on exactly the five join keys used in the ON clause below.
                sql.AppendLine("        GROUP BY m.Empresa_ApPedM, m.Obra_ApPedM, m.Insumo_ApPedM,m.ItemPed_ApPedM,m.NumPedido_ApPedM")

                sql.AppendLine("       ) As AprovacaopedMat
                                                ON  AprovacaopedMat.Empresa_ApPedM = ItensCot_temp.Empresa_temp
                                                AND AprovacaopedMat.Obra_ApPedM = ItensCot_temp.Obra_temp
                                                AND AprovacaopedMat.Insumo_ApPedM = ItensCot_temp.Insumo_temp
                                                AND AprovacaopedMat.ItemPed_ApPedM = ItensCot_temp.ItemPed_Temp
                                                AND AprovacaopedMat.NumPedido_ApPedM = ItensCot_temp.NumPedido_temp")
            End If
            'FIM - V3000-8209

            'V3000-5639
            'FILTRAR SOMENTE PEDIDOS PENDENTES DE APROVAÇÃO
            If Trim(listaPedidosPendentes) <> "" Then
                ' The INNER JOIN limits rows to keys present in the pending list. The list's
                ' ItemPedido is matched against the item's input code, and Pedido against the
                ' order number.
                sql.AppendLine("  INNER JOIN (
                                          SELECT Empresa, obra,Pedido,ItemPedido FROM dbo.fn_ListChaveAprovacaoPedido('" & Replace(listaPedidosPendentes, "'", "''") & "', ',')
                                          GROUP BY Empresa, obra,Pedido,ItemPedido
                                          ) As PedidosPendentes 
                                             ON  PedidosPendentes.Empresa = ItensCot_temp.Empresa_temp 
                                             AND PedidosPendentes.obra = ItensCot_temp.Obra_temp 
                                             AND PedidosPendentes.ItemPedido = ItensCot_temp.Insumo_temp 
                                             AND PedidosPendentes.Pedido = ItensCot_temp.NumPedido_temp ")
            End If
            'FIM - V3000-5639


            If Trim(usuariosAprovacao) = "" And
                Trim(periodoAprovacao) = "" And
                Trim(listaPedidosPendentes) = "" Then
                'V3000-9068
                If SelecionouTodasObras = True Then 'UP CONTROLE-4447 - para agilizar a carga do grid

                    ' Used only when no approval or pending filter is given. It scopes rows to
                    ' every works linked to the logged-in user in OBRUSR and ignores empresaObra
                    ' entirely. The user name is quoted with its apostrophes doubled.
                    sql.AppendLine(String.Format(" INNER JOIN ( 
                                             SELECT Obr_uo, Emp_uo FROM OBRUSR as EmpObr WHERE Usr_uo = '{0}'
                                            ) As EmpObras
                                                 ON  EmpObras.Emp_uo = ItensCot_temp.Empresa_temp 
                                                 AND EmpObras.Obr_uo = ItensCot_temp.Obra_temp ", Replace(UAU.Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, "'", "''")))
                Else 'PARTE ORIGINAL
                    ' Otherwise rows are limited to the company/works pairs in empresaObra. When
                    ' any approval or pending filter is set, neither scope join is added, and
                    ' scope comes from those filters instead.
                    sql.AppendLine(" INNER JOIN ( 
                                             SELECT * FROM fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',')
                                            ) As EmpObras
                                                 ON  EmpObras.Empresa = ItensCot_temp.Empresa_temp 
                                                 AND EmpObras.Obra = ItensCot_temp.Obra_temp ")

                End If

            End If

            ' Produces the agreement flag for the item's input in the works' state. A stored flag
            ' of 2 is resolved to 1 when a confirmed agreement for that state lists the input and
            ' no exclusion ties that agreement to this company and works; if there is no such
            ' agreement, it becomes 0. Any other stored flag passes through unchanged. OUTER APPLY
            ' keeps items with no flag row, and the select's COALESCE then turns that into 0.
            sql.AppendLine("OUTER APPLY (SELECT aciu.UF_aciuf,aciu.CodIns_aciuf,
                                               CASE 
						                                    WHEN aciu.EmAcordo_aciuf = 2 THEN COALESCE(RegrasAcordo.EmAcordo, 0)
		                                             ELSE aciu.EmAcordo_aciuf 
                                               END AS EmAcordo_aciuf 
                                        FROM AcordoCorporativoInsumosUF aciu
				                                 OUTER APPLY (SELECT aci.CodIns_aci, ac.UFEntrega_ac , 1 As EmAcordo
								                                   FROM AcordoCorporativoInsumos aci
									                                 INNER JOIN AcordoCorporativo ac 
										                                 ON ac.Num_ac = aci.NumAc_aci 
											                                 AND ac.Confirmado_ac = 1  
											                                 AND ac.UFEntrega_ac = Obras.Uf_obr 
											                                 WHERE NOT EXISTS (
																					                                 SELECT 1
																					                                 FROM AcordoCorporativoInsumos aci2
																					                                 INNER JOIN AcordoCorporativo ac2
																					                                 ON ac2.Num_ac = aci2.NumAc_aci
																					                                 AND ac2.Confirmado_ac = 1
																					                                 AND ac2.UFEntrega_ac = Obras.Uf_obr 
																					                                 INNER JOIN AcordoCorporativoObrasExcluidas acoe
																					                                 ON ac2.Num_ac = acoe.NumAc_acoe
                                                                                             AND acoe.Empresa_acoe = ItensCot_temp.Empresa_temp
                                                                                             AND acoe.Obra_acoe =  ItensCot_temp.Obra_temp
																					                                 WHERE aci2.CodIns_aci = aci.CodIns_aci
																								                                  AND aci.Num_aci = aci2.Num_aci
                                                             )
												                                 AND aci.CodIns_aci = ItensCot_temp.Insumo_temp
												                                 GROUP BY aci.CodIns_aci, ac.UFEntrega_ac) AS RegrasAcordo 					
                                         WHERE aciu.UF_aciuf =  Obras.Uf_obr 
                                                 AND aciu.CodIns_aciuf = ItensCot_temp.Insumo_temp) As AcordoCorporativoInsumosUF")

            ' Base filters keep items not yet in a quotation, not deleted, not in stage 6 or 7,
            ' and with Cotada other than 2. Tipo_ped comes from the LEFT JOINed Pedidos, so items
            ' with no matching order fail the IN test and are dropped.
            sql.AppendLine(String.Format("WHERE  ItensCot_temp.Cotacao_temp = 0 
                                    AND ItensCot_temp.Excluido_temp = 0 
                                    AND ItensCot_temp.Estagio_temp NOT IN (6, 7)
                                    AND ItensCot_temp.Cotada_temp <> 2
                                    AND Tipo_ped IN ({0}) ", tipoPedido))

            If Trim(categoria) <> "" Then
                ' Category is compared as quoted text, with apostrophes doubled.
                sql.AppendLine(String.Format("AND ItensCot_temp.Categ_temp = '{0}'", Replace(categoria, "'", "''")))
            End If


            If blnExtrapolados = True Then
                ' ISNULL maps a missing percentage to 0, so both NULL and zero are excluded and
                ' only exceeded items remain.
                sql.AppendLine("AND NOT(ISNULL(PercExtrapolado_temp, 0) IN ('0'))")
            End If

            If Trim(usuariosAprovacao) <> "" Or periodoAprovacao <> "" Then
                ' Turns the approval LEFT JOIN into a filter for approved items only. It is not
                ' applied when only dataExpiracao is set, so expiry checks alone still return
                ' unapproved items.
                sql.AppendLine("AND AprovacaopedMat.Empresa_ApPedM IS NOT NULL")
            End If

            If blnOrderBy Then
                ' Without ORDER BY the text ends at the WHERE clause, so a caller can order it or
                ' wrap it itself.
                sql.AppendLine(" ORDER BY NumPedido_temp DESC")
            End If

            Return sql.ToString

        Catch ex As Exception
            ' Rethrows unchanged; the builder only does string work, so failures here come mostly
            ' from CDate or the day-count lookup.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same filters as the detail builder, but it returns one row per company, works, input and
    ''' unit, optionally split by delivery date, with quantities summed. No ORDER BY is ever added.
    ''' EXPIRADO here checks CONFIRMADO_TEMP, not the approval join, to exempt items.
    ''' </summary>
    Public Function ConsultarItensPedidoDeMaterialPorObraAgrupadosACotar _
                        (ByVal empresaObra As String,
                         ByVal tipoPedido As String,
                         Optional ByVal agruparPorDataEntrega As Boolean = False,
                         Optional ByVal usuariosAprovacao As String = "",
                         Optional ByVal periodoAprovacao As String = "",
                         Optional ByVal categoria As String = "",
                         Optional listaPedidosPendentes As String = "",
                         Optional dataExpiracao As String = "",
                         Optional ByVal blnExtrapolados As Boolean = False,
                         Optional ByVal SelecionouTodasObras As Boolean = False) As String

        Dim sql As New System.Text.StringBuilder

        Try

            ' Quantities are summed across every matching item that shares the group key, whatever
            ' order it came from.
            sql.AppendLine("SELECT ItensCot_temp.Empresa_temp,
                                           ItensCot_temp.Obra_temp,
                                           ItensCot_temp.Insumo_temp,
                                           ItensCot_temp.Unid_temp,
                                           SUM(itenscot_temp.qtdecot_temp) As qtdecot_temp,")

            ' This optional column must stay in step with the matching GROUP BY addition at the
            ' end; adding it in only one place yields invalid SQL.
            If agruparPorDataEntrega Then
                sql.AppendLine("    ItensCot_temp.DtEntrega_temp,")
            End If

            sql.AppendLine("       InsumosGeral.Descr_ins,")
            sql.AppendLine("       Empresas.Desc_emp,")
            sql.AppendLine("       Obras.Descr_obr,
                                        Obras.Uf_obr,
                                        CASE WHEN Desc_cid Is NULL THEN cid_obr ELSE desc_cid END As Desc_cid,")

            'UP(C2000-20499) PS - Acordos Corporativos (Ap6)
            sql.AppendLine("COALESCE(AcordoCorporativoInsumosUF.EmAcordo_aciuf, 0) As UtilizaEmAcordo,")

            If dataExpiracao <> "" Then

                Dim daysExpirate = RetornarDiasExpiracaoPedido()

                If daysExpirate > 0 Then

                    ' MAX works because 'SIM' sorts after 'NAO', so a group is expired if any of
                    ' its items is. For example, items giving 'NAO' and 'SIM' make the group
                    ' 'SIM'. Confirmed items count as 'NAO'.
                    sql.AppendLine("MAX(CASE WHEN CONFIRMADO_TEMP = 1 THEN 'NAO' ELSE " &
                                   "CASE WHEN CONVERT(DATETIME,CONVERT(VARCHAR(10), Pedidos.DtPedido_ped, 103), 103) " &
                                   " + " & daysExpirate & " < '" & Format(CDate(dataExpiracao), "MM/dd/yyyy") &
                                   "' THEN 'SIM' ELSE 'NAO' END END ) As EXPIRADO ")

                Else

                    ' A constant needs no GROUP BY entry, so the unaggregated 'NAO' is valid here.
                    sql.AppendLine("'NAO'  As EXPIRADO")

                End If
            Else

                sql.AppendLine("'NAO'  As EXPIRADO")

            End If


            sql.AppendLine(" FROM ItensCot_temp
                                       LEFT JOIN Pedidos
                                              ON   Pedidos.Empresa_ped = ItensCot_temp.Empresa_temp
                                              AND  Pedidos.Obra_ped = ItensCot_temp.Obra_temp
                                              AND  Pedidos.Cod_ped = ItensCot_temp.NumPedido_temp
                                       LEFT JOIN CategoriasDeInsumo
                                              ON   CategoriasDeInsumo.Codigo_cger = ItensCot_temp.Categ_temp
                                       LEFT JOIN InsumosGeral
                                              ON   InsumosGeral.Cod_ins = ItensCot_temp.Insumo_temp
                                       INNER JOIN Empresas
                                              ON   Empresas.Codigo_emp = ItensCot_temp.Empresa_temp
                                       INNER JOIN Obras
                                              ON   Obras.Empresa_obr = ItensCot_temp.Empresa_temp
                                              AND  Obras.Cod_obr = ItensCot_temp.Obra_temp
                                       LEFT JOIN Cidades
                                              ON   Cidades.Num_cid = Obras.NumCid_obr")

            ' Built exactly as in the detail query. The alias is needed by the approved-only
            ' filter below whenever a user or period is given.
            If Trim(usuariosAprovacao) <> "" Or periodoAprovacao <> "" OrElse dataExpiracao <> "" Then
                sql.AppendLine("  LEFT JOIN (
                                      SELECT m.Empresa_ApPedM, m.Obra_ApPedM, m.Insumo_ApPedM, m.ItemPed_ApPedM, m.NumPedido_ApPedM
                                             FROM aprovacaopedMat As m
                                                 INNER JOIN (Select * FROM fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',')) AS EmpObr
                                                        ON m.Empresa_ApPedM = empresa
                                                       AND m.Obra_ApPedM = obra
                                             WHERE DataAprov_ApPedM IS NOT NULL ")

                sql.AppendLine(If(usuariosAprovacao <> "", " AND m.UsrAprov_ApPedM IN(" & usuariosAprovacao & ") ", " "))
                sql.AppendLine(If(periodoAprovacao <> "", " AND m.DataAprov_ApPedM " & periodoAprovacao, " "))

                sql.AppendLine("        GROUP BY m.Empresa_ApPedM, m.Obra_ApPedM, m.Insumo_ApPedM,m.ItemPed_ApPedM,m.NumPedido_ApPedM")

                sql.AppendLine("       ) As AprovacaopedMat
                                                ON  AprovacaopedMat.Empresa_ApPedM = ItensCot_temp.Empresa_temp
                                                AND AprovacaopedMat.Obra_ApPedM = ItensCot_temp.Obra_temp
                                                AND AprovacaopedMat.Insumo_ApPedM = ItensCot_temp.Insumo_temp
                                                AND AprovacaopedMat.ItemPed_ApPedM = ItensCot_temp.ItemPed_Temp
                                                AND AprovacaopedMat.NumPedido_ApPedM = ItensCot_temp.NumPedido_temp")
            End If

            'V3000-5639
            'FILTRAR SOMENTE PEDIDOS PENDENTES DE APROVAÇÃO
            If Trim(listaPedidosPendentes) <> "" Then
                ' Pending-list restriction, matched on company, works, order number and input code
                ' just as in the detail query.
                sql.AppendLine("  INNER JOIN (
                                          SELECT Empresa, obra,Pedido,ItemPedido FROM dbo.fn_ListChaveAprovacaoPedido('" & Replace(listaPedidosPendentes, "'", "''") & "', ',')
                                          GROUP BY Empresa, obra,Pedido,ItemPedido
                                          ) As PedidosPendentes 
                                             ON  PedidosPendentes.Empresa = ItensCot_temp.Empresa_temp 
                                             AND PedidosPendentes.obra = ItensCot_temp.Obra_temp 
                                             AND PedidosPendentes.ItemPedido = ItensCot_temp.Insumo_temp 
                                             AND PedidosPendentes.Pedido = ItensCot_temp.NumPedido_temp ")
            End If
            'FIM - V3000-5639


            If Trim(usuariosAprovacao) = "" And
                Trim(periodoAprovacao) = "" And
                Trim(listaPedidosPendentes) = "" Then
                'V3000-9068
                If SelecionouTodasObras = True Then 'UP CONTROLE-4447 - para agilizar a carga do grid

                    ' Current-user scope via OBRUSR, used only when no approval or pending filter
                    ' is set.
                    sql.AppendLine(String.Format(" INNER JOIN ( 
                                             SELECT Obr_uo, Emp_uo FROM OBRUSR as EmpObr WHERE Usr_uo = '{0}'
                                            ) As EmpObras
                                                 ON  EmpObras.Emp_uo = ItensCot_temp.Empresa_temp 
                                                 AND EmpObras.Obr_uo = ItensCot_temp.Obra_temp ", Replace(UAU.Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, "'", "''")))
                Else 'PARTE ORIGINAL
                    ' Scope from the empresaObra pairs, used when not all works are selected.
                    sql.AppendLine(" INNER JOIN ( 
                                             SELECT * FROM fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',')
                                            ) As EmpObras
                                                 ON  EmpObras.Empresa = ItensCot_temp.Empresa_temp 
                                                 AND EmpObras.Obra = ItensCot_temp.Obra_temp ")

                End If
            End If

            'UP(C2000-20499) PS - Acordos Corporativos (Ap6)
            sql.AppendLine("OUTER APPLY (SELECT aciu.UF_aciuf,aciu.CodIns_aciuf,
                                               CASE 
						                                    WHEN aciu.EmAcordo_aciuf = 2 THEN COALESCE(RegrasAcordo.EmAcordo, 0)
		                                             ELSE aciu.EmAcordo_aciuf 
                                               END AS EmAcordo_aciuf 
                                        FROM AcordoCorporativoInsumosUF aciu
				                                 OUTER APPLY (SELECT aci.CodIns_aci, ac.UFEntrega_ac , 1 As EmAcordo
								                                   FROM AcordoCorporativoInsumos aci
									                                 INNER JOIN AcordoCorporativo ac 
										                                 ON ac.Num_ac = aci.NumAc_aci 
											                                 AND ac.Confirmado_ac = 1  
											                                 AND ac.UFEntrega_ac = Obras.Uf_obr 
											                                 WHERE NOT EXISTS (
																					                                 SELECT 1
																					                                 FROM AcordoCorporativoInsumos aci2
																					                                 INNER JOIN AcordoCorporativo ac2
																					                                 ON ac2.Num_ac = aci2.NumAc_aci
																					                                 AND ac2.Confirmado_ac = 1
																					                                 AND ac2.UFEntrega_ac = Obras.Uf_obr 
																					                                 INNER JOIN AcordoCorporativoObrasExcluidas acoe
																					                                 ON ac2.Num_ac = acoe.NumAc_acoe
                                                                                             AND acoe.Empresa_acoe = ItensCot_temp.Empresa_temp
                                                                                             AND acoe.Obra_acoe =  ItensCot_temp.Obra_temp
																					                                 WHERE aci2.CodIns_aci = aci.CodIns_aci
																								                                     AND aci.Num_aci = aci2.Num_aci
                                                             )
												                                 AND aci.CodIns_aci = ItensCot_temp.Insumo_temp
												                                 GROUP BY aci.CodIns_aci, ac.UFEntrega_ac) AS RegrasAcordo 					
                                         WHERE aciu.UF_aciuf =  Obras.Uf_obr 
                                                 AND aciu.CodIns_aciuf = ItensCot_temp.Insumo_temp) As AcordoCorporativoInsumosUF")

            ' Base filters are identical to the detail query, including the Tipo_ped test that
            ' drops items without an order.
            sql.AppendLine(String.Format("WHERE  ItensCot_temp.Cotacao_temp = 0 
                                    AND ItensCot_temp.Excluido_temp = 0 
                                    AND ItensCot_temp.Estagio_temp NOT IN (6, 7)
                                    AND ItensCot_temp.Cotada_temp <> 2
                                    AND Tipo_ped IN ({0}) ", tipoPedido))

            ' Optional category filter, applied before grouping.
            If Trim(categoria) <> "" Then
                sql.AppendLine(String.Format("AND ItensCot_temp.Categ_temp = '{0}'", Replace(categoria, "'", "''")))
            End If

            If blnExtrapolados = True Then
                ' A NULL percentage makes the comparison unknown, so NULLs are excluded as well as
                ' zeros. The effect matches the ISNULL form in the detail query.
                sql.AppendLine(" AND PercExtrapolado_temp <> 0")
            End If

            If Trim(usuariosAprovacao) <> "" Or periodoAprovacao <> "" Then
                ' Restricts to items with a dated approval, applied before grouping.
                sql.AppendLine("AND AprovacaopedMat.Empresa_ApPedM IS NOT NULL")
            End If

            ' Every non-aggregated select column must appear here. Obras.Cid_obr and
            ' Cidades.Desc_cid cover the Desc_cid CASE, and EmAcordo_aciuf covers the COALESCE.
            ' Any new plain select column must also be added to this list.
            sql.AppendLine(" GROUP BY
                                   ItensCot_temp.Empresa_temp,
                                   ItensCot_temp.Obra_temp,
                                   ItensCot_temp.Insumo_temp,
                                   ItensCot_temp.Unid_temp,
                                   InsumosGeral.Descr_ins,
                                   Empresas.Desc_emp,
                                   Obras.Descr_obr,
                                   Obras.Uf_obr,
                                   Obras.Cid_obr,
                                   Cidades.Desc_cid,
                                   AcordoCorporativoInsumosUF.EmAcordo_aciuf")


            ' The leading comma appends delivery date after the last group column, matching the
            ' optional select column added above.
            If agruparPorDataEntrega Then
                sql.AppendLine(",ItensCot_temp.DtEntrega_temp ")
            End If

            Return sql.ToString

        Catch ex As Exception
            ' Rethrows with the original stack trace and adds no handling.
            Throw
        End Try

    End Function

End Class
