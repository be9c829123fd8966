' Builds SQL text for purchase-order, order-link and input queries, has model objects (Pedidos,
' ItemPedSI, ItensCot_temp, GerInsumosGeral, GerPlanejamento) run it, and returns their results.
' Callers pass a company number, a site code and pre-formatted key or number lists, which are
' spliced into the SQL with String.Format; only the site code has its single quotes doubled. Two
' lookup tables convert order-type codes to a second numbering or to a label.
' ConsultarInsumosPlanejamento chooses one of two planning queries and then edits the returned
' recordset in place. ValidarPlanejamentoDisponivel splits order links into a quantity group and a
' budget group, validates each through its own method, and merges the shortfall lists; the methods
' here keep no state between calls.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp.SiPendente
Imports UAUADODB

Partial Public Class GerPedidos

#Region "Validar SI Frete"
    ''' <summary>
    ''' Conulta pedidos de frete contido nos pedidos enviados no planejamento.
    ''' </summary>
    ''' <param name="empresa">Código da empresa.</param>
    ''' <param name="obra">Código da obra.</param>
    ''' <param name="chavePlanejamento">Chave do planejamento.</param>
    ''' <returns>Model com os dados dos pedidos.</returns>
    ''' <remarks>Somente será retornado os pedidos de frete que não possuirem insumos vinculados.</remarks>
    Public Function ConsultarPedidosFreteRequisicaoSemVinculo(ByVal empresa As Short,
                                                              ByVal obra As String,
                                                              ByVal chavePlanejamento As String) As Pedidos

        ' Model object whose loadDefaultView runs the SQL and keeps the resulting rows, so the
        ' same instance is returned to the caller.
        Dim pedido As New Pedidos

        Try

            ' OUTER APPLY looks for ItemPedSi rows that belong to the order itself, and the final
            ' IS NULL keeps only orders with none. CROSS APPLY then requires at least one purchase
            ' requisition that names this order in NumPedFrete_ReqComp and whose own order has a
            ' link key in the list. chavePlanejamento is inserted raw, so it must already be a
            ' comma-separated list of quoted SQL strings. Each string is the separator-free
            ' concatenation of company, site, product, contract, item, service and linked input,
            ' e.g. 1, 'OB01', 3, 12, '01', 'S1', 'I2' gives '1OB0131201S1I2'.
            pedido.loadDefaultView(String.Format("  SELECT P.*
                                          FROM Pedidos  AS p
                                           OUTER APPLY(SELECT DISTINCT ItemPedSi.Empresa_pedsi,
					                                          ItemPedSi.Obra_pedsi,
					                                          ItemPedSi.NumPedido_pedsi
				                                         FROM ItemPedSi
				                                        WHERE p.Empresa_ped = Empresa_pedsi
				                                          AND p.Obra_ped = Obra_pedsi
                                                   AND p.cod_ped = NumPedido_pedsi) AS ItemPedSiFrete
                                        CROSS APPLY(SELECT DISTINCT RequisicaoCompra.Empresa_ReqComp,
				                                           RequisicaoCompra.Obra_ReqComp,
				                                           RequisicaoCompra.Num_ReqComp
                                                      FROM RequisicaoCompra
                                                INNER JOIN ItemPedSi AS si
                                                       ON  Empresa_ReqComp = si.Empresa_pedsi
                                                       AND Obra_ReqComp = si.Obra_pedsi
                                                       AND NumPed_ReqComp = si.NumPedido_pedsi
                                                       AND CAST(si.Empresa_pedsi AS VARCHAR) + si.Obra_pedsi + CAST(si.Produto_pedsi AS VARCHAR) + CAST(si.Contrato_pedsi AS VARCHAR) + si.Item_pedsi + si.Servico_pedsi + si.InsVinc_pedsi IN ({0})
                                                     WHERE NumPedFrete_ReqComp = p.cod_ped
                                                       AND Empresa_ReqComp = p.Empresa_ped
                                                       AND Obra_ReqComp = P.Obra_ped) AS Req
                                        WHERE p.Empresa_ped = {1}
                                          AND p.Obra_ped = '{2}'
                                          AND Tipo_ped = 2
                                          AND ItemPedSiFrete.Empresa_pedsi IS NULL", chavePlanejamento, empresa, Replace(obra, "'", "''")))

            ' The CROSS APPLY yields one row per distinct matching requisition, so an order
            ' referenced by two requisitions comes back twice.
            Return pedido
        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace, so this Catch leaves the
            ' exception unchanged.
            Throw
        End Try

    End Function

#End Region



#Region "GerenciarPedidosComDescricaoItem"

    ''' <summary>
    ''' Conulta pedidos originados a partir de requisições que foram vinculadas aos itens em um planejamento.
    ''' </summary>
    ''' <param name="empresa">Código da empresa.</param>
    ''' <param name="obra">Código da obra.</param>
    ''' <param name="chavePlanejamento">Chave do planejamento.</param>
    ''' <returns>Model com os dados dos pedidos.</returns>
    Public Function ConsultarPedidosDeRequisicoesPorPlanejamento(ByVal empresa As Short,
                                                                 ByVal obra As String,
                                                                 ByVal chavePlanejamento As String) As Pedidos

        Dim pedido As New Pedidos

        Try

            ' Keeps orders with Tipo_ped 8 that have at least one ItemPedSi link of their own
            ' whose concatenated key is in chavePlanejamento, using the same key layout and
            ' quoting rules as the freight query above. The applied columns are the order's own
            ' key columns and are DISTINCT, so each order appears at most once.
            pedido.loadDefaultView(String.Format("SELECT P.* 
                               FROM Pedidos AS p
                       CROSS APPLY(SELECT DISTINCT ItemPedSi.Empresa_pedsi, ItemPedSi.Obra_pedsi, ItemPedSi.NumPedido_pedsi
  	                                 FROM ItemPedSi
  	                                WHERE p.Empresa_ped = Empresa_pedsi
  	                                  AND p.Obra_ped = Obra_pedsi
  	                                  AND p.cod_ped = NumPedido_pedsi
  	                                  AND CAST(Empresa_pedsi AS VARCHAR) + ItemPedSi.Obra_pedsi + CAST(ItemPedSi.Produto_pedsi AS VARCHAR) + CAST(ItemPedSi.Contrato_pedsi AS VARCHAR) + ItemPedSi.Item_pedsi + ItemPedSi.Servico_pedsi + ItemPedSi.InsVinc_pedsi IN ({0})
                                     ) AS ItemPedSi
                              WHERE p.Empresa_ped = {1}
                              AND p.Obra_ped = '{2}' 
                              AND Tipo_ped = 8 ", chavePlanejamento, empresa, Replace(obra, "'", "''")))

            Return pedido
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Conulta pedidos que estão contidos nos pedidos enviados no planejamento
    ''' </summary>
    ''' <param name="empresa">Código da empresa</param>
    ''' <param name="obra">Código da obra</param>
    ''' <param name="pedidos">Pedidos que estão sendo utilizados no planejamento</param>
    ''' <returns>Model com os dados dos pedidos dentro do planejamento</returns>
    Public Function ConsultarPedidosPorPedidos(ByVal empresa As Short,
                                               ByVal obra As String,
                                               ByVal pedidos As String) As Pedidos

        Dim pedido As New Pedidos

        Try

            ' pedidos is inserted raw inside IN (...), so it must be a comma-separated list of
            ' order numbers that SQL Server accepts. An empty string gives IN (), which SQL Server
            ' rejects, so callers need at least one number.
            pedido.loadDefaultView(String.Format("SELECT P.* 
                                    FROM Pedidos AS p                    
                                   WHERE p.Empresa_ped = {0}
                                     AND p.Obra_ped = '{1}' 
                                     AND p.cod_ped IN ({2}) ", empresa, Replace(obra, "'", "''"), pedidos))

            Return pedido
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consulta vinculos dos itens de pedido 
    ''' </summary>
    ''' <param name="empresa">Código da empresa</param>
    ''' <param name="obra">Código da obra</param>
    ''' <param name="pedidos">Pedidos que estão sendo utilizados no planejamento</param>
    ''' <returns>Model com os vinculos para o planejamento</returns>
    Public Function ConsultarVinculosPorPedidos(ByVal empresa As Short,
                                                ByVal obra As String,
                                                ByVal pedidos As String) As ItemPedSI

        Dim vinculo As New ItemPedSI

        Try

            ' Returns every link row for the listed orders in this company and site. It takes the
            ' same raw pedidos list as ConsultarPedidosPorPedidos, so both results can be matched
            ' on order number.
            vinculo.loadDefaultView(String.Format("SELECT * 
                                        FROM ItemPedSI AS ips
                                       WHERE ips.Empresa_pedsi = {0}
                                         AND ips.Obra_pedsi = '{1}'
                                         AND ips.NumPedido_pedsi IN({2})", empresa, Replace(obra, "'", "''"), pedidos))

            Return vinculo
        Catch ex As Exception
            Throw
        End Try

    End Function


#End Region

#Region "Conversores"

    ''' <summary>
    ''' Maps an order-type code to a second numbering. Codes 0 to 4 map to themselves, and the later
    ''' codes shift down because 5, 8 and 14 are absent. For example, 9 maps to 7 and 16 maps to 13.
    ''' Any code outside the table, including 5, 8, 14, negatives and values above 16, makes the
    ''' dictionary indexer throw KeyNotFoundException, which is rethrown.
    ''' </summary>
    Public Function DeParaPedidoCotacao(ByVal tipoPedido As Integer) As Integer
        Try
            ' The table is rebuilt on every call; it is small, so lookups stay cheap.
            Dim idsConversaoPedido As New Dictionary(Of Integer, Integer) From {
                {0, 0},
                {1, 1},
                {2, 2},
                {3, 3},
                {4, 4},
                {6, 5},  ' 5 n existe mais.
                {7, 6},
                {9, 7},
                {10, 8},
                {11, 9},
                {12, 10},
                {13, 11},
                {15, 12},
                {16, 13}
            }

            Return idsConversaoPedido(tipoPedido)
        Catch ex As Exception

            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the label for an order-type code. Keys run from 0 to 16 except 14, which throws
    ''' KeyNotFoundException. This table has keys 5 and 8, which DeParaPedidoCotacao rejects, so the
    ''' two tables do not accept the same set of codes.
    ''' </summary>
    Public Function RetornaNomenclaturaPedido(ByVal tipoPedido As Integer) As String
        Try
            Dim nomenclaturaConversaoPedido As New Dictionary(Of Integer, String) From {
                {0, "Material Regular"},
                {1, "Material adiant. contrato"},
                {2, "Serviço regular"},
                {3, "Patrimônio"},
                {4, "Material contrato"},
                {5, "Frete"},
                {6, "Material emergencial"},
                {7, "Manutenção de patrimônio"},
                {8, "Requis~ição de compra"},
                {9, "Material regularização"},
                {10, "Material complemento"},
                {11, "Serviço emergencial"},
                {12, "Serviço regularização"},
                {13, "Serviço complemento"},
                {15, "Serviço adiant. contrato"},
                {16, "Serviço contrato"}
            }

            Return nomenclaturaConversaoPedido(tipoPedido)
        Catch ex As Exception

            Throw
        End Try

    End Function

#End Region

#Region "Modo Listagem"


    ''' <summary>
    ''' Uses an ItensCot_temp instance to execute the SQL from MontarQueryItensPedidoCompra, and
    ''' hands the ADO recordset straight back to the caller.
    ''' </summary>
    Public Function RetornarRsItensPedidoCompra(empresa As Short, obra As String, numPedido As Integer) As Recordset

        Dim itensCot As New ItensCot_temp

        Try

            Return itensCot.LoadSqlRecordset(MontarQueryItensPedidoCompra(empresa, obra, numPedido))

        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Function MontarQueryItensPedidoCompra(ByVal empresa As Short, ByVal obra As String, ByVal numPedido As Integer) As String
        ' Only one AppendLine is made, so the returned text is the formatted query followed by a
        ' newline.
        Dim SQL As New Text.StringBuilder

        Try

            ' Combines non-deleted material lines from ItensCot_temp (TipoPedido 1) with
            ' non-deleted service lines from ItensCotServ_temp (TipoPedido 0) under shared column
            ' names. GROUP BY over every selected column, plus the UNION, collapses repeats. For
            ' example, one input quoted on two lines for the same order item comes back as one
            ' row. The company, site and order filters are applied to the combined derived table.
            SQL.AppendLine(String.Format("	SELECT * FROM (
                                          SELECT
                                                Empresa_temp AS EmpresaPedido,
                                                Obra_temp AS ObraPedido,
                                                Insumo_temp AS InsServPedido,
                                                NumPedido_temp AS NumPedido,
                                                ItemPed_Temp AS ItemPedido,
										                  1 AS TipoPedido
                                         FROM 
                                             ItensCot_temp
                                         WHERE 
                                             Excluido_temp = 0
                                         GROUP BY 
                                             Empresa_temp,
                                             Obra_temp,
                                             Insumo_temp,
                                             NumPedido_temp,
										               ItemPed_Temp
                                          UNION
                                          SELECT
                                                Empresa_ServTemp AS EmpresaPedido,
                                                Obra_ServTemp AS ObraPedido,
                                                Serv_ServTemp AS InsServPedido,
                                                NumPedido_ServTemp AS NumPedido,
										                  ItemPed_ServTemp AS ItemPedido,
										                  0 AS TipoPedido
                                         FROM 
                                             ItensCotServ_temp
                                         WHERE 
                                             Excluido_Servtemp = 0
                                         GROUP BY 
                                             Empresa_ServTemp,
                                             Obra_ServTemp,
                                             Serv_ServTemp,
                                             NumPedido_ServTemp,
                                             ItemPed_ServTemp
                           ) AS TabPedido
										  WHERE TabPedido.EmpresaPedido = {0}
											AND TabPedido.ObraPedido = '{1}'
											AND TabPedido.NumPedido = {2}", empresa, Replace(obra, "'", "''"), numPedido))

            Return SQL.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function



#End Region

#Region "Retornos Colecao"

    ''' <summary>
    ''' Returns planned inputs for a site and month as an ADO recordset. When the site lookup
    ''' returns Nothing, or when either the month or the search text is Nothing, no query runs. In
    ''' that case the caller receives the newly created RecordsetClass that no query has filled.
    ''' </summary>
    Public Function ConsultarInsumosPlanejamento(ByVal CodigoEmpresa As Short,
                                                  ByVal CodigoObra As String,
                                                  ByVal MesIncidenciaPLCompleto As String,
                                                  ByVal filtroBuscaInsumo As String,
                                                  ByVal ConsultaInsumoAgrupado As Boolean,
                                                  ByVal tipoG1G2 As Byte,
                                                  Optional ByVal comQtdeEstoque As Boolean = False,
                                                  Optional ByVal contrato As Integer = 0,
                                                  Optional ByVal itemContrato As Integer = 0) _
                    As UAUADODB.Recordset


        Try


            Dim Planejamento As New GerPlanejamento
            Dim Obras As New GerObras
            Dim Estoque As New GerEstoque

            Dim Obra As Obras
            Dim obraG1G2 As Boolean

            Dim rs As UAUADODB.Recordset = New UAUADODB.RecordsetClass

            ' Every later step depends on this lookup; the physical and financial flags below come
            ' from it.
            Obra = Obras.ConsultarObraChave(CodigoEmpresa, CodigoObra)

            If Not IsNothing(Obra) Then

                ' The site counts as having a physical plan only when TipoUtilFis_Obr is 1;
                ' likewise the G1G2 flag needs TipoUtilFin_Obr to be 1.
                Dim possuiObraFisica As Boolean = (Obra.TipoUtilFis_Obr = 1)

                obraG1G2 = (Obra.TipoUtilFin_Obr = 1)

                Dim filtroInsumo As String

                ' Turns the search text into a LIKE pattern. "cimento " becomes "%cimento%", and
                ' blank text becomes "%", which matches everything.
                If Not IsNothing(filtroBuscaInsumo) AndAlso filtroBuscaInsumo.Trim() <> "" Then
                    filtroInsumo = "%" & filtroBuscaInsumo.Trim() & "%"
                Else
                    filtroInsumo = "%"
                End If

                Dim PlFisicoIgual As String

                ' The comparison operator is ">=" unless the site has both a physical plan and the
                ' G1G2 flag, in which case it is "=". For example, a physical plan without the
                ' G1G2 flag gives ">=". The chosen operator is handed to
                ' ConsultarSiPendComDescricaoItem.
                If Not possuiObraFisica Or Not obraG1G2 Then
                    PlFisicoIgual = ">="
                Else
                    PlFisicoIgual = "="
                End If

                Dim FiltroCampos As String

                ' Grouped mode selects only input and month columns. Detailed mode adds product,
                ' contract, item, supplier and plan descriptions, with COALESCE falling back from
                ' PlanTotal1 to PlanTotal. Both variants end in a comma so the aggregate columns
                ' can be appended.
                If ConsultaInsumoAgrupado Then
                    FiltroCampos = "Ins_si, Insumos.Descr_ins, PLMes_si, Insumos.Unid_ins, "
                Else
                    FiltroCampos = "Prod_si,Contrato_si,Item_si, COALESCE(PlanTotal1.Descr_plt, PlanTotal.Descr_plt) AS [PlanTotal1.Descr_plt]," _
                        & "INS_SI,Insumos.Unid_ins,PlanTotal.Descr_plt AS [PlanTotal.Descr_plt], Comp_si, Nome_pes, Descricao_ppl, Insumos.Descr_ins, PLMes_si,"
                End If

                ' Quantity is summed only when G1G2_ins is 1 and is otherwise fixed at 1. Price is
                ' summed when G1G2_ins is 2 and otherwise takes the maximum. For example, G1G2 1
                ' rows with quantities 3 and 2 at price 10 give Qdade_si 5, Preco_si 10 and Total
                ' 50. CodDeprec_ins is a constant empty column.
                FiltroCampos = FiltroCampos & " (CASE WHEN Insumos.G1G2_ins = 1 THEN SUM(Qdade_si) ELSE 1 END) AS Qdade_si, " _
                & "(CASE WHEN Insumos.G1G2_ins = 2 THEN SUM(Preco_si) ELSE MAX(Preco_si) END) " _
                & "AS Preco_si, SUM(Qdade_si * Preco_si) AS Total, IntExt_ins, Insumos.G1G2_ins, Estoque_ins, CatIns_ins, VincReceita_ins, '' CodDeprec_ins"


                'Para fins de estoque
                If comQtdeEstoque Then
                    ' Adds a Qtde_est column, filled from CatIns_ins only so the field exists; the
                    ' loop below overwrites it with the stock quantity.
                    FiltroCampos = FiltroCampos & ", CatIns_ins as Qtde_est"
                End If

                ' Both values must be non-Nothing. A Nothing search text skips the query entirely,
                ' even though filtroInsumo would have fallen back to "%".
                If Not IsNothing(MesIncidenciaPLCompleto) And Not IsNothing(filtroBuscaInsumo) Then

                    ' A nonzero contract item selects the item-contract query, which receives
                    ' codes as strings. The grouped/detailed choice, PlFisicoIgual and tipoG1G2
                    ' are not passed on this path.
                    If itemContrato <> 0 Then
                        rs = Planejamento.ConsultarSiItemContrato(CStr(CodigoEmpresa), CodigoObra, MesIncidenciaPLCompleto, filtroInsumo, contrato, CStr(itemContrato), FiltroCampos, False).DefaultView
                    Else
                        rs = Planejamento.ConsultarSiPendComDescricaoItem(CodigoEmpresa, _
                                                         CodigoObra, _
                                                         FiltroCampos, _
                                                         MesIncidenciaPLCompleto, _
                                                         0, _
                                                         filtroInsumo, _
                                                         contrato, _
                                                         Not ConsultaInsumoAgrupado, _
                                                         PlFisicoIgual, _
                                                         tipoG1G2, _
                                                         "", False, 0, True, False, 0, False, "", "")
                    End If


                    ' The EOF check avoids calling MoveFirst on an empty recordset.
                    If Not rs.EOF Then

                        While Not rs.EOF
                            ' CONTRATO_SI is read only in detailed mode because grouped mode has
                            ' no such column. Rows with contract "-3" get "Indireto" as both
                            ' supplier name and plan description.
                            If Not ConsultaInsumoAgrupado AndAlso rs.Fields("CONTRATO_SI").Value = "-3" Then
                                rs.Fields("NOME_PES").Value = "Indireto"
                                rs.Fields("DESCRICAO_PPL").Value = "Indireto"
                            End If

                            ' Stock is looked up only when both the unit and the input code are
                            ' present. The key is "company|site", e.g. 1 and "OB01" give "1|OB01".
                            If comQtdeEstoque AndAlso Not (Convert.IsDBNull(rs.Fields("UNID_INS").Value) Or Convert.IsDBNull(rs.Fields("INS_SI").Value)) Then

                                Dim NovaQtde As Double = Estoque.ConsultarQtdeEstoqueConvertido(CodigoEmpresa &
                                                                                                "|" & CodigoObra,
                                                                                                CStr(rs.Fields("INS_SI").Value),
                                                                                                CStr(rs.Fields("UNID_INS").Value))
                                ' Format with "N6" writes a culture-dependent string with six
                                ' decimals and group separators, e.g. 1234.5 becomes
                                ' "1,234.500000" under en-US.
                                rs.Fields("Qtde_est").Value = Format(NovaQtde, "N" & 6)
                            End If

                            rs.MoveNext()
                        End While
                        ' The loop leaves the cursor at EOF, so it is rewound for the caller.
                        rs.MoveFirst()
                    End If

                End If

            End If

            Return rs

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Searches general inputs whose code or description matches the text, within a category and
    ''' optionally a company and site, and returns the InsumosGeral model filled by GerInsumosGeral.
    ''' </summary>
    Public Function ConsultarInsumosGerais(ByVal DescricaoInsumo As String, _
                                           ByVal CodigoCategoria As String, _
                                           Optional ByVal CodigoEmpresa As Short = 0, _
                                           Optional ByVal CodigoObra As String = "") As InsumosGeral

        Dim insumosGeral As New GerInsumosGeral
        Dim cols As String
        Dim col As New InsumosGeral
        Dim codIns As String = ""

        cols = "Cod_ins, Descr_ins, CodUn_UnIns, Categ_Ins, Cap_Ins, Est_Ins, CodDeprec_ins, Anexos_Ins, Patrimonio_ins"
        ' Builds two column lists separated by a pipe. Both start with the same base columns. The
        ' first derives tipoInsumo from Patrimonio_ins and leaves the patrimony number columns
        ' empty; the second labels rows as patrimony maintenance and carries the real patrimony
        ' numbers.
        cols = String.Format("{0}, CASE WHEN Patrimonio_ins = 1 THEN '3 - Patrimônio' ELSE '0 - Geral' END 'tipoInsumo', '' numPatrimonio, '' numManutPatrimonio, '' numItemManutPatrimonio|
                      {1}, '7 - Manut. patrimônio' AS 'tipoInsumo', numPatrimonio, numManutPatrimonio, numItemManutPatrimonio", cols, cols)

        Try
            Dim converterParaAsterisco As Boolean = True
            If IsNothing(DescricaoInsumo) Then
                DescricaoInsumo = ""
            End If
            If DescricaoInsumo <> "" Then


                ' Asterisks are stripped before the patterns are built, and the code pattern
                ' starts from this cleaned text.
                DescricaoInsumo = DescricaoInsumo.Trim().Replace("*", "")
                codIns = DescricaoInsumo
                ' Keeps the description pattern within 255 characters. Text over 255 is cut with
                ' no wildcards, exactly 255 is used as is, 254 gets a trailing %, and anything
                ' shorter is wrapped, e.g. "abc" becomes "%abc%".
                Select Case DescricaoInsumo.Length
                    Case Is > 255
                        DescricaoInsumo = Left(DescricaoInsumo, 255)
                    Case 255
                        DescricaoInsumo = DescricaoInsumo
                    Case 254
                        DescricaoInsumo = DescricaoInsumo & "%"
                    Case Else
                        DescricaoInsumo = "%" & DescricaoInsumo & "%"
                End Select

                ' Applies the same rule to the code with a 10-character limit. "CIM" becomes
                ' "%CIM%", a 9-character code gets a trailing %, and a 12-character text keeps its
                ' first 10 characters.
                Select Case codIns.Length
                    Case Is > 10
                        codIns = Left(codIns, 10)
                    Case 10
                        codIns = codIns
                    Case 9
                        codIns = codIns & "%"
                    Case Else
                        codIns = "%" & codIns & "%"
                End Select


            Else
                ' An empty search matches every code and description.
                codIns = "%"
                DescricaoInsumo = "%"
            End If

            'UAU-1791 retorna Insumo Genérico para SI por Serviço
            Return insumosGeral.ConsultarInsumosGeral(codIns, DescricaoInsumo, cols, 0, -1, True, False, CodigoCategoria, converterParaAsterisco, CodigoEmpresa, CodigoObra, "")

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Runs ConsultarInsumosGerais and copies each row of the first table into an
    ''' InsumoGeralComQtdeEstoque. ANEXOS_INS, CODUN_UNINS, CATEG_INS and CodDeprec_ins default to
    ''' an empty string when DBNull. The other columns are assigned directly, which relies on
    ''' implicit conversion, so a DBNull in them fails the conversion. QtdeEstoque is always set to
    ''' 0 and tipoItemSelecionado to 1. No rows gives an empty list.
    ''' </summary>
    Public Function ObterInsumosGeraisComQuantidadeEstoque(ByVal CodigoEmpresa As Short,
                                                           ByVal CodigoObra As String,
                                                           ByVal DescricaoInsumo As String,
                                                           ByVal CodigoCategoria As String) As List(Of InsumoGeralComQtdeEstoque)
        Dim InsumosGeral As New List(Of InsumoGeralComQtdeEstoque)
        Dim dtR As EnumerableRowCollection(Of DataRow)

        Try

            Dim ds As DataSet = Me.ConsultarInsumosGerais(DescricaoInsumo, CodigoCategoria, CodigoEmpresa, CodigoObra).GetDataSet()
            dtR = ds.Tables(0).AsEnumerable()
            InsumosGeral = (From insumos In dtR
                            Select New InsumoGeralComQtdeEstoque With {
                                .AnexosIns = If(insumos("ANEXOS_INS") Is DBNull.Value, String.Empty, insumos("ANEXOS_INS")),
                                .CodIns = insumos("COD_INS"),
                                .DescrIns = insumos("DESCR_INS"),
                                .CodUnUnIns = If(insumos("CODUN_UNINS") Is DBNull.Value, String.Empty, insumos("CODUN_UNINS")),
                                .CategIns = If(insumos("CATEG_INS") Is DBNull.Value, String.Empty, insumos("CATEG_INS")),
                                .tipoInsumo = insumos("tipoInsumo"),
                                .tipoItemSelecionado = 1,
                                .QtdeEstoque = 0,
                                .numPatrimonio = insumos("numPatrimonio"),
                                .numManutPatrimonio = insumos("numManutPatrimonio"),
                                .numItemManutPatrimonio = insumos("numItemManutPatrimonio"),
                                .codDepIns = If(insumos("CodDeprec_ins") Is DBNull.Value, String.Empty, insumos("CodDeprec_ins")),
                                .Qdade_ins = insumos("Qdade_ins")
                            }).ToList()
        Catch ex As Exception
            Throw ex
        End Try

        Return InsumosGeral
    End Function


#End Region

    ''' <summary>
    ''' Splits the links by G1G2SiItemPedido: 1 goes to quantity validation, 2 goes to budget
    ''' validation, and any other value is ignored. For example, links flagged 1, 2 and 1 send two
    ''' to quantity and one to budget. The result lists quantity shortfalls first, then budget
    ''' shortfalls. Nothing or an empty input returns an empty list.
    ''' </summary>
    Public Function ValidarPlanejamentoDisponivel(ByVal CodigoEmpresa As Short,
                                                  ByVal CodigoObra As String,
                                                  ByVal listaVinculoSiPedido As List(Of VinculoSiPedido)) _
                                                  As List(Of ItemPlanejamentoInsuficiente)

        Dim listaVinculoSiPedidoQuantidade As New List(Of VinculoSiPedido)
        Dim listaVinculoSiPedidoVerba As New List(Of VinculoSiPedido)
        Dim listaItemPlanejamentoInsuficienteQuantidade As New List(Of ItemPlanejamentoInsuficiente)
        Dim listaItemPlanejamentoInsuficienteVerba As New List(Of ItemPlanejamentoInsuficiente)
        Dim listaItemPlanejamentoInsuficienteTotal As New List(Of ItemPlanejamentoInsuficiente)
        Dim ger As New GerObras

        Try

            If Not IsNothing(listaVinculoSiPedido) Then

                If listaVinculoSiPedido.Count > 0 Then

                    listaVinculoSiPedidoQuantidade.AddRange(listaVinculoSiPedido.Where(Function(I) I.G1G2SiItemPedido = 1))
                    listaItemPlanejamentoInsuficienteQuantidade = ValidarPlanejamentoDisponivelQuantidade(CodigoEmpresa, CodigoObra, listaVinculoSiPedidoQuantidade)

                    listaVinculoSiPedidoVerba.AddRange(listaVinculoSiPedido.Where(Function(I) I.G1G2SiItemPedido = 2))
                    listaItemPlanejamentoInsuficienteVerba = ValidarPlanejamentoDisponivelVerba(CodigoEmpresa, CodigoObra, listaVinculoSiPedidoVerba)

                    ' Nothing or empty results from either validator are skipped, so the merged
                    ' list only gets real shortfalls.
                    If Not IsNothing(listaItemPlanejamentoInsuficienteQuantidade) AndAlso listaItemPlanejamentoInsuficienteQuantidade.Count > 0 Then
                        listaItemPlanejamentoInsuficienteTotal.AddRange(listaItemPlanejamentoInsuficienteQuantidade)
                    End If

                    If Not IsNothing(listaItemPlanejamentoInsuficienteVerba) AndAlso listaItemPlanejamentoInsuficienteVerba.Count > 0 Then
                        listaItemPlanejamentoInsuficienteTotal.AddRange(listaItemPlanejamentoInsuficienteVerba)
                    End If

                End If

            End If

            Return listaItemPlanejamentoInsuficienteTotal

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Computes the quantity the orders need, with the budget flag off, and then computes plan
    ''' availability from the same list. The required-quantity step must run first; its return value
    ''' is not used here.
    ''' </summary>
    Public Function ValidarPlanejamentoDisponivelQuantidade(ByVal CodigoEmpresa As Short,
                                                            ByVal CodigoObra As String,
                                                            ByVal listaVinculoSiPedido As List(Of VinculoSiPedido)) _
                                                            As List(Of ItemPlanejamentoInsuficiente)

        Dim listaItemPlanejamentoInsuficiente As New List(Of ItemPlanejamentoInsuficiente)
        Dim ger As New GerObras
        Dim querVerificarVerba As Boolean = False

        Try

            If Not IsNothing(listaVinculoSiPedido) Then

                If listaVinculoSiPedido.Count > 0 Then
                    CalcularQuantidadeSiNecessariaTotalPedidos(CodigoEmpresa, CodigoObra, listaVinculoSiPedido, querVerificarVerba)

                    listaItemPlanejamentoInsuficiente = CalcularQuantidadeSiDisponivelTotalPL(CodigoEmpresa, CodigoObra, listaVinculoSiPedido)
                End If

            End If

            Return listaItemPlanejamentoInsuficiente

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' The required-quantity step runs with the budget flag on. Its ItemPedSIInfo list is passed,
    ''' together with the links, to the budget availability check, so these two calls must stay in
    ''' this order.
    ''' </summary>
    Public Function ValidarPlanejamentoDisponivelVerba(ByVal CodigoEmpresa As Short,
                                                       ByVal CodigoObra As String,
                                                       ByVal listaVinculoSiPedido As List(Of VinculoSiPedido)) _
                                                       As List(Of ItemPlanejamentoInsuficiente)

        Dim listaItemPlanejamentoInsuficiente As New List(Of ItemPlanejamentoInsuficiente)
        Dim ger As New GerObras
        Dim listaItemPedSI As New List(Of ItemPedSIInfo)

        Try

            If Not IsNothing(listaVinculoSiPedido) Then

                If listaVinculoSiPedido.Count > 0 Then

                    listaItemPedSI = CalcularQuantidadeSiNecessariaTotalPedidos(CodigoEmpresa, CodigoObra, listaVinculoSiPedido, True)

                    listaItemPlanejamentoInsuficiente = CalcularVerbaSiDisponivelTotalPL(CodigoEmpresa, CodigoObra, listaVinculoSiPedido, listaItemPedSI)

                End If

            End If

            Return listaItemPlanejamentoInsuficiente

        Catch ex As Exception
            Throw ex
        End Try

    End Function

End Class
