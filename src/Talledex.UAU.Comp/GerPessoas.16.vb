' Builds the SQL for a customer's units, unit history, custom unit fields and customer blocks,
' then either returns the text or loads it through the repository objects' loadDefaultView.
' BuscarUnidadesCliente, BuscarBloqueioDoCliente and BuscarCobrancaVendaCliente only return SQL
' text. ConsultarUnidadesCliente runs the unit query for one person, and
' ConsultarCamposPersonalizadosUnidadesCliente later fills the InfoPersonalizacoes column that
' this query leaves as ''. Integer arguments are placed into the SQL text as they are, and string
' arguments have their single quotes doubled. Every Catch rethrows the exception unchanged.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerPessoas

    ''' <summary>
    ''' Returns SQL text and does not run it. The text is a UNION ALL of two branches: units reached
    ''' through sale items, and units tied to an owner in UnidadeProprietario that are not sold.
    ''' When codigoPessoa is 0 or less, no person filter is added, so every sale and every owner row
    ''' is read. codigoObra is applied only together with a codigoEmpresa above 0.
    ''' </summary>
    Public Function BuscarUnidadesCliente(ByVal codigoPessoa As Integer, ByVal limpar As Boolean, Optional ByVal codigoEmpresa As Integer = 0, Optional ByVal codigoObra As String = "") As String
        Try

            Dim sql As New StringBuilder

            ' The outer TodasUnidades wrapper lets one WHERE and one ORDER BY cover both branches.
            ' A UNION takes its column names from the first SELECT, so the outer clauses use
            ' first-branch names such as Empresa_itv, even for owner rows.
            sql.AppendLine(" SELECT * FROM ( ")
            sql.AppendLine("    SELECT * FROM ( ")
            sql.AppendLine("        SELECT Itensvenda.Empresa_itv, ItensVenda.NumVend_Itv, ItensVenda.Obra_Itv, ItensVenda.Produto_Itv, ItensVenda.CodPerson_Itv, ItensVenda.PrecoProc_Itv, ")
            sql.AppendLine("        ItensVenda.Qtde_Itv, ItensVenda.Contrato_Itv, ItensVenda.Item_Itv, ItensVenda.ValComissaoDir_Itv, ItensVenda.PorcentComissao_itv, ")
            sql.AppendLine("        ItensVenda.PorcentItem_itv, ItensVenda.UnicoItemDimob_itv, ")
            sql.AppendLine("        Identificador_unid, DataEntregaChaves_unid, DataEntrega_obe, DataCessao_Ven, '' AS InfoPersonalizacoes, Descr_obr, Desc_emp, Status_Ven, Data_Ven, ValorTot_Ven, Cliente_Ven, nome_pes, ")
            sql.AppendLine("          Descricao_psc , anexos_unid, Cod_obe, Empresa_unid, Obra_unid, NumObe_unid, Vendas.StatusEscritura_Ven, Vendas.StatusCobranca_Ven,UnidadePer.Vendido_unid, ")
            ' Maps Vendido_unid codes 0 to 10 to labels. Code 1 becomes 'Locada' when
            ' TipoContrato_udt is 1 or 2, and 'Vendida' otherwise, including when no
            ' UnidadeDetalhe row exists. Any other code gives NULL because the CASE has no ELSE.
            ' The same block appears in the second branch and must stay identical.
            sql.AppendLine("          CASE WHEN UnidadePer.Vendido_unid = 0 THEN 'Disponível' ")
            sql.AppendLine("              WHEN UnidadePer.Vendido_unid = 1 THEN  CASE WHEN UnidadeDetalhe.TipoContrato_udt IN(1,2) THEN  'Locada' ELSE  'Vendida' END ")
            sql.AppendLine("              WHEN UnidadePer.Vendido_unid = 2 THEN 'Reservado' ")
            sql.AppendLine("              WHEN UnidadePer.Vendido_unid = 3 THEN 'Proposta' ")
            sql.AppendLine("              WHEN UnidadePer.Vendido_unid = 4 THEN 'Quitado' ")
            sql.AppendLine("              WHEN UnidadePer.Vendido_unid = 5 THEN 'Escriturado' ")
            sql.AppendLine("              WHEN UnidadePer.Vendido_unid = 6 THEN 'Em venda' ")
            sql.AppendLine("              WHEN UnidadePer.Vendido_unid = 7 THEN 'Suspenso' ")
            sql.AppendLine("              WHEN UnidadePer.Vendido_unid = 8 THEN 'Fora de venda' ")
            sql.AppendLine("              WHEN UnidadePer.Vendido_unid = 9 THEN 'Em acerto' ")
            sql.AppendLine("              WHEN UnidadePer.Vendido_unid = 10 THEN 'Dação' ")
            sql.AppendLine("          END  AS Descr_status, ")
            sql.AppendLine("          CASE ")
            ' Only a stored value of exactly 1 gives '1 - Sim'. NULL and every other value fall to
            ' '0 - Não'.
            sql.AppendLine("              WHEN UnidadePer.UnidadeVendidaDacao_unid = 1 THEN '1 - Sim'")
            sql.AppendLine("              ELSE '0 - Não'")
            sql.AppendLine("          END AS UnidadeVendidaDacao_unid")
            sql.AppendLine("        FROM PrdSrv WITH(NOLOCK) ")
            sql.AppendLine("        LEFT JOIN UnidadePer WITH(NOLOCK) ")
            sql.AppendLine("           ON UnidadePer.Prod_unid = PrdSrv.NumProd_psc ")
            sql.AppendLine("        LEFT JOIN ObraBlocoEtapa WITH(NOLOCK) ")
            sql.AppendLine("           ON ObraBlocoEtapa.Empresa_obe = UnidadePer.Empresa_unid ")
            sql.AppendLine("          AND ObraBlocoEtapa.Obra_obe = UnidadePer.Obra_unid ")
            sql.AppendLine("          AND ObraBlocoEtapa.Num_obe = UnidadePer.NumObe_unid ")
            ' UNION (not UNION ALL) merges current and received sale items and drops identical
            ' rows. SELECT * relies on both tables having the same column count and compatible
            ' types in the same order. The alias ItensVenda lets the rest of the query use one
            ' table name for both sources.
            sql.AppendLine("        INNER JOIN ( ")
            sql.AppendLine("                    SELECT * FROM ItensVenda WITH(NOLOCK) ")
            sql.AppendLine("                    UNION ")
            sql.AppendLine("                    SELECT * FROM ItensRecebidas WITH(NOLOCK) ")
            sql.AppendLine("         ) AS ItensVenda ")
            sql.AppendLine("           ON UnidadePer.Empresa_unid = ItensVenda.Empresa_itv ")
            sql.AppendLine("          AND UnidadePer.Prod_unid = ItensVenda.Produto_Itv ")
            sql.AppendLine("          AND UnidadePer.NumPer_unid = ItensVenda.CodPerson_Itv ")
            ' Current and received sales are merged the same way. The VendasRecebidas columns take
            ' the Vendas names (Empresa_ven, Num_Ven, ...) because they come second in the UNION.
            sql.AppendLine("        INNER JOIN ( ")
            sql.AppendLine("                    SELECT Empresa_ven, Obra_Ven, Num_Ven, Cliente_Ven, Status_Ven, Data_Ven, ValorTot_Ven, StatusEscritura_Ven, StatusCobranca_Ven, DataCessao_Ven FROM Vendas WITH(NOLOCK) ")
            sql.AppendLine("                    UNION ")
            sql.AppendLine("                    SELECT Empresa_vrec, Obra_VRec, Num_VRec, Cliente_VRec, Status_VRec, Data_VRec, ValorTot_VRec, StatusEscritura_VRec, StatusCobranca_VRec, DataCessao_Vrec FROM VendasRecebidas WITH(NOLOCK) ")
            sql.AppendLine("         ) AS Vendas ")
            sql.AppendLine("           ON ItensVenda.Empresa_itv = Vendas.Empresa_ven ")
            sql.AppendLine("          AND ItensVenda.Obra_Itv = Vendas.Obra_Ven ")
            sql.AppendLine("          AND ItensVenda.NumVend_Itv = Vendas.Num_Ven ")
            ' Limits sales to those with a matching client link. GROUP BY reduces the link rows to
            ' one per sale key, so a sale with several client rows does not repeat its item rows
            ' in the join.
            sql.AppendLine("        INNER JOIN ( ")
            sql.AppendLine("                    SELECT Empresa_cven, Obra_CVen, Num_CVen ")
            sql.AppendLine("                    FROM VendaClientes WITH(NOLOCK) ")
            ' The person filter is placed before GROUP BY, as SQL syntax requires. It only keeps
            ' link rows with Tipo_Cven = 0 for this person; with no person given, every sale that
            ' has any link row passes.
            If (codigoPessoa > 0) Then
                sql.AppendLine("                    WHERE Tipo_Cven = 0 ")
                sql.AppendLine($"                      AND Cliente_CVen = { codigoPessoa }")
            End If
            sql.AppendLine("                    GROUP BY Empresa_cven, Obra_CVen, Num_CVen ")
            sql.AppendLine("                    UNION ")
            sql.AppendLine("                    SELECT Empresa_vrc, Obra_Vrc,Num_Vrc  ")
            sql.AppendLine("                    FROM VendaRecClientes WITH(NOLOCK) ")
            If (codigoPessoa > 0) Then
                sql.AppendLine("                    WHERE Tipo_Vrc = 0 ")
                sql.AppendLine($"                      AND Cliente_Vrc = { codigoPessoa }")
            End If
            sql.AppendLine("                    GROUP BY Empresa_vrc, Obra_Vrc,Num_Vrc ")
            sql.AppendLine("         ) AS VendaClientes ")
            sql.AppendLine("           ON Vendas.Empresa_ven = VendaClientes.Empresa_cven ")
            sql.AppendLine("          AND Vendas.Obra_Ven = VendaClientes.Obra_CVen ")
            sql.AppendLine("          AND Vendas.Num_Ven = VendaClientes.Num_CVen ")
            ' Pessoas is joined on the sale's Cliente_Ven, not on the link row. So nome_pes is the
            ' sale's main client, who may differ from codigoPessoa when that person matched
            ' through VendaClientes.
            sql.AppendLine("        INNER JOIN Pessoas WITH(NOLOCK) ")
            sql.AppendLine("           ON Vendas.Cliente_Ven = Pessoas.cod_pes ")
            sql.AppendLine("        INNER JOIN Obras WITH(NOLOCK) ")
            sql.AppendLine("           ON ItensVenda.Obra_Itv = Obras.Cod_obr ")
            sql.AppendLine("          AND ItensVenda.Empresa_itv = Obras.empresa_obr ")
            sql.AppendLine("        INNER JOIN Empresas WITH(NOLOCK) ")
            sql.AppendLine("          ON Empresas.Codigo_emp = Obras.Empresa_obr ")
            sql.AppendLine("        LEFT JOIN UnidadeDetalhe WITH(NOLOCK) ")
            sql.AppendLine("           ON UnidadeDetalhe.Empresa_udt = UnidadePer.Empresa_unid ")
            sql.AppendLine("          AND UnidadeDetalhe.Prod_udt = UnidadePer.Prod_unid ")
            sql.AppendLine("          AND UnidadeDetalhe.NumPer_udt = UnidadePer.NumPer_unid ")
            sql.AppendLine("     ) AS TodosItens ")
            sql.AppendLine("    WHERE TodosItens.CodPerson_Itv > -1 ")
            sql.AppendLine("    UNION ALL ")
            ' Owner branch. The sale-only columns are NULL literals. Each position must match the
            ' first branch's column at the same position, because UNION ALL pairs columns by
            ' position. For example, cod_obr fills the column named Obra_unid and Empresa_unp
            ' fills Empresa_unid.
            sql.AppendLine("    SELECT Empresa_unid, null AS NumVend_ltv, Obra_unid, Prod_unid, NumPer_unid, ")
            ' The price comes from ValPreco_unid for contract types 1, 2, 4 and 5, and for type 0
            ' when the status is 10. Otherwise it is PorcentPr_Unid percent of the current
            ' category price, rounded to 2 places. For example, 50 and 200000 give 100000.00. With
            ' no UnidadeDetalhe row the type is NULL and the ELSE applies, and with no TabValMin
            ' row that gives NULL.
            sql.AppendLine("        CASE   WHEN UnidadeDetalhe.TipoContrato_udt IN (1, 2, 4, 5) ")
            sql.AppendLine("        THEN UnidadePer.ValPreco_unid ")
            sql.AppendLine("           WHEN UnidadeDetalhe.TipoContrato_udt = 0 AND UnidadePer.Vendido_unid = 10 THEN UnidadePer.ValPreco_unid ")
            sql.AppendLine("        ELSE ROUND((UnidadePer.PorcentPr_Unid / 100 * TabValMin.Valor_cpp), 2) END AS ValPreco_unid, ")
            sql.AppendLine("        Qtde_unid, null AS Contrato_ltv, null AS Item_ltv, null AS ValComissaoDir_ltv, null AS PorcentComissao_ltv, ")
            sql.AppendLine("        null AS porcentitem_ltv, null AS UnicoItemDimob_itv, Identificador_unid,  DataEntregaChaves_unid, DataEntrega_obe, NULL as DataCessao_Ven, '' AS InfoPersonalizacoes, Descr_obr, Desc_emp, null AS Satus_Ven, null AS Data_Ven, null AS ValorTot_Ven, ")
            sql.AppendLine("        cod_pes, nome_pes, Descricao_psc, anexos_unid, Cod_obe, Empresa_unp, cod_obr, NumObe_unid, null AS statusEcritura_Ven, ")
            sql.AppendLine("        null AS StatusCobranca_Ven, Vendido_unid, ")
            sql.AppendLine("        CASE WHEN UnidadePer.Vendido_unid = 0 THEN 'Disponível' ")
            sql.AppendLine("            WHEN UnidadePer.Vendido_unid = 1 THEN  CASE WHEN UnidadeDetalhe.TipoContrato_udt IN(1,2) THEN  'Locada' ELSE  'Vendida' END ")
            sql.AppendLine("            WHEN UnidadePer.Vendido_unid = 2 THEN 'Reservado' ")
            sql.AppendLine("            WHEN UnidadePer.Vendido_unid = 3 THEN 'Proposta' ")
            sql.AppendLine("            WHEN UnidadePer.Vendido_unid = 4 THEN 'Quitado' ")
            sql.AppendLine("            WHEN UnidadePer.Vendido_unid = 5 THEN 'Escriturado' ")
            sql.AppendLine("            WHEN UnidadePer.Vendido_unid = 6 THEN 'Em venda' ")
            sql.AppendLine("            WHEN UnidadePer.Vendido_unid = 7 THEN 'Suspenso' ")
            sql.AppendLine("            WHEN UnidadePer.Vendido_unid = 8 THEN 'Fora de venda' ")
            sql.AppendLine("            WHEN UnidadePer.Vendido_unid = 9 THEN 'Em acerto' ")
            sql.AppendLine("            WHEN UnidadePer.Vendido_unid = 10 THEN 'Dação' ")
            sql.AppendLine("        END  AS Descr_status, ")
            sql.AppendLine("        CASE ")
            sql.AppendLine("            WHEN UnidadePer.UnidadeVendidaDacao_unid = 1 THEN '1 - Sim'")
            sql.AppendLine("            ELSE '0 - Não'")
            sql.AppendLine("        END AS UnidadeVendidaDacao_unid")
            sql.AppendLine("    FROM PrdSrv WITH(NOLOCK) ")
            sql.AppendLine("    INNER JOIN UnidadePer WITH(NOLOCK) ")
            sql.AppendLine("       ON UnidadePer.Prod_unid = PrdSrv.NumProd_psc ")
            sql.AppendLine("    LEFT JOIN ObraBlocoEtapa WITH(NOLOCK) ")
            sql.AppendLine("       ON ObraBlocoEtapa.Empresa_obe = UnidadePer.Empresa_unid ")
            sql.AppendLine("      AND ObraBlocoEtapa.Obra_obe = UnidadePer.Obra_unid ")
            sql.AppendLine("      AND ObraBlocoEtapa.Num_obe = UnidadePer.NumObe_unid ")
            sql.AppendLine("    INNER JOIN UnidadeProprietario ")
            sql.AppendLine("       ON UnidadePer.Empresa_unid = UnidadeProprietario.Empresa_unp ")
            sql.AppendLine("      AND UnidadePer.Prod_unid = UnidadeProprietario.Prod_unp ")
            sql.AppendLine("      AND UnidadePer.NumPer_unid = UnidadeProprietario.NumPer_unp ")
            sql.AppendLine("    INNER JOIN Pessoas WITH(NOLOCK) ")
            sql.AppendLine("       ON UnidadeProprietario.CodPes_unp = Pessoas.cod_pes ")
            sql.AppendLine("    INNER JOIN Obras WITH(NOLOCK) ")
            sql.AppendLine("       ON UnidadePer.Obra_unid = Obras.Cod_obr ")
            sql.AppendLine("      AND UnidadePer.Empresa_unid = Obras.empresa_obr ")
            sql.AppendLine("     INNER JOIN Empresas WITH(NOLOCK) ")
            sql.AppendLine("        ON Empresas.Codigo_emp = Obras.Empresa_obr  ")
            sql.AppendLine("    LEFT JOIN UnidadeDetalhe WITH(NOLOCK) ")
            sql.AppendLine("       ON UnidadeDetalhe.Empresa_udt = UnidadePer.Empresa_unid ")
            sql.AppendLine("      AND UnidadeDetalhe.Prod_udt = UnidadePer.Prod_unid ")
            sql.AppendLine("      AND UnidadeDetalhe.NumPer_udt = UnidadePer.NumPer_unid ")
            ' TabValMin keeps a price-category row only if its Data_cpp equals the latest date on
            ' or before GETDATE() for the same Codigo_cpp, NumProd_cpp and Empresa_cpp.
            ' Future-dated rows never equal that maximum, so they drop out. Two rows sharing the
            ' latest date both survive and would repeat the unit row.
            sql.AppendLine("    LEFT JOIN ( ")
            sql.AppendLine("       SELECT Empresa_cpp, Codigo_cpp, NumProd_cpp, Valor_cpp, Data_cpp ")
            sql.AppendLine("       FROM CategoriasPrecoProd ")
            sql.AppendLine("       WHERE EXISTS ( SELECT Codigo_cpp FROM CategoriasPrecoProd AS CatPre ")
            sql.AppendLine("                     WHERE (CatPre.Data_cpp <= GetDate()) ")
            sql.AppendLine("                         AND CategoriasPrecoProd.Codigo_cpp = CatPre.Codigo_cpp ")
            sql.AppendLine("                         AND CategoriasPrecoProd.NumProd_cpp = CatPre.NumProd_cpp ")
            sql.AppendLine("                         AND CategoriasPrecoProd.Empresa_cpp = CatPre.Empresa_cpp ")
            sql.AppendLine("                      GROUP BY Codigo_cpp ")
            sql.AppendLine("                      HAVING Max(Data_cpp) = CategoriasPrecoProd.Data_cpp)) AS TabValMin ")
            sql.AppendLine("       ON UnidadePer.codigo_unid = TabValMin.codigo_cpp ")
            sql.AppendLine("      AND UnidadePer.Prod_unid = TabValMin.NumProd_cpp ")
            sql.AppendLine("      AND UnidadePer.Empresa_unid = TabValMin.Empresa_cpp ")

            ' Only statuses 0, 2, 3, 7, 8 and 10 appear in the owner branch. Units with any other
            ' status are reached only through the sale branch.
            sql.AppendLine("    WHERE UnidadePer.Vendido_unid IN (0,2,3,7,8,10) ")
            ' Here the person filter matches the owner in UnidadeProprietario rather than a sale
            ' client.
            If (codigoPessoa > 0) Then
                sql.AppendLine($"      AND Pessoas.cod_pes = { codigoPessoa }")
            End If
            sql.AppendLine("    ) AS TodasUnidades ")
            ' Empresa_itv is the first-branch column name; owner rows carry Empresa_unid in that
            ' position, so the filter covers both branches. Obra_unid holds Obra_unid in sale rows
            ' and cod_obr in owner rows.
            If (codigoEmpresa > 0) Then
                sql.AppendLine($" WHERE  TodasUnidades.Empresa_itv = { codigoEmpresa }")

                If (codigoObra <> "") Then
                    sql.AppendLine($"    AND TodasUnidades.Obra_unid = '{ Replace(codigoObra, "'", "''") }'")
                End If
            End If
            ' limpar appends an always-false predicate, so the query returns its columns with no
            ' rows. It uses AND when a WHERE was already written (codigoEmpresa > 0) and WHERE
            ' otherwise. For example, codigoEmpresa = 0 with limpar = True adds " WHERE 0=1 ".
            If limpar Then
                sql.AppendLine(If(codigoEmpresa > 0, "    AND 0=1 ", " WHERE 0=1 "))
            End If

            ' Owner rows have a NULL NumVend_Itv. SQL Server sorts NULLs first in ascending order,
            ' so within a product they come before the sale rows.
            sql.AppendLine(" ORDER BY  TodasUnidades.Produto_Itv,Todasunidades.NumVend_Itv, TodasUnidades.CodPerson_Itv ")

            Return sql.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the unit query for one person with no company or work filter and with rows kept (limpar
    ''' = False). A code of 0 or less returns units for every person.
    ''' </summary>
    Public Function ConsultarUnidadesCliente(ByVal codigo As Integer) As PrdSrv
        Dim vendas As New PrdSrv

        Try
            vendas.loadDefaultView(BuscarUnidadesCliente(codigo, False))

            Return vendas
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns one row per sale and Tipo 0 client link, limited to sales whose company and work are
    ''' linked to the given user in ObrUsr. Each row also carries the sale's unit identifiers in a
    ''' single text column. Only Vendas and ItensVenda are read, not the received tables used by
    ''' BuscarUnidadesCliente.
    ''' </summary>
    Public Function ConsultarUnidadesTitular(ByVal usuario As String) As Repositorio.PrdSrv
        Dim prdsrv As New PrdSrv
        Dim sql As New StringBuilder

        Try
            ' FOR XML PATH('') joins one ' | '-prefixed piece per sale item into a single string.
            ' STUFF at position 2 with length 1 then removes the first '|'. For pieces A and B, '
            ' | A | B' becomes '  A | B'.
            sql.AppendLine("SELECT VendaClientes.Cliente_CVen, p.nome_pes, v.Empresa_ven, v.obra_ven, v.Num_Ven, p.Email_pes, Identificador = STUFF( ")
            sql.AppendLine("                         ( ")
            sql.AppendLine("                             SELECT ' | ' + CASE  ")
            ' Item rows with CodPerson_Itv = -1 show '[Sem personalização]'. A blank identifier
            ' shows '[Sem identificador]'. A NULL identifier makes the trimmed comparison unknown,
            ' falls to the inner ELSE, and ISNULL then gives the same label.
            sql.AppendLine("                                                 WHEN IV.CodPerson_Itv = -1 THEN '[Sem personalização]' ")
            sql.AppendLine("                                                 ELSE  ")
            sql.AppendLine("                                                    CASE WHEN RTRIM(LTRIM(Identificador_unid)) = '' THEN '[Sem identificador]' ")
            sql.AppendLine("                                                    ELSE ISNULL(Identificador_unid, '[Sem identificador]') END ")
            sql.AppendLine("                                            END ")
            sql.AppendLine("                             FROM   ( ")
            sql.AppendLine("                                        SELECT Empresa_itv, ")
            sql.AppendLine("                                               NumVend_Itv, ")
            sql.AppendLine("                                               Obra_Itv, ")
            sql.AppendLine("                                               Produto_Itv, ")
            sql.AppendLine("                                               CodPerson_Itv ")
            sql.AppendLine("                                        FROM   ItensVenda                                          ")
            sql.AppendLine("                                    ) AS IV ")
            sql.AppendLine("                                    LEFT JOIN UnidadePer UP ")
            sql.AppendLine("                                         ON  IV.Empresa_itv = UP.Empresa_unid ")
            sql.AppendLine("                                         AND IV.Produto_Itv = UP.Prod_unid ")
            sql.AppendLine("                                         AND IV.CodPerson_Itv = UP.NumPer_unid ")
            sql.AppendLine("                             WHERE  IV.Empresa_itv = v.empresa_ven ")
            sql.AppendLine("                                    AND IV.NumVend_Itv = v.Num_Ven ")
            sql.AppendLine("                                    AND IV.Obra_Itv = v.obra_ven  ")
            sql.AppendLine("                                        FOR XML PATH('') ")
            sql.AppendLine("                         ), ")
            sql.AppendLine("                         2, ")
            sql.AppendLine("                         1, ")
            sql.AppendLine("                         '' ")
            sql.AppendLine("                     ) ")
            sql.AppendLine("  FROM Vendas AS v ")
            sql.AppendLine("  INNER JOIN VendaClientes ")
            sql.AppendLine("    ON  VendaClientes.Num_CVen = v.Num_Ven ")
            sql.AppendLine("    AND VendaClientes.Empresa_cven = v.Empresa_ven ")
            sql.AppendLine("    AND VendaClientes.Obra_CVen = v.Obra_Ven ")
            sql.AppendLine("    AND VendaClientes.Tipo_Cven = 0 ")
            sql.AppendLine("  INNER JOIN Pessoas AS p ")
            sql.AppendLine("    ON p.cod_pes = VendaClientes.Cliente_CVen ")
            ' The ObrUsr join acts as the user filter. A user with no linked works gets no rows.
            sql.AppendLine("  INNER JOIN ObrUsr ")
            sql.AppendLine("    ON  v.Empresa_ven = ObrUsr.Emp_uo ")
            sql.AppendLine("    AND v.Obra_Ven = ObrUsr.Obr_uo ")
            sql.AppendLine($"    AND ObrUsr.Usr_uo = '{ Replace(usuario, "'", "''") }' ")

            prdsrv.loadDefaultView(sql.ToString)

            Return prdsrv
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns every Prospect row with no filter, renaming the columns to Codigo, Nome, CPF and
    ''' Email.
    ''' </summary>
    Public Function ConsultarListaTitularesProposta() As PrdSrv
        Dim prdsrv As New PrdSrv
        Dim sql As New StringBuilder

        Try
            sql.AppendLine("Select CodPes_ppt As Codigo, Nome_ppt As Nome, CPF_ppt AS CPF, Email_ppt AS Email ")
            sql.AppendLine("FROM Prospect ")

            prdsrv.loadDefaultView(sql.ToString)
            Return prdsrv
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a single T-SQL batch that lists a unit's history newest first. It combines status
    ''' changes from HistStatusPerson with cancelled sales from VendaHist whose TipoMnt_vhist is 0,
    ''' 2 or 8. Cancellations are given status 11, outside the 0–10 codes labelled in
    ''' BuscarUnidadesCliente.
    ''' </summary>
    Public Function ConsultarHistoricoUnidadeCliente(ByVal empresa As Short, ByVal produto As Integer, ByVal personalizaco As Integer) As VendaHist
        Dim sql As New StringBuilder
        Dim vendas As New VendaHist

        Try
            ' The arguments are declared once as variables so both branches of the UNION ALL
            ' filter on the same values. The Short empresa is widened to INT.
            sql.AppendLine($"DECLARE @Produto INT; SET @Produto = { produto }")
            sql.AppendLine($"DECLARE @Personalizacao INT; SET @Personalizacao = { personalizaco }")
            sql.AppendLine($"DECLARE @Empresa INT; SET @Empresa = { empresa }")
            sql.AppendLine("SELECT * FROM ( ")
            sql.AppendLine("    SELECT HistStatusPerson.UltStatus_hst, HistStatusPerson.DtAlt_hst, HistStatusPerson.Login_hst, HistStatusPerson.Obs_hst, ")
            sql.AppendLine("            NULL  AS CodCliente, NULL  AS Cliente, NULL  AS Venda ")
            sql.AppendLine("    FROM HistStatusPerson ")
            sql.AppendLine("   WHERE Empresa_hst = @Empresa AND NumProd_hst = @Produto AND NumPer_hst = @Personalizacao ")
            sql.AppendLine("UNION ALL ")
            ' The second branch takes the first branch's column names, so DataCad_vhist is
            ' returned as DtAlt_hst and UsrCad_vhist as Login_hst. A non-NULL NumNovaVend_vhist
            ' marks the cancellation as done through a transfer of rights.
            sql.AppendLine("SELECT 11 AS UltStatus_hst, VendaHist.DataCad_vhist, VendaHist.UsrCad_vhist, CASE  WHEN NumNovaVend_vhist IS NOT NULL  ")
            sql.AppendLine("        THEN 'Venda cancelada via cessão de direito' ELSE 'Venda cancelada' END AS Obs_hst,  ")
            sql.AppendLine("        Cliente_vhist  AS CodCliente, nome_pes AS Cliente, VendaHist.NumVend_vhist AS Venda ")
            sql.AppendLine("FROM  VendaHist ")
            ' A history row is kept only if one of its items matches the product, personalization
            ' and company. Each matching item row yields its own result row.
            sql.AppendLine("     INNER JOIN ItensVendaHist ")
            sql.AppendLine("        ON  ItensVendaHist.NumVhist_Itvh = VendaHist.Num_vhist ")
            sql.AppendLine("        AND ItensVendaHist.NumVend_Itvh = VendaHist.NumVend_vhist ")
            sql.AppendLine("        AND ItensVendaHist.Obra_Itvh = VendaHist.Obra_vhist ")
            sql.AppendLine("        AND ItensVendaHist.Empresa_Itvh = VendaHist.Empresa_vhist  ")
            sql.AppendLine("    INNER JOIN Pessoas ")
            sql.AppendLine("        ON  VendaHist.Cliente_vhist = Pessoas.cod_pes ")
            sql.AppendLine("    WHERE  TipoMnt_vhist IN (0, 2, 8) ")
            sql.AppendLine("        AND ItensVendaHist.NumProdPsc_itvh = @Produto ")
            sql.AppendLine("        AND ItensVendaHist.CodPerson_Itvh = @Personalizacao ")
            sql.AppendLine("        AND ItensVendaHist.Empresa_itvh  = @Empresa ")
            sql.AppendLine("  ) AS HistoricoUnidades   ")
            ' When two entries share a date, the higher status comes first, so a cancellation (11)
            ' precedes any status change recorded at the same moment.
            sql.AppendLine(" ORDER BY  HistoricoUnidades.DtAlt_hst DESC, HistoricoUnidades.UltStatus_hst DESC ")

            vendas.loadDefaultView(sql.ToString)

            Return vendas
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fills the InfoPersonalizacoes column of the given table for rows with this company and
    ''' product. Each field of the unit is rendered as 'description: value', joined by ' | '. The
    ''' table object is changed in place. When no custom fields are defined, nothing is queried and
    ''' the table is left as it was.
    ''' </summary>
    Public Sub ConsultarCamposPersonalizadosUnidadesCliente(ByRef unidades As DataTable, ByVal produto As Integer, ByVal empresa As Integer)
        Dim campos As New Repositorio.CampoPer
        Dim sqlCampos As New StringBuilder
        Dim sqlUnidades As New StringBuilder
        Dim campoPer As New GerPersonalizacoes
        Dim rstCampos As UAUADODB.Recordset = New UAUADODB.Recordset

        Try
            rstCampos = campoPer.ConsultarCamposPersonalizados(empresa, produto)

            If (Not rstCampos.EOF) Then
                Do While (Not rstCampos.EOF)
                    ' The field description becomes a quoted literal with single quotes doubled.
                    ' Campo_cper is placed unquoted, so it is read as a UnidadePer column name.
                    ' ISNULL turns a missing value into an empty string, so one NULL field does
                    ' not blank the whole text.
                    sqlCampos.Append($"'{Replace(Trim(rstCampos.Fields("Desc_cper").Value), "'", "''")}' + ': ' + ISNULL({ rstCampos.Fields("Campo_cper").Value }, '') + ' | ' + ")
                    rstCampos.MoveNext()
                Loop

                ' Each piece ends with " + ' | ' + ". Removing the last 10 characters drops the
                ' trailing separator and keeps one space. For example, fields A (col1) and B
                ' (col2) give "'A' + ': ' + ISNULL(col1, '') + ' | ' + 'B' + ': ' + ISNULL(col2,
                ' '') ".
                sqlCampos.Remove(sqlCampos.Length - 10, 10)

                sqlUnidades.Append("SELECT NumPer_unid, ").Append(sqlCampos).Append(" AS InfoPersonalizacoes ")
                sqlUnidades.Append($" FROM   UnidadePer WHERE  Empresa_unid = { empresa } AND Prod_unid = { produto } AND NumPer_unid IN (")

                ' The IN list is built from the CodPerson_Itv values of matching table rows. A
                ' unit that appears in several rows is listed several times, which does not change
                ' the SQL result.
                For Each row As DataRow In unidades.Select($"Empresa_itv = { empresa } AND Produto_Itv = { produto }")
                    sqlUnidades.Append($"{ row("CodPerson_Itv") },")
                Next

                ' Drops the comma after the last value before closing the list.
                sqlUnidades.Remove(sqlUnidades.Length - 1, 1)
                sqlUnidades.Append(")")

                campos.loadDefaultView(sqlUnidades.ToString)

                ' Each returned unit writes its text into every table row with the same company,
                ' product and personalization. Several sale rows for one unit therefore all
                ' receive the same text. The column exists because BuscarUnidadesCliente selects
                ' '' AS InfoPersonalizacoes.
                Do While (Not campos.DefaultView.EOF)
                    For Each row As DataRow In unidades.Select($"Empresa_itv = { empresa } AND Produto_Itv = { produto } AND CodPerson_Itv = { campos.DefaultView.Fields("NumPer_unid").Value }")
                        row("InfoPersonalizacoes") = campos.DefaultView.Fields("InfoPersonalizacoes").Value
                    Next

                    campos.MoveNext()
                Loop

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region "Controle de Bloqueio Cliente"
    ''' <summary>
    ''' Returns SQL listing active occurrences (Status_ocv = 0) that have at least one restriction.
    ''' condicao is inserted after WHERE as given and must be a complete predicate on these tables.
    ''' The result has four columns in the same order as BuscarCobrancaVendaCliente, with Tipo 0
    ''' here and 1 there.
    ''' </summary>
    Public Function BuscarBloqueioDoCliente(ByVal limpar As Boolean, ByVal condicao As String) As String
        Try

            Dim sqlBloqueios As New StringBuilder

            sqlBloqueios.AppendLine(" SELECT DISTINCT Num_oco, Descr_oco, ")
            sqlBloqueios.AppendLine("     CASE ")
            ' The origin comes from the NumDoc_Ocv prefix. Any other prefix yields NULL.
            sqlBloqueios.AppendLine("         WHEN NumDoc_Ocv LIKE 'VENDAS%' THEN 'Venda' ")
            sqlBloqueios.AppendLine("         WHEN NumDoc_Ocv LIKE 'PARCVENDA%' THEN 'Parcela' ")
            sqlBloqueios.AppendLine("         WHEN NumDoc_Ocv LIKE 'PESSOAS%' THEN 'Pessoa' ")
            sqlBloqueios.AppendLine("     END [OrigemBloqueio], 0 as Tipo ")
            sqlBloqueios.AppendLine(" FROM OcorrenciaVinculo ")
            sqlBloqueios.AppendLine("     INNER JOIN Ocorrencia ")
            sqlBloqueios.AppendLine("        ON Num_oco = OcorrenciaVinculo.NumOco_ocv ")
            ' The inner joins through OcorrenciaRestVinc drop occurrences that have no
            ' restriction. DISTINCT removes the repeats that several links or restrictions would
            ' otherwise produce.
            sqlBloqueios.AppendLine("     INNER JOIN OcorrenciaRestVinc ")
            sqlBloqueios.AppendLine("        ON NumOco_orv = Ocorrencia.Num_oco ")
            sqlBloqueios.AppendLine("     INNER JOIN OcorrenciaRestricao ")
            sqlBloqueios.AppendLine("        ON Num_ocr = OcorrenciaRestVinc.NumOcr_orv ")
            sqlBloqueios.AppendLine($" WHERE {condicao}")
            sqlBloqueios.AppendLine("    AND OcorrenciaVinculo.Status_ocv = 0 ")

            ' As in BuscarUnidadesCliente, limpar keeps the column layout and returns no rows.
            ' Here AND is always correct because a WHERE was already written.
            If limpar Then sqlBloqueios.AppendLine("    AND 0=1 ")

            Return sqlBloqueios.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns SQL listing the collection statuses whose code appears in a sale's
    ''' StatusCobranca_Ven text. condicao is appended after WHERE as given and has no limpar option.
    ''' Its column references must use the union's names (Empresa_ven, Obra_Ven, Num_Ven), since the
    ''' received-sales columns are renamed to those.
    ''' </summary>
    Public Function BuscarCobrancaVendaCliente(ByVal condicao As String) As String
        Dim sqlBloqueios As New StringBuilder

        Try
            sqlBloqueios.AppendLine("SELECT DISTINCT Codigo_stc, StatusCobranca.Desc_stc, 'Venda' AS OrigemBloqueio, 1 AS Tipo ")
            sqlBloqueios.AppendLine("FROM StatusCobranca ")
            sqlBloqueios.AppendLine("INNER JOIN ( ")
            sqlBloqueios.AppendLine("    SELECT Vendas.Empresa_ven, Vendas.Obra_Ven, Vendas.Num_Ven, Vendas.StatusCobranca_Ven ")
            sqlBloqueios.AppendLine("    FROM   Vendas  ")
            sqlBloqueios.AppendLine("    UNION ")
            sqlBloqueios.AppendLine("    SELECT Empresa_vrec, Obra_VRec, Num_VRec, StatusCobranca_VRec ")
            sqlBloqueios.AppendLine("    FROM   VendasRecebidas ")
            sqlBloqueios.AppendLine("    ) VendasCliente ")
            ' Codes are matched only when they sit between hyphens. For example, '-3-15-' matches
            ' codes 3 and 15 but not 1 or 5, because the pattern '%-5-%' needs a hyphen right
            ' before the 5.
            sqlBloqueios.AppendLine("ON  VendasCliente.StatusCobranca_Ven LIKE '%-' + CAST(Codigo_stc AS VARCHAR) + '-%'")
            sqlBloqueios.Append("WHERE ").AppendLine(condicao)

            Return sqlBloqueios.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
