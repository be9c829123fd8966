' Serves the mobile purchase-order screens: it lists pending order items, shows item details with
' stock, purchase, approval and price figures, approves items, and edits them with validation and
' an audit trail. It also pages lookup lists and links order items to planned supplies. Most reads
' build SQL text here, hand it to a repository's ToList to map rows onto DTOs, and fill paging
' fields from a window-function Total column. Writes go through LoadByPrimaryKey, GetInfoData and
' Alter on repositories. Material and service orders take separate branches throughout, chosen by
' order type 2 or by GerPedidos.PedidoServico.
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Planejamento.DTOs

Namespace IntegracaoMobileAPI.PedidoCompra
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class PedidoCompraIntegration

        ''' <summary>
        ''' Sums the quantidade of every group returned by ContarPedidosPendentesAgrupadosPorObra,
        ''' giving one pending total across all company/obra groups; e.g. groups of 3 and 5 give 8,
        ''' and an empty list gives 0. The empty strings and zeros beside usuario and empresasObras
        ''' are passed as constants.
        ''' </summary>
        Public Function ContarPedidos(usuario As String, empresasObras As String) As Integer
            Dim pedido As New GerItensPedidos

            Dim count As Integer = 0

            Dim lista As List(Of AgrupamentoEmpresaObraDTO) = pedido.ContarPedidosPendentesAgrupadosPorObra(usuario, "", "", empresasObras, 0, 0)

            For Each item In lista
                count += item.quantidade
            Next

            Return count
        End Function

        Public Function RetornarItensPedidosPendentesEmpresaObra(usuario As String, empresa As Integer, obra As String, departamento As String,
                                                                 cargo As String, pedido As Integer, TipoPedido As Integer, NumeroPedido As Integer) As List(Of DTOs.RetornarItensPedidosPendentesEmpresaObraDTO)

            Dim result As List(Of DTOs.RetornarItensPedidosPendentesEmpresaObraDTO)

            ' Any order number above zero fetches the pending items of that single order; zero or
            ' a negative value lists every pending item of the company and obra instead, and only
            ' that second path receives TipoPedido as a filter.
            If pedido > 0 Then
                result = ConsultarItensPedidosPendentesPorPedidoApp(empresa, obra, pedido, usuario, departamento, cargo)
            Else
                result = ConsultarItensPedidosPendentesEmpresaObraApp(empresa, obra, usuario, departamento, cargo, TipoPedido)
            End If

            Return result
        End Function

        ''' <summary>
        ''' Loads one order's pending items through ConsultarItensPedidosPendentesPorPedidoMob2 and
        ''' copies each ItensPedidosDTO into a new response DTO, keeping the source order. Several
        ''' targets take differently named sources: EmpresaItem goes to Empresa, ObraItem to Obra,
        ''' Tipo_ped to TipoPedido and Cod_ped to CodPedido. An empty source gives an empty list,
        ''' never Nothing, because the result list is created up front.
        ''' </summary>
        Private Function ConsultarItensPedidosPendentesPorPedidoApp(codigo_empresa As Integer, codigo_obra As String,
                                                                    pedido As Integer, usuario As String, departamento As String, cargo As String) As List(Of DTOs.RetornarItensPedidosPendentesEmpresaObraDTO)


            Dim gerItensPedidos As New GerItensPedidos

            Dim listaDeItens As List(Of ItensPedidosDTO)

            Dim resultadoListaDeItens As New List(Of DTOs.RetornarItensPedidosPendentesEmpresaObraDTO)
            listaDeItens = gerItensPedidos.ConsultarItensPedidosPendentesPorPedidoMob2(codigo_empresa, codigo_obra, pedido, usuario, departamento, cargo)

            Dim itemPedidoPendente As DTOs.RetornarItensPedidosPendentesEmpresaObraDTO

            ' A new DTO is created on every pass; reusing one instance would leave every list
            ' entry pointing at the same object holding the last item's values.
            For Each item In listaDeItens

                itemPedidoPendente = New DTOs.RetornarItensPedidosPendentesEmpresaObraDTO
                itemPedidoPendente.Row = item.Row
                itemPedidoPendente.CodItem = item.CodItem
                itemPedidoPendente.DescItem = item.DescItem
                itemPedidoPendente.UnidItem = item.UnidItem
                itemPedidoPendente.QtdeItem = item.QtdeItem
                itemPedidoPendente.PrecoItem = item.PrecoItem
                itemPedidoPendente.DtEntregaItem = item.DtEntregaItem
                itemPedidoPendente.DtInicioServItem = item.DtInicioServItem
                itemPedidoPendente.Empresa = item.EmpresaItem
                itemPedidoPendente.Obra = item.ObraItem
                itemPedidoPendente.ValrTotalItem = item.ValrTotalItem
                itemPedidoPendente.NumItemPed = item.NumItemPed
                itemPedidoPendente.TipoPedido = item.Tipo_ped
                itemPedidoPendente.DescTipoPed = item.DescTipoPed
                itemPedidoPendente.CodPedido = item.Cod_ped
                itemPedidoPendente.AprovacaoSeqUsuario = item.AprovacaoSeqUsuario

                resultadoListaDeItens.Add(itemPedidoPendente)
            Next


            Return resultadoListaDeItens
        End Function

        ''' <summary>
        ''' Same mapping as the per-order variant, fed by ConsultarItensPedidosPendentesMob with 0
        ''' and an empty string as constants in its fourth and fifth positions and TipoPedido as its
        ''' last argument. Both methods copy the same set of fields, only listed in a different
        ''' order, so a field added to the response DTO has to be copied in both loops.
        ''' </summary>
        Private Function ConsultarItensPedidosPendentesEmpresaObraApp(empresa As Integer, obra As String,
                                                                      usuario As String, departamento As String, cargo As String,
                                                                      TipoPedido As Integer) As List(Of DTOs.RetornarItensPedidosPendentesEmpresaObraDTO)

            Dim gerItensPedidos As New GerItensPedidos

            Dim resultadoListaDeItens As New List(Of DTOs.RetornarItensPedidosPendentesEmpresaObraDTO)

            Dim itemPedidoPendente As DTOs.RetornarItensPedidosPendentesEmpresaObraDTO

            Dim listaDeItens As List(Of ItensPedidosDTO) = gerItensPedidos.ConsultarItensPedidosPendentesMob(empresa, obra, usuario, 0, "", departamento, cargo, TipoPedido)

            For Each item In listaDeItens
                itemPedidoPendente = New DTOs.RetornarItensPedidosPendentesEmpresaObraDTO
                itemPedidoPendente.CodItem = item.CodItem
                itemPedidoPendente.UnidItem = item.UnidItem
                itemPedidoPendente.QtdeItem = item.QtdeItem
                itemPedidoPendente.PrecoItem = item.PrecoItem
                itemPedidoPendente.DtEntregaItem = item.DtEntregaItem
                itemPedidoPendente.DtInicioServItem = item.DtInicioServItem
                itemPedidoPendente.Empresa = item.EmpresaItem
                itemPedidoPendente.Obra = item.ObraItem
                itemPedidoPendente.ValrTotalItem = item.ValrTotalItem
                itemPedidoPendente.DescItem = item.DescItem
                itemPedidoPendente.NumItemPed = item.NumItemPed
                itemPedidoPendente.TipoPedido = item.Tipo_ped
                itemPedidoPendente.DescTipoPed = item.DescTipoPed
                itemPedidoPendente.CodPedido = item.Cod_ped

                itemPedidoPendente.Row = item.Row
                itemPedidoPendente.AprovacaoSeqUsuario = item.AprovacaoSeqUsuario
                resultadoListaDeItens.Add(itemPedidoPendente)
            Next

            Return resultadoListaDeItens
        End Function

        ''' <summary>
        ''' Picks the material or service detail query by asking GerPedidos.PedidoServico whether
        ''' TipoPedido is a service type. The service lookup takes no NumItemPed, since service
        ''' items are located by company, obra, service code and order. The result is Nothing when
        ''' the chosen query finds no row, so callers such as EditarItemPedido and
        ''' RetornarDetalhesItemPedidoEPermissoes need the item to exist.
        ''' </summary>
        Public Function RetornarDetalhesItemPedido(Empresa As Integer, Obra As String,
                                                   CodItem As String, NumItemPed As Integer,
                                                   Pedido As Integer, TipoPedido As Integer) As DTOs.DetalhesItemPedidoDTO

            Dim gerPedidos As New GerPedidos
            Dim detalhe As DTOs.DetalhesItemPedidoDTO

            ' The decision rests on TipoPedido alone; every type that PedidoServico does not
            ' report as service falls to the material query.
            If gerPedidos.PedidoServico(TipoPedido) Then
                detalhe = ConsultarDetalhesItemPedidoServicoApp(Empresa, Obra, CodItem, Pedido)
            Else
                detalhe = ConsultarDetalhesItemPedidoMaterialApp(Empresa, Obra, CodItem, NumItemPed, Pedido)
            End If

            Return detalhe

        End Function

        ''' <summary>
        ''' Loads the material detail rows through ConsultarDetalhesItemPedidoMaterialMobRep, maps
        ''' the ItensCot_temp rows onto DetalhesItemPedidoDTO and keeps only the first one.
        ''' </summary>
        Private Function ConsultarDetalhesItemPedidoMaterialApp(codigo_empresa As Integer, codigo_obra As String,
                                                               cod_item As String, numitem_ped As Integer,
                                                               cod_pedido As Integer) As DTOs.DetalhesItemPedidoDTO

            Dim gerItensPedidos As New GerItensPedidos

            Dim result As DTOs.DetalhesItemPedidoDTO

            Dim itens As Repositorio.ItensCot_temp = gerItensPedidos.ConsultarDetalhesItemPedidoMaterialMobRep(codigo_empresa, codigo_obra,
                                                                                                   cod_item, numitem_ped, cod_pedido)

            ' An empty load returns Nothing explicitly instead of mapping a zero-row result.
            If itens.RowCount = 0 Then
                result = Nothing
            Else
                result = itens.ToList(Of DTOs.DetalhesItemPedidoDTO).FirstOrDefault
            End If

            Return result

        End Function

        ''' <summary>
        ''' Service counterpart of the material lookup: loads ItensCotServ_temp rows for company,
        ''' obra, service code and order, and returns the first mapped row or Nothing when none
        ''' exists.
        ''' </summary>
        Private Function ConsultarDetalhesItemPedidoServicoApp(codigo_empresa As Integer, codigo_obra As String,
                                                               cod_item As String, cod_pedido As Integer) As DTOs.DetalhesItemPedidoDTO
            Dim gerItensPedidos As New GerItensPedidos

            Dim result As DTOs.DetalhesItemPedidoDTO

            Dim itens As Repositorio.ItensCotServ_temp = gerItensPedidos.ConsultarDetalhesItemPedidoServicoMobRep(codigo_empresa, codigo_obra,
                                                                                                       cod_item, cod_pedido)

            If itens.RowCount = 0 Then
                result = Nothing
            Else
                result = itens.ToList(Of DTOs.DetalhesItemPedidoDTO).FirstOrDefault
            End If

            Return result

        End Function

        ''' <summary>
        ''' Returns the approval history of an order item, taking the service path or the material
        ''' path by order type.
        ''' </summary>
        Public Function RetornarAprovacaoPedido(Empresa As Integer, Obra As String, CodItem As String, NumItemPed As Integer, CodPedido As Integer, TipoPedido As Integer) As List(Of DTOs.RetornarAprovacaoPedidoDTO)

            Dim result As List(Of DTOs.RetornarAprovacaoPedidoDTO)

            ' Only the literal type 2 takes the service branch here, whereas
            ' RetornarDetalhesItemPedido and AprovarPedido ask GerPedidos.PedidoServico; the
            ' Integer TipoPedido is compared with the string "2" through implicit conversion.
            If TipoPedido <> "2" Then
                result = ConsultarAprovacaoPedidoMaterialApp(Empresa, Obra, CodItem, NumItemPed, CodPedido)
            Else
                result = ConsultarAprovacaoPedidoServicoApp(Empresa, Obra, CodItem, CodPedido)
            End If

            Return result
        End Function

        ''' <summary>
        ''' Maps the rows of ConsultarAprovacaoPedidoMaterial onto RetornarAprovacaoPedidoDTO. The
        ''' parameter named numitem_ped receives the caller's CodItem and cod_item receives
        ''' NumItemPed; the call below passes cod_item before numitem_ped, so the DTO method gets
        ''' the item number first, the item code second, then the order and an empty string.
        ''' </summary>
        Private Function ConsultarAprovacaoPedidoMaterialApp(codigo_empresa As Integer, codigo_obra As String, numitem_ped As String, cod_item As Integer, cod_pedido As Integer) As List(Of DTOs.RetornarAprovacaoPedidoDTO)

            Dim result As New List(Of DTOs.RetornarAprovacaoPedidoDTO)
            Dim dto As New DtoDadosAprovacaoPedidoCompra

            Dim entityAprovacoesPeriodo As New Repositorio.AprovacaoPedMat

            Return dto.ConsultarAprovacaoPedidoMaterial(codigo_empresa, codigo_obra, cod_item, numitem_ped, cod_pedido, "").ToList(Of DTOs.RetornarAprovacaoPedidoDTO)()
        End Function

        ''' <summary>
        ''' Service approval history: maps the rows of ConsultarAprovacaoPedidoServico the same way,
        ''' with no item number because service items are addressed by service code within the
        ''' order.
        ''' </summary>
        Private Function ConsultarAprovacaoPedidoServicoApp(codigo_empresa As Integer, codigo_obra As String, cod_item As String, cod_pedido As Integer) As List(Of DTOs.RetornarAprovacaoPedidoDTO)

            Dim result As New List(Of DTOs.RetornarAprovacaoPedidoDTO)
            Dim dto As New DtoDadosAprovacaoServico

            Dim entityAprovacoesPeriodo As New Repositorio.AprovacaoPedServ


            Return dto.ConsultarAprovacaoPedidoServico(codigo_empresa, codigo_obra, cod_item, cod_pedido, "").ToList(Of DTOs.RetornarAprovacaoPedidoDTO)()

        End Function

        ''' <summary>
        ''' Hands the approval to the service or material DTO according to PedidoServico and returns
        ''' its ResultadoExecucao as produced; only the material call carries NumItemPed. The Catch
        ''' rethrows with a bare Throw, which keeps the original stack trace.
        ''' </summary>
        Public Function AprovarPedido(TipoPedido As Integer, Empresa As Integer, Obra As String, CodItem As String, NumItemPed As Integer, CodPedido As Integer, Departamento As String, Cargo As String, CodJustificativa As Integer, ObsJustificativa As String, strLogin As String) As ResultadoExecucao

            Dim gerPedidos As New GerPedidos

            Try
                If gerPedidos.PedidoServico(TipoPedido) = True Then
                    Dim dto As New DtoDadosAprovacaoServico
                    Return dto.AprovarPedidoCompraServicoMob(Empresa, Obra, CodItem, CodPedido, strLogin,
                                                             Departamento, Cargo, CodJustificativa, ObsJustificativa)
                Else
                    Dim dto As New DtoDadosAprovacaoPedidoCompra
                    Return dto.AprovarPedidoCompraMaterialMob(Empresa, Obra, CodItem, NumItemPed, CodPedido, strLogin,
                                                             Departamento, Cargo, CodJustificativa, ObsJustificativa)
                End If
            Catch expP As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Runs the SQL built by QueryVinculoPL and maps each row onto VinculoPLItemPedidoDTO; the
        ''' ItensCotServ_temp instance serves only to execute the text, as its own table is not
        ''' referenced by that query.
        ''' </summary>
        Public Function ListarVinculoPLItemPedido(empresa As Integer, obra As String, insumo As String, item As Integer, pedido As Integer) As List(Of DTOs.VinculoPLItemPedidoDTO)
            Try
                Return New Repositorio.ItensCotServ_temp().ToList(Of DTOs.VinculoPLItemPedidoDTO)(QueryVinculoPL(empresa, obra, insumo, item, pedido))
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Lists the planned supplies linked to one order item by mapping the SQL from
        ''' Queries.InsumoPlanejado.InsumoPlanejadoVinculado onto InsumoMesDTO, again with an
        ''' ItensCotServ_temp instance used only to run the text.
        ''' </summary>
        Public Function ListarInsumosPlanejadosVinculadosItemPedido(empresa As Integer, obra As String, insumo As String, item As Integer, pedido As Integer) As List(Of Planejamento.DTOs.InsumoMesDTO)
            Try
                Return New Repositorio.ItensCotServ_temp().ToList(Of Planejamento.DTOs.InsumoMesDTO)(Queries.InsumoPlanejado.InsumoPlanejadoVinculado(empresa, obra, insumo, item, pedido))
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Builds the dashboard payload for a period: it loads the unconfirmed material and service
        ''' items of the listed company/obra pairs once and derives every total from that list. With
        ''' no As clause the function returns Object, so callers receive the anonymous type and read
        ''' ItensPedidos, Quantidade, Emergenciais, Permissoes and AgrupadosPorTipo by name.
        ''' </summary>
        Public Function RetornaDadosDashboard(solicitante As String, empresaObras As List(Of String), periodoInicial As Date, periodoFinal As Date)
            Try
                Dim itens As New List(Of DTOs.ItemPedidoDTO)
                ' The Using block disposes the repository as soon as the list has been
                ' materialized; the totals below work on the in-memory list only.
                Using repItens As New Repositorio.ItensCot_temp
                    itens = repItens.ToList(Of DTOs.ItemPedidoDTO)(QueryItensPedidoPorSolicitante(solicitante, empresaObras, periodoInicial, periodoFinal, True))
                End Using

                Dim quantidadeAutorizacoesDeCompraPendentes = itens.Count
                ' Emergency items are those with Tipo_ped 6; e.g. a list of 10 items with 3 of
                ' type 6 yields Quantidade 10 and Emergenciais 3.
                Dim quantidadeAutorizacoesDeCompraEmergenciaisPendentes = itens.FindAll(Function(x) x.Tipo_ped = 6).Count
                Dim permissoes As List(Of Validator.DTOs.PermissaoUsuarioDTO)
                permissoes = RetornaPermissoesDashboard(solicitante)
                ' Groups by the DescTipoPed label produced in SQL, not by the numeric type; the
                ' material and service halves label type 0 differently ('0 - Material regular' and
                ' '2 - Serviço regular'), so they form separate groups, each paired with its item
                ' count.
                Dim quantidadeAutorizacoesDeCompraPorTipo = itens.GroupBy(Function(x) x.DescTipoPed).
                                                                  Select(Function(y) New With {.Tipo = y.Key, .quantidade = y.Count()}).ToList()

                Return New With {
                    .ItensPedidos = itens,
                    .Quantidade = quantidadeAutorizacoesDeCompraPendentes,
                    .Emergenciais = quantidadeAutorizacoesDeCompraEmergenciaisPendentes,
                    .Permissoes = permissoes,
                    .AgrupadosPorTipo = quantidadeAutorizacoesDeCompraPorTipo
                }
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Checks a fixed list of seven program/permission pairs for the user and returns them with
        ''' TemPermissao filled in. ALPEDIDO and GEASSISTPEDIDO appear more than once because each
        ''' entry asks about a different permission type, SemAcesso included.
        ''' </summary>
        Private Function RetornaPermissoesDashboard(usuario As String) As List(Of Validator.DTOs.PermissaoUsuarioDTO)
            Try
                Dim gerPermissoes As New GerPermissoes
                Dim permissoes As New List(Of Validator.DTOs.PermissaoUsuarioDTO) From {
                    New Validator.DTOs.PermissaoUsuarioDTO With {.Usuario = usuario, .Programa = "ALPEDIDO", .TipoPermissao = EnumPermissaoUAU.SemAcesso},
                    New Validator.DTOs.PermissaoUsuarioDTO With {.Usuario = usuario, .Programa = "ALPEDIDO", .TipoPermissao = EnumPermissaoUAU.Alteracao},
                    New Validator.DTOs.PermissaoUsuarioDTO With {.Usuario = usuario, .Programa = "ALCOTEMERGENCIAL", .TipoPermissao = EnumPermissaoUAU.Alteracao},
                    New Validator.DTOs.PermissaoUsuarioDTO With {.Usuario = usuario, .Programa = "ALPRECORCADO", .TipoPermissao = EnumPermissaoUAU.Consulta},
                    New Validator.DTOs.PermissaoUsuarioDTO With {.Usuario = usuario, .Programa = "GEASSISTPEDIDO", .TipoPermissao = EnumPermissaoUAU.Inclusao},
                    New Validator.DTOs.PermissaoUsuarioDTO With {.Usuario = usuario, .Programa = "GEASSISTPEDIDO", .TipoPermissao = EnumPermissaoUAU.SemAcesso},
                    New Validator.DTOs.PermissaoUsuarioDTO With {.Usuario = usuario, .Programa = "GEASSISTPEDIDO", .TipoPermissao = EnumPermissaoUAU.Autorizacao_Aprovacao}
                    }
                ' Each entry gets its own UsuarioPossuiPermissao call through the overload without
                ' company and obra, so these answers are not tied to a site, unlike the ALPEDIDO
                ' check in RetornarDetalhesItemPedidoEPermissoes.
                permissoes.ForEach(Sub(x) x.TemPermissao = gerPermissoes.UsuarioPossuiPermissao(x.Usuario, x.Programa, x.TipoPermissao).TemPermissao)

                Return permissoes

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns the SQL that lists the SI/PL links of one order item: ItemPedSI rows matched to
        ''' their ItensCot_temp line, with descriptions of the supply, product, service, contract
        ''' holder and linked supply. Numeric filters are formatted straight into the text, and the
        ''' obra and supply codes are quoted after EscaparTextoSql.
        ''' </summary>
        Public Function QueryVinculoPL(empresa As Integer, obra As String, insumo As String, item As Integer, pedido As Integer) As String

            Dim querySQLserver As New System.Text.StringBuilder()

            querySQLserver.AppendLine("SELECT ItemPedSI.Insumo_pedsi    AS CodigoInsumo,")
            querySQLserver.AppendLine("       InsumosGeral.Descr_ins    AS DescricaoInsumo,")
            querySQLserver.AppendLine("       ItemPedSI.PlMes_pedsi     AS MesPL,")
            querySQLserver.AppendLine("       ItemPedSI.Qtde_pedsi      AS Quantidade,")
            querySQLserver.AppendLine("       ItemPedSI.Produto_pedsi   AS NumeroProduto,")
            querySQLserver.AppendLine("       PlanProd.descricao_ppl    AS DesricaoProduto,")
            querySQLserver.AppendLine("       ItemPedSI.Servico_pedsi   AS CodigoServico,")
            querySQLserver.AppendLine("       PlanTotal.Descr_plt       AS DescricaoServico,")
            querySQLserver.AppendLine("       ItemPedSI.Contrato_pedsi  AS NumeroContrato,")
            querySQLserver.AppendLine("       Pessoas.nome_pes          AS DescricaoContrato,")
            querySQLserver.AppendLine("       CASE")
            ' The type label comes from the linked supply's G1G2_ins flag at obra level; any other
            ' value, including no matching Insumos row from the LEFT JOIN, reads '2 - Verba'.
            querySQLserver.AppendLine("            WHEN Insumos.G1G2_ins = '1' THEN '1 - Qtde'")
            querySQLserver.AppendLine("            ELSE '2 - Verba'")
            querySQLserver.AppendLine("       END                       AS DescricaoTipoSI,")
            querySQLserver.AppendLine("       ItemPedSI.InsVinc_pedsi   AS CodigoInsumoVinculado,")
            querySQLserver.AppendLine("       InsGeralVinc.Descr_ins    AS DescrInsumoVinculado,")
            ' The unit prefers the obra-level Insumos unit and falls back to the linked supply's
            ' default unit (Padrao_UnIns = 1) when no obra row matched.
            querySQLserver.AppendLine("       COALESCE(Insumos.Unid_ins, UnidInsumoGeral.CodUn_UnIns) AS Unidade")
            querySQLserver.AppendLine("FROM   ItemPedSI")
            ' This inner join keeps only links whose order item still exists in ItensCot_temp with
            ' the same company, obra, order, supply and item number.
            querySQLserver.AppendLine("       INNER JOIN ItensCot_temp")
            querySQLserver.AppendLine("            ON  ItemPedSI.Empresa_pedsi = ItensCot_temp.Empresa_temp")
            querySQLserver.AppendLine("            AND ItemPedSI.Obra_pedsi = ItensCot_temp.Obra_temp")
            querySQLserver.AppendLine("            AND ItemPedSI.NumPedido_pedsi = ItensCot_temp.NumPedido_temp")
            querySQLserver.AppendLine("            AND ItemPedSI.Insumo_pedsi = ItensCot_temp.Insumo_temp")
            querySQLserver.AppendLine("            AND ItemPedSI.ItemPed_pedsi = ItensCot_temp.ItemPed_Temp")
            querySQLserver.AppendLine("       INNER JOIN InsumosGeral")
            querySQLserver.AppendLine("            ON  ItemPedSI.Insumo_pedsi = InsumosGeral.Cod_ins")
            querySQLserver.AppendLine("       LEFT JOIN Insumos")
            querySQLserver.AppendLine("            ON  ItemPedSI.Empresa_pedsi = Insumos.Empresa_ins")
            querySQLserver.AppendLine("            AND ItemPedSI.Obra_pedsi = Insumos.Obra_ins")
            querySQLserver.AppendLine("            AND ItemPedSI.InsVinc_pedsi = Insumos.Cod_ins")
            querySQLserver.AppendLine("       LEFT JOIN PlanTotal")
            querySQLserver.AppendLine("            ON  ItemPedSI.Empresa_pedsi = PlanTotal.Empresa_plt")
            querySQLserver.AppendLine("            AND ItemPedSI.Obra_pedsi = PlanTotal.Obra_plt")
            querySQLserver.AppendLine("            AND ItemPedSI.Item_pedsi = PlanTotal.Item_plt")
            querySQLserver.AppendLine("            AND ItemPedSI.Servico_pedsi = PlanTotal.Serv_plt")
            querySQLserver.AppendLine("            AND ItemPedSI.Produto_pedsi = PlanTotal.Prod_plt")
            querySQLserver.AppendLine("            AND ItemPedSI.Contrato_pedsi = PlanTotal.Contrato_plt")
            querySQLserver.AppendLine("       LEFT JOIN PlanProd")
            querySQLserver.AppendLine("            ON  ItemPedSI.Empresa_pedsi = PlanProd.Empresa_ppl")
            querySQLserver.AppendLine("            AND ItemPedSI.Obra_pedsi = PlanProd.Obra_ppl")
            querySQLserver.AppendLine("            AND ItemPedSI.Produto_pedsi = PlanProd.Prod_ppl")
            querySQLserver.AppendLine("            AND ItemPedSI.Contrato_pedsi = PlanProd.Contrato_ppl")
            querySQLserver.AppendLine("       LEFT JOIN Pessoas")
            querySQLserver.AppendLine("            ON  PlanProd.CodPes_ppl = Pessoas.cod_pes")
            ' InsumosGeral is joined twice: the first join describes the ordered supply, this
            ' alias describes the linked supply.
            querySQLserver.AppendLine("       LEFT JOIN InsumosGeral    AS InsGeralVinc")
            querySQLserver.AppendLine("            ON  ItemPedSI.InsVinc_pedsi = InsGeralVinc.Cod_ins")
            querySQLserver.AppendLine("       LEFT JOIN UnidInsumoGeral")
            querySQLserver.AppendLine("            ON  ItemPedSI.InsVinc_pedsi = UnidInsumoGeral.CodIns_UnIns")
            querySQLserver.AppendLine("            AND UnidInsumoGeral.Padrao_UnIns = 1")
            ' The filter columns are unqualified; each carries the _pedsi suffix, which among the
            ' joined tables only ItemPedSI uses, so they resolve to ItemPedSI.
            querySQLserver.AppendLine(String.Format("WHERE  Empresa_pedsi = {0}", empresa))
            querySQLserver.AppendLine(String.Format("       AND Obra_pedsi = '{0}'", EscaparTextoSql(obra)))
            querySQLserver.AppendLine(String.Format("       AND Insumo_pedsi = '{0}'", EscaparTextoSql(insumo)))
            querySQLserver.AppendLine(String.Format("       AND ItemPed_pedsi = {0}", item))
            querySQLserver.AppendLine(String.Format("       AND NumPedido_pedsi = {0}", pedido))

            Return querySQLserver.ToString()
        End Function

        ''' <summary>
        ''' Period overload: appends a WHERE on the outer TabItems alias, with both dates formatted
        ''' by MetodosGerais.FormatarDataBD. DtSolicitacaoPed has no time part, so the comparison is
        ''' by day on the item side. Tipo_ped &lt; 8 applies to both halves of the union, which
        ''' drops material types 9 and 10 and service types 11 to 13 from this result.
        ''' </summary>
        Public Function QueryItensPedidoPorSolicitante(solicitante As String, empresaObras As List(Of String), periodoInicial As Date, periodoFinal As Date, Optional somenteNaoConfirmados As Boolean = False) As String
            Return QueryItensPedidoPorSolicitante(solicitante, empresaObras, somenteNaoConfirmados) & String.Format(" WHERE TabItems.DtSolicitacaoPed BETWEEN {0} AND {1}  AND TabItems.Tipo_ped < 8 ", MetodosGerais.FormatarDataBD(periodoInicial, False), MetodosGerais.FormatarDataBD(periodoFinal, False))
        End Function

        ''' <summary>
        ''' Base query: a UNION ALL of material rows from ItensCot_temp and service rows from
        ''' ItensCotServ_temp, both projected onto the same column names and wrapped as TabItems so
        ''' callers can append a WHERE or select from it. Each half joins fn_ListEmpObr to keep only
        ''' the given company/obra pairs. somenteNaoConfirmados fills placeholders {1} and {3} with
        ''' the Confirmado_temp = 0 and Confirmado_ServTemp = 0 filters; otherwise both stay empty.
        ''' </summary>
        Public Function QueryItensPedidoPorSolicitante(solicitante As String, empresaObras As List(Of String), Optional somenteNaoConfirmados As Boolean = False) As String
            ' The list is joined with commas and escaped once as a whole; the same string then
            ' goes into both halves through {0} and {2}.
            Dim empObras = EscaparTextoSql(String.Join(",", empresaObras.ToArray))

            ' DtSolicitacaoPed converts the order date to a dd/mm/yyyy string with style 103 and
            ' back, dropping the time of day; e.g. 14:30 on some day becomes midnight of that day.
            ' Material labels cover types 0, 1, 3, 4, 6, 7, 9 and 10 and service labels 0, 11, 12
            ' and 13; any other type gets a NULL DescTipoPed. Service rows return NULL contract,
            ' specification and category, and 'Serviço Excluído' when the service has no
            ' Composicoes row.
            Return String.Format("
                        SELECT * FROM (
		                        SELECT Empresa_temp										AS EmpresaItem,
			                           Obra_temp										AS ObraItem,
			                           NumPedido_temp									AS Cod_ped,
			                           ItemPed_Temp										AS NumItemPed,
			                           Insumo_temp										AS CodItem,
			                           InsumosGeral.Descr_ins							AS DescItem,
			                           ItensCot_temp.Unid_temp							AS UnidItem,
			                           ItensCot_temp.QtdeCot_temp						AS QtdeItem,
			                           ItensCot_temp.PrecoOrc_temp						AS PrecoItem,
			                           COALESCE((QtdeCot_temp * PrecoOrc_temp), 0)		AS ValrTotalItem,
			                           ItensCot_temp.DtEntrega_temp						AS DtEntregaItem,
                                       ItensCot_temp.DtEntrega_temp						AS DtInicioServItem,
			                           ItensCot_temp.OBS_temp							AS ObservacaoItem,
			                           CONVERT(
				                           DATETIME,
				                           CONVERT(VARCHAR(10), Pedidos.DtPedido_ped, 103),
				                           103
			                           )												AS DtSolicitacaoPed,
			                           Pedidos.Quem_ped									AS UsrSolicitacaoPed,
			                           Usuarios.Nome_usr								AS NomeUsrSolicitacaoPed,
			                           Pedidos.Tipo_ped									AS Tipo_ped,
			                           CASE 
					                        WHEN Pedidos.Tipo_ped = 0 THEN '0 - Material regular'
					                        WHEN Tipo_ped = 1 THEN '1 - Material adiant. contrato'
					                        WHEN Tipo_ped = 3 THEN '3 - Patrimônio'
					                        WHEN Tipo_ped = 4 THEN '4 - Material contrato'
					                        WHEN Tipo_ped = 6 THEN '6 - Material emergencial'
					                        WHEN Tipo_ped = 7 THEN '7 - Manutenção de patrimônio'
                                       WHEN Tipo_ped = 9 THEN '9 - Material regularização'
					                        WHEN Tipo_ped = 10 THEN '10 - Material complemento'
			                           END												AS DescTipoPed,
			                           ItensCot_temp.NumContServico_temp				AS contratoItem,
			                           Contratos.Objeto_cont							AS DescContratoItem,
			                           ItensCot_temp.Especificacao_temp					AS EspecificacaoItem,
                                       ItensCot_temp.Categ_temp                         AS CatInsumo
		                        FROM   ItensCot_temp
			                           INNER JOIN InsumosGeral
					                        ON  InsumosGeral.Cod_ins = ItensCot_temp.Insumo_temp
			                           INNER JOIN Pedidos
					                        ON  Pedidos.Empresa_ped = ItensCot_temp.Empresa_temp
					                        AND Pedidos.Obra_ped = ItensCot_temp.Obra_temp
					                        AND Pedidos.cod_ped = ItensCot_temp.NumPedido_temp
			                           INNER JOIN Usuarios
					                        ON  Usuarios.Login_usr = Pedidos.Quem_ped
			                           LEFT JOIN Contratos
					                        ON  Contratos.Empresa_cont = ItensCot_temp.Empresa_temp
					                        AND Contratos.Cod_cont = ItensCot_temp.NumContServico_temp
			                           INNER Join( 
						                           SELECT * 
							                           From fn_ListEmpObr('{0}', ',') 
						                         )                     AS EmpObr 
					                        ON  ItensCot_temp.Empresa_temp = EmpObr.Empresa 
					                        AND ItensCot_temp.Obra_temp = EmpObr.obra
		                        WHERE Excluido_temp = 0  {1}
		                        UNION  ALL
		                        SELECT Empresa_ServTemp									AS EmpresaItem,
			                           Obra_ServTemp									AS ObraItem,
			                           NumPedido_ServTemp								AS Cod_ped,
			                           ItensCotServ_temp.ItemPed_ServTemp				AS NumItemPed,
			                           Serv_ServTemp									AS CodItem,
			                           COALESCE(descr_comp, 'Serviço Excluído')			AS DescItem,
			                           ItensCotServ_temp.Unid_ServTemp					AS UnidItem,
			                           ItensCotServ_temp.QtdeCot_ServTemp				AS QtdeItem,
			                           ItensCotServ_temp.PrecoOrc_ServTemp				AS PrecoItem,
			                           COALESCE((QtdeCot_ServTemp * PrecoOrc_ServTemp), 0)	AS ValrTotalItem,
			                           ItensCotServ_temp.DtInicio_ServTemp				AS DtEntregaItem,
                                       ItensCotServ_temp.DtInicio_ServTemp      			AS DtInicioServItem,
			                           ItensCotServ_temp.Obs_ServTemp					AS ObservacaoItem,
			                           CONVERT(
				                           DATETIME,
				                           CONVERT(VARCHAR(10), Pedidos.DtPedido_ped, 103),
				                           103
			                           )												AS DtSolicitacaoPed,
			                           Pedidos.Quem_ped									AS UsrSolicitacaoPed,
			                           Usuarios.Nome_usr								AS NomeUsrSolicitacaoPed,
			                           Pedidos.Tipo_ped									AS Tipo_ped,
                                    CASE 
					                        WHEN Pedidos.Tipo_ped = 0 THEN '2 - Serviço regular'
					                        WHEN Tipo_ped = 11 THEN '11 - Serviço emergencial'
					                        WHEN Tipo_ped = 12 THEN '12 - Serviço regularização'
					                        WHEN Tipo_ped = 13 THEN '13 - Serviço complemento'
			                           END												   AS DescTipoPed,
			                           NULL												    AS contratoItem,
			                           NULL												    AS DescContratoItem,
			                           NULL												    AS EspecificacaoItem,
                                       NULL                                                 AS CatInsumo
		                        FROM   ItensCotServ_temp
			                           INNER JOIN Pedidos
					                        ON  Pedidos.Empresa_ped = ItensCotServ_temp.Empresa_ServTemp
					                        AND Pedidos.cod_ped = ItensCotServ_temp.NumPedido_ServTemp
					                        AND Pedidos.Obra_ped = ItensCotServ_temp.Obra_ServTemp
			                           INNER JOIN Usuarios
					                        ON  Usuarios.Login_usr = Pedidos.Quem_ped
			                           LEFT JOIN Composicoes
					                        ON  Composicoes.Cod_comp = ItensCotServ_temp.Serv_ServTemp
			                           INNER Join( 
						                           SELECT * 
							                           From fn_ListEmpObr('{2}', ',') 
						                         )                     AS EmpObr 
					                        ON  ItensCotServ_temp.Empresa_ServTemp = EmpObr.Empresa 
					                        AND ItensCotServ_temp.Obra_ServTemp = EmpObr.obra
		                        WHERE Excluido_Servtemp = 0 {3}
                        ) AS TabItems",
           empObras, IIf(somenteNaoConfirmados, " AND Confirmado_temp = 0", ""), empObras, IIf(somenteNaoConfirmados, " AND Confirmado_ServTemp = 0", ""))
        End Function

        ''' <summary>
        ''' Selects a column subset from the unconfirmed-items union and filters by solicitation
        ''' date and the optional arguments, where an empty argument leaves its clause out.
        ''' DataInicio and DataFim are compared as quoted text, so they must be in a format SQL
        ''' Server converts to DATETIME under the connection's date settings.
        ''' </summary>
        Public Function RetornarItensDeTodosPedidosFiltrados(EmpresaObra As List(Of String), DataInicio As String,
                                                             DataFim As String, TipoPedido As String, CodInsumo As String,
                                                             CatInsumo As String, usuario As String) As List(Of DTOs.RetornarItensDeTodosPedidosFiltradosDTO)
            Dim query As String = ""

            query = String.Format("
                    SELECT CodItem, DescItem, Cod_ped, QtdeItem, DtEntregaItem, DtInicioServItem, Tipo_ped, EmpresaItem, ObraItem, NumItemPed, UnidItem
                    FROM ({0}) AS CONSULTA 
                    WHERE DtSolicitacaoPed >= '{1}' AND DtSolicitacaoPed <= '{2}'
                   ", QueryItensPedidoPorSolicitante(usuario, EmpresaObra, True), EscaparTextoSql(DataInicio), EscaparTextoSql(DataFim))

            ' Tipo_ped is compared with a quoted value, so SQL Server converts the text to match
            ' the numeric column.
            If TipoPedido <> "" Then
                query += String.Format(" AND Tipo_ped = '{0}'", EscaparTextoSql(TipoPedido))
            End If

            If CodInsumo <> "" Then
                ' Partial match on the code: a CodInsumo of '12' matches any code containing 12,
                ' such as '0123'.
                query += String.Format(" AND CodItem LIKE '%{0}%'", EscaparTextoSql(CodInsumo))
            End If
            ' The category filter is skipped for type 2 because service rows carry a NULL
            ' CatInsumo and could never match; And evaluates both comparisons, which here has no
            ' side effect.
            If CatInsumo <> "" And TipoPedido <> "2" Then
                query += String.Format(" AND CatInsumo = '{0}'", EscaparTextoSql(CatInsumo))
            End If

            Dim itensPedidos As New Repositorio.ItensCotServ_temp
            ' The ItensCotServ_temp repository only executes the composed text and maps the
            ' selected columns onto the DTO.
            Return itensPedidos.ToList(Of DTOs.RetornarItensDeTodosPedidosFiltradosDTO)(query)
        End Function

        ''' <summary>
        ''' Combines the item detail with the figures the mobile screen shows beside it: stock,
        ''' quantity purchased, quantity approved and last purchase price, all in the item's unit,
        ''' plus three permission flags. result.item is dereferenced right away, so the detail
        ''' lookup must find the item; a missing item ends in an exception instead of an empty
        ''' result.
        ''' </summary>
        Public Function RetornarDetalhesItemPedidoEPermissoes(Empresa As Integer, Obra As String, CodItem As String, NumItemPed As Integer,
                                            Pedido As Integer, TipoPedido As Integer, usuario As String) As DTOs.DetalhesItemPedidoEPermissoesDTO
            Dim result As New DTOs.DetalhesItemPedidoEPermissoesDTO
            result.item = RetornarDetalhesItemPedido(Empresa, Obra, CodItem, NumItemPed, Pedido, TipoPedido)

            Dim estoque As New GerEstoque
            ' Stock is queried with company and obra joined by a pipe, e.g. company 1 and obra
            ' 'A1' become '1|A1', together with the item's code and unit.
            result.item.QntEstoque = estoque.ConsultarQtdeEstoqueConvertido(Empresa & "|" & Obra, result.item.CodItem,
                                                                            result.item.UnidItem)

            Dim gerPagamento As New GerProcessoPagamento
            result.item.QntComprada = gerPagamento.BuscaQtdeCompradaInsumoObra(Empresa, Obra, result.item.CodItem, result.item.UnidItem)

            Dim gerItensPedidos As New GerItensPedidos
            Dim gerConversaoUnid2 As New GerConversaoUnid

            Dim result1 As UAUADODB.Recordset
            ' DefaultView exposes the approved quantities as a UAUADODB.Recordset that the loop
            ' below walks with EOF and MoveNext.
            result1 = gerItensPedidos.ConsultarQtdeAprovadaInsumoObra(Empresa, Obra, result.item.CodItem).DefaultView

            Dim result1ValorSum As Double = 0
            Dim valorConv As Double = 0
            ' Sums the approved quantities after converting each row from its Unid_temp into the
            ' item's unit; rows with zero or negative quantity are skipped. When Converter returns
            ' False the raw quantity is added instead, e.g. a row of 5 converted to 10 plus an
            ' unconvertible row of 3 gives 13.
            While (Not result1.EOF)
                If result1("QtdeAprovada_temp").Value > 0 Then
                    ' The quantity conversion passes bytTipo 0, while the price conversion further
                    ' down passes 1; the sum uses whatever Converter leaves in valorConv through
                    ' decValorConv.
                    If Not gerConversaoUnid2.Converter(bytTipo:=0, decValor:=result1("QtdeAprovada_temp").Value, decValorConv:=valorConv,
                                                    strUnidade:=result1("Unid_temp").Value, strUnidConv:=result.item.UnidItem) Then
                        valorConv = result1("QtdeAprovada_temp").Value
                    End If

                    result1ValorSum += valorConv
                End If

                result1.MoveNext()
            End While
            result.item.QntAprovada = result1ValorSum

            Dim gerPagamento2 As New GerProcessoPagamento
            Dim resultadoBusca As UAUADODB.Recordset
            ' Only the current first row of this recordset is read; when it is empty, Valor keeps
            ' its initial 0 and UltPreco is 0.
            resultadoBusca = gerPagamento2.ConsultarUltimoPrecoComprado(Empresa, Obra, result.item.CodItem)

            Dim MsgErro As String = ""
            Dim Certo As Boolean
            Dim Cont As Integer = 0
            Dim Valor As Double = 0
            Dim ValorConvertido As Double = 0

            If Not resultadoBusca.EOF Then
                ' The price is converted only when the units differ and the price is not zero; the
                ' same unit on both sides, or a zero price, takes ValUnitProc_Item unchanged.
                If Trim(result.item.UnidItem) <> Trim(resultadoBusca.Fields("UnidProc_Item").Value) And
                   Trim(resultadoBusca.Fields("ValUnitProc_Item").Value) <> 0 Then ' se as duas unidades forem diferentes

                    Certo = gerConversaoUnid2.Converter(1, CDec(resultadoBusca.Fields("ValUnitProc_Item").Value), ValorConvertido,
                                                       result.item.UnidItem, resultadoBusca.Fields("UnidProc_Item").Value, Cont, False, False, MsgErro)
                    If Not Certo Then ' se não for possível converter
                        Valor = CDec(resultadoBusca.Fields("ValUnitProc_Item").Value) ' então mostra o valor de SImples
                    Else
                        Valor = ValorConvertido ' se a conversão deu certo, mostra o valor convertido
                    End If
                Else
                    Valor = CDec(resultadoBusca.Fields("ValUnitProc_Item").Value) ' caso as duas sejam iguais, mostra o valor de simples
                End If
            End If
            result.item.UltPreco = Valor

            ' Builds three flags: ALCOTEMERGENCIAL alteration and ALPRECORCADO consultation are
            ' checked without company or obra, while ALPEDIDO alteration is checked for this
            ' company and obra; these match the checks EditarItemPedido enforces before saving.
            Dim gerpE As New GerPermissoes
            Dim userPE As New Validator.DTOs.PermissaoUsuarioDTO
            Dim userPEList As New List(Of Validator.DTOs.PermissaoUsuarioDTO)

            'Get ALTERAÇÂO no programa ALCOTEMERGENCIAL para verificar se usuário pode autorizar pedidos do tipo 6-Emergencial
            userPE.Usuario = usuario
            userPE.Programa = "ALCOTEMERGENCIAL"
            userPE.TipoPermissao = EnumPermissaoUAU.Alteracao
            userPE.TemPermissao = gerpE.UsuarioPossuiPermissao(usuario, "ALCOTEMERGENCIAL", EnumPermissaoUAU.Alteracao).TemPermissao
            userPEList.Add(userPE)

            Dim userPE2 As New Validator.DTOs.PermissaoUsuarioDTO
            userPE2.Usuario = usuario
            userPE2.Programa = "ALPEDIDO"
            userPE2.TipoPermissao = EnumPermissaoUAU.Alteracao
            ' CShort limits Empresa to the Short range, so a company code above 32767 raises an
            ' overflow here.
            userPE2.TemPermissao = gerpE.UsuarioPossuiPermissao(usuario, CShort(Empresa), Obra, "ALPEDIDO", EnumPermissaoUAU.Alteracao).TemPermissao
            userPEList.Add(userPE2)

            Dim userPE3 As New Validator.DTOs.PermissaoUsuarioDTO
            userPE3.Usuario = usuario
            userPE3.Programa = "ALPRECORCADO"
            userPE3.TipoPermissao = EnumPermissaoUAU.Consulta
            userPE3.TemPermissao = gerpE.UsuarioPossuiPermissao(usuario, "ALPRECORCADO", EnumPermissaoUAU.Consulta).TemPermissao
            userPEList.Add(userPE3)

            result.permissoes = userPEList

            Return result
        End Function

        ''' <summary>
        ''' Validates and saves edits to one order item, returning an empty string on success or a
        ''' user-facing message for the first rule that fails. Checks run in order: ALPEDIDO
        ''' permission, emergency permission, unit, order type, quantity, price, date and stock
        ''' control. Nothing is written until every check passes; then the order header and item row
        ''' are updated and audit comments inserted. New values arrive as text and are compared with
        ''' the stored ones to decide what changed.
        ''' </summary>
        Public Function EditarItemPedido(Empresa As Integer, Obra As String, CodItem As String, NumItemPed As Integer, Pedido As Integer, TipoPedido As Integer,
                                         newUnidade As String, newTipoPedido As String, newObsPedido As String, newObsItem As String, newEspecPedido As String,
                                         newQuantidade As String, newPrecoOrc As String, newData As Date, newControleEstoque As String, usuario As String) As String

            Dim itens As New Repositorio.ItensCotServ_temp
            Dim gerAnexos As New GerAnexo
            ' Upper-casing first makes the permission checks, the QuemAlt fields and the audit
            ' text all use the same form of the login.
            usuario = usuario.ToUpper
            Dim gerPerm As New GerPermissoes

            If Not gerPerm.UsuarioPossuiPermissao(usuario, CShort(Empresa), Obra, "ALPEDIDO", EnumPermissaoUAU.Alteracao).TemPermissao Then
                Return String.Format("O usuário {0} não tem permissão de alteração no programa ALPEDIDO para a empresa {1} obra {2}.", usuario, Empresa, Obra)
            End If

            ' The stored item is reloaded with the caller's TipoPedido; its Tipo_ped, Estagio and
            ' Cotacao are then compared with string literals such as "6" and "0" through implicit
            ' conversion.
            Dim detalhesPedido = RetornarDetalhesItemPedido(Empresa, Obra, CodItem, NumItemPed, Pedido, TipoPedido)
            ' Editing any field of an emergency item needs ALCOTEMERGENCIAL alteration, even when
            ' the type itself stays the same.
            If detalhesPedido.Tipo_ped = "6" And Not gerPerm.UsuarioPossuiPermissao(usuario, "ALCOTEMERGENCIAL", EnumPermissaoUAU.Alteracao).TemPermissao Then
                Return String.Format("O usuário {0} não tem permissão de ALTERAÇÂO no programa ALCOTEMERGENCIAL para alterar itens de pedidos do tipo emergencial.", usuario)
            End If

            'Diferença Unidade
            Dim difUnid = IIf(detalhesPedido.UnidItem = newUnidade, False, True)
            ' A new unit must be registered for the item in UnidInsumoGeral; the message calls the
            ' code a service when the stored type is 2 and a supply otherwise.
            If difUnid Then
                Dim sSql As String = String.Format("SELECT * FROM UnidInsumoGeral WHERE CodIns_UnIns = '{0}' AND CodUn_UnIns = '{1}'",
                                       EscaparTextoSql(detalhesPedido.CodItem), EscaparTextoSql(newUnidade))
                Dim rs As New UAUADODB.RecordsetClass
                If itens.ExecuteSql(sSql).RecordCount = 0 Then
                    Return String.Format("A unidade {0} não está cadastrada para o {1} {2}.", newUnidade, IIf(detalhesPedido.Tipo_ped = "2", "serviço", "insumo"), detalhesPedido.CodItem)
                End If
            End If
            'Diferença Tipo de pedido
            Dim difTpPed = IIf(detalhesPedido.Tipo_ped = newTipoPedido, False, True)
            ' Type changes are refused to or from type 2, for items past stage 0, for items
            ' already in a quotation, and to type 6 without ALCOTEMERGENCIAL alteration. Because
            ' of the first two rules, newTipoPedido is "2" exactly when the stored type is "2",
            ' which the save step relies on to pick the service or material table.
            If difTpPed Then
                If detalhesPedido.Tipo_ped = "2" Then
                    Return "Não é possível alterar o tipo de pedido 2-Serviço."
                ElseIf newTipoPedido = "2" Then
                    Return "Não é possível alterar para o tipo de pedido 2-Serviço."
                ElseIf detalhesPedido.Estagio <> "0" Then
                    Return String.Format("Não é possível alterar o tipo de pedido de itens com estágio {0}, apenas itens com estágio igual a 0-Criado.", detalhesPedido.Estagio)
                ElseIf detalhesPedido.Cotacao <> "0" Then
                    Return "Não é possível alterar o tipo de pedido de itens vinculados a uma cotação."
                ElseIf newTipoPedido = "6" And Not gerPerm.UsuarioPossuiPermissao(usuario, "ALCOTEMERGENCIAL", EnumPermissaoUAU.Alteracao).TemPermissao Then
                    Return String.Format("Não foi possível alterar o tipo do pedido para 6-Emergencial pois o usuário {0} não possui permissão de alteração no programa ALCOTEMERGENCIAL.", usuario)
                End If

            End If

            'Diferença Obs Pedido
            Dim difObsPed = IIf(detalhesPedido.ObservacaoPed = newObsPedido, False, True)
            'Diferença Obs Item
            Dim difObsItem = IIf(detalhesPedido.ObservacaoItem = newObsItem, False, True)
            'Diferença Especificação
            Dim difEspec As Boolean
            If detalhesPedido.Tipo_ped <> "2" Then
                difEspec = IIf(detalhesPedido.EspecificacaoItem = newEspecPedido, False, True)
            Else
                difEspec = False
            End If

            'Diferença quantidade
            Dim difQtd = IIf(Double.Parse(detalhesPedido.QtdeItem) = Double.Parse(newQuantidade.Replace(".", ",")), False, True)
            ' Quantity is checked when it changes or when the type becomes 3, since patrimony
            ' items need whole numbers; e.g. 2.5 is refused for type 3 while 2 passes. The
            ' 12-character limit counts the raw text, separators included. Each parse turns '.'
            ' into ',' before Double.Parse, which reads it as a decimal comma only under a culture
            ' that uses comma decimals, such as pt-BR.
            If difQtd Or (difTpPed And newTipoPedido = "3") Then
                If newQuantidade.Length > 12 Then
                    Return "Quantidade deve ter no máximo 12 digitos."
                ElseIf newTipoPedido = "3" AndAlso Double.Parse(newQuantidade.Replace(".", ",")) <> Math.Floor(Double.Parse(newQuantidade.Replace(".", ","))) Then
                    Return "Para pedidos do tipo 3-Patrimônio não é possível ter quantidades fracionadas."
                ElseIf Double.Parse(newQuantidade.Replace(".", ",")) <= 0 Then
                    Return "Quantidade deve ser maior que zero."
                End If
            End If

            'Diferença preço
            Dim difPreco = IIf(Double.Parse(detalhesPedido.PrecoOrc) = Double.Parse(newPrecoOrc.Replace(".", ",")), False, True)
            ' A changed budgeted price needs ALPRECORCADO consultation, at most 12 characters of
            ' text and a value above zero, parsed the same way as the quantity.
            If difPreco Then
                If Not gerPerm.UsuarioPossuiPermissao(usuario, "ALPRECORCADO", EnumPermissaoUAU.Consulta).TemPermissao Then
                    Return String.Format("Não foi possível alterar o preço orçado pois o usuário {0} não tem permissão de CONSULTA no programa ALPRECORCADO.", usuario)
                ElseIf newPrecoOrc.Length > 12 Then
                    Return "Preço orçado deve ter no máximo 12 digitos."
                ElseIf Double.Parse(newPrecoOrc.Replace(".", ",")) <= 0 Then
                    Return "Preço orçado deve ser maior que zero."
                End If
            End If

            'Diferença data
            Dim difData As Boolean
            ' Materials compare the new date with the delivery date and services with the start
            ' date; either way the single newData value is what gets written later.
            If detalhesPedido.Tipo_ped <> "2" Then
                difData = IIf(detalhesPedido.DtEntregaItem = newData, False, True)
            Else
                difData = IIf(detalhesPedido.DtInicioServItem = newData, False, True)
            End If
            ' A date before today is refused unless newData is Date.MinValue, which skips only
            ' that check; the lead-time rules below still run. The label uses the stored type, so
            ' a service reads 'início' and a material 'entrega'.
            If difData Then
                'Validar regras de data
                If newData <> Date.MinValue Then
                    If newData < Now.Date Then
                        Return String.Format("A data de {0} deve ser maior que a data atual.", IIf(detalhesPedido.Tipo_ped = 2, "início", "entrega"))
                    End If
                End If
                Dim gerLeadTime As New GerLeadTime
                Dim gerConfiguracoes As New GerConfiguracoesUAU
                Dim gerInsumosGeral As New GerInsumosGeral

                ' A material date is rejected only when the obra's lead time is 0,
                ' WDiasEntregaAprovacaoPedido reads "0" and VerificaPermissaoDataEntrega fails; a
                ' non-zero lead time or any other setting value accepts the date without calling
                ' the date check, because OrElse stops early. The service branch uses the service
                ' lead-time type with the same setting and date check, written with AndAlso.
                If newTipoPedido <> "2" Then
                    'Não é serviço
                    If Not (gerLeadTime.ConsultarDiasLeadTimeUFPorObra(Empresa, Obra, Enumeradores.TipoLeadTime.PedidoDeCompraDeMaterial) <> 0 OrElse
                        gerConfiguracoes.ConsultarConfigGerais("ConfGeral", "WDiasEntregaAprovacaoPedido", "-1") <> "0" OrElse
                        gerInsumosGeral.VerificaPermissaoDataEntrega(newData, If(newTipoPedido = "6", True, False), Empresa, Obra).Sucesso) Then
                        Return "Data de entrega inválida."
                    End If
                Else
                    'É serviço
                    If gerLeadTime.ConsultarDiasLeadTimeUFPorObra(Empresa, Obra, Enumeradores.TipoLeadTime.PedidoDeCompraDeServico) = 0 AndAlso
                        gerConfiguracoes.ConsultarConfigGerais("ConfGeral", "WDiasEntregaAprovacaoPedido", "-1") = "0" AndAlso
                        Not gerInsumosGeral.VerificaPermissaoDataEntrega(newData, If(newTipoPedido = "6", True, False), Empresa, Obra).Sucesso Then
                        Return "Data de início inválida."
                    End If
                End If
            End If

            'Diferença controle de estoque
            Dim difEstoque As Boolean
            ' Stock control exists only for materials; once the item belongs to a quotation
            ' (Cotacao not 0), any change to it is refused.
            If detalhesPedido.Tipo_ped <> "2" Then
                difEstoque = IIf(detalhesPedido.Estoque = newControleEstoque, False, True)
            Else
                'Serviço não tem controle de estoque (não está na tela)
                difEstoque = False
            End If
            If difEstoque AndAlso detalhesPedido.Cotacao <> 0 Then
                Return "A opção de controlar estoque não pode ser alterada quando o insumo já fizer parte de uma cotação."
            End If


            ' The order header is rewritten when the type or the order note changed; both fields
            ' are set each time, and the one that did not change simply receives its current value
            ' again. CByte needs newTipoPedido to be numeric text from 0 to 255.
            If difTpPed OrElse difObsPed Then
                Dim pedidos As New Repositorio.PedidosInfo()
                Using DBPed As New Repositorio.Pedidos
                    DBPed.LoadByPrimaryKey(CInt(Pedido), CShort(Empresa), Obra)
                    With DBPed
                        pedidos = .GetInfoData()
                        pedidos.Tipo_ped = CByte(newTipoPedido)
                        pedidos.ObsPedido_ped = newObsPedido
                        .Alter(pedidos)
                    End With
                End Using
            End If
            ' Any item-level change rewrites every editable field of the row from the new values,
            ' so the caller must send current values for fields it did not edit. Materials go to
            ' ItensCot_temp keyed by company, code, item number, order and obra; services go to
            ' ItensCotServ_temp keyed by company, order, obra and service code, with no
            ' specification or stock column set.
            If difUnid OrElse difObsItem OrElse difEspec OrElse difQtd OrElse difPreco OrElse difData OrElse difEstoque Then
                If newTipoPedido <> "2" Then
                    Dim infoItemPed = New Repositorio.ItensCot_tempInfo()
                    Using dbItemPed As New Repositorio.ItensCot_temp
                        dbItemPed.LoadByPrimaryKey(CShort(Empresa), CodItem, CShort(NumItemPed), CInt(Pedido), Obra)
                        With dbItemPed
                            infoItemPed = .GetInfoData()
                            infoItemPed.Unid_temp = newUnidade
                            infoItemPed.OBS_temp = newObsItem
                            infoItemPed.Especificacao_temp = newEspecPedido
                            infoItemPed.QtdeCot_temp = Double.Parse(newQuantidade.Replace(".", ","))
                            infoItemPed.PrecoOrc_temp = Double.Parse(newPrecoOrc.Replace(".", ","))
                            infoItemPed.DtEntrega_temp = newData
                            ' newControleEstoque goes through CByte even when stock control did
                            ' not change, so it must always be numeric text from 0 to 255.
                            infoItemPed.Estoque_temp = CByte(newControleEstoque)
                            infoItemPed.QuemAlt_temp = usuario
                            infoItemPed.DataAlt_temp = Now
                            .Alter(infoItemPed)
                        End With
                    End Using
                Else
                    Dim infoItemServ As Repositorio.ItensCotServ_tempInfo
                    Using dbItemServ As New Repositorio.ItensCotServ_temp
                        dbItemServ.LoadByPrimaryKey(CShort(Empresa), CInt(Pedido), Obra, CodItem)
                        With dbItemServ
                            infoItemServ = .GetInfoData()
                            infoItemServ.Unid_ServTemp = newUnidade
                            infoItemServ.Obs_ServTemp = newObsItem
                            infoItemServ.QtdeCot_ServTemp = Double.Parse(newQuantidade.Replace(".", ","))
                            infoItemServ.PrecoOrc_ServTemp = Double.Parse(newPrecoOrc.Replace(".", ","))
                            infoItemServ.DtInicio_ServTemp = newData
                            infoItemServ.QuemAlt_ServTemp = usuario
                            infoItemServ.DataAlt_ServTemp = Now
                            .Alter(infoItemServ)
                        End With
                    End Using
                End If
            End If

            ' Both texts share the header line: str gathers every change for the item audit, while
            ' strObs gets a copy of the header before any detail and then only the order-note
            ' change.
            Dim str As New Text.StringBuilder
            Dim strObs As New Text.StringBuilder
            str.AppendLine(String.Format("O usuário {0} alterou os seguintes campos pelo UAU Mobile: ", usuario))
            strObs.Append(str.ToString())

            If difUnid Then str.AppendLine(String.Format("Unidade alterada de '{0}' para '{1}'.", detalhesPedido.UnidItem, newUnidade))
            If difTpPed Then str.AppendLine(String.Format("Tipo do pedido alterado de '{0}' para '{1}'.", detalhesPedido.Tipo_ped, newTipoPedido))
            If difObsPed Then str.AppendLine(String.Format("Observação do pedido alterada de '{0}' para '{1}'.", detalhesPedido.ObservacaoPed, newObsPedido))
            If difObsPed Then strObs.AppendLine(String.Format("Observação do pedido alterada de '{0}' para '{1}'.", detalhesPedido.ObservacaoPed, newObsPedido))
            If difObsItem Then str.AppendLine(String.Format("Observação do item alterada de '{0}' para '{1}'.", detalhesPedido.ObservacaoItem, newObsItem))
            If difEspec Then str.AppendLine(String.Format("Especificação alterada de '{0}' para '{1}'.", detalhesPedido.EspecificacaoItem, newEspecPedido))
            If difQtd Then str.AppendLine(String.Format("Quantidade alterada de '{0}' para '{1}'.", detalhesPedido.QtdeItem, newQuantidade))
            If difPreco Then str.AppendLine(String.Format("Preço orçado alterado de '{0}' para '{1}'.", detalhesPedido.PrecoOrc, newPrecoOrc))
            ' The date label here and the audit key below follow the caller's TipoPedido, whereas
            ' the validation above followed the stored type.
            If TipoPedido <> "2" Then
                If difData Then str.AppendLine(String.Format("Data de entrega alterada de '{0}' para '{1}'.", detalhesPedido.DtEntregaItem, newData))
            Else
                If difData Then str.AppendLine(String.Format("Data de início alterada de '{0}' para '{1}'.", detalhesPedido.DtInicioServItem, newData))
            End If

            If difEstoque Then str.AppendLine(String.Format("Controle de estoque alterado de '{0}' para '{1}'.", detalhesPedido.Estoque, newControleEstoque))

            Dim comentarios As New Repositorio.Comentario

            If difObsPed Then 'Se a alteração é na observação do pedido cria um comentário com a obs do pedido com prefixo "PEDIDO"
                Dim CommAuditPed As New Repositorio.ComentarioInfo
                ' The key 'PEDIDO <order>-<obra>', e.g. 'PEDIDO 150-A1', attaches the note to the
                ' whole order, and the same key is then passed to AtualizarVinculos.
                CommAuditPed.NumDoc_Com = String.Format("PEDIDO {0}-{1}", Pedido, Obra)
                CommAuditPed.User_Com = usuario.ToUpper
                CommAuditPed.DataHora_Com = Now
                CommAuditPed.Tipo_Com = 2 'Informação
                CommAuditPed.UsrLogin_Com = "Todos"
                CommAuditPed.CodGrupo_Com = "Todos"
                CommAuditPed.Empresa_Com = CShort(Empresa)
                CommAuditPed.Comentario_Com = strObs.ToString
                CommAuditPed.Excluido_Com = 0 'Registro não excluído
                comentarios.Insert(CommAuditPed)
                gerAnexos.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, CommAuditPed.NumDoc_Com, Empresa, True)
            End If

            'Se qualquer campo acima foi alterado insere um registro de auditoria detalhado das alterações
            If (difTpPed OrElse difObsPed OrElse difUnid OrElse difObsItem OrElse difEspec OrElse difQtd OrElse difPreco OrElse difData OrElse difEstoque) Then

                Dim CommAudit As New Repositorio.ComentarioInfo
                CommAudit.User_Com = usuario.ToUpper
                CommAudit.DataHora_Com = Now
                CommAudit.Tipo_Com = 2 'Informação
                CommAudit.UsrLogin_Com = "Todos"
                CommAudit.CodGrupo_Com = "Todos"
                CommAudit.Empresa_Com = CShort(Empresa)
                CommAudit.Comentario_Com = str.ToString
                CommAudit.Excluido_Com = 0 'Registro não excluído
                ' Audit keys differ by kind: materials use 'ITEMPEDIDOMAT obra-code-order-item',
                ' e.g. 'ITEMPEDIDOMAT A1-INS01-150-2', and services use 'ITEMPEDIDOSERV
                ' obra-order-service' with no item number.
                If TipoPedido <> "2" Then
                    CommAudit.NumDoc_Com = String.Format("ITEMPEDIDOMAT {0}-{1}-{2}-{3}", Obra, CodItem, Pedido, NumItemPed)
                Else
                    CommAudit.NumDoc_Com = String.Format("ITEMPEDIDOSERV {0}-{1}-{2}", Obra, Pedido, CodItem)
                End If
                comentarios.Insert(CommAudit)

                gerAnexos.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, CommAudit.NumDoc_Com, Empresa, True)
            End If

            ' An empty string means success to the caller; every failure path above returns its
            ' message before any write has happened.
            Return String.Empty
        End Function

        Public Function RetornaUnidades(searchText As String, page As Integer, pageSize As Integer, Optional insumo As String = "") As DTOs.CodigoDescricaoPaginadaDTO
            Dim query As String = ""

            query = String.Format("
                    DECLARE @page as int
                    SET @page = {0}
                    DECLARE @pageSize as int
                    SET @pageSize = {1}

                    SELECT *
                    FROM
                    (
                        SELECT 
                            Cod_Un AS Codigo,
                            Descricao_Un AS Descricao, 
                            ROW_NUMBER() OVER(ORDER BY Cod_Un, Descricao_Un ASC) AS RowN, 
                            COUNT(*) OVER() AS Total 
                        FROM Unidade ", page - 1, pageSize)

            ' The join and its filter are added under the same condition, so codins_unIns is
            ' referenced only when UnidInsumoGeral is joined.
            If insumo <> "" Then
                query += " INNER JOIN UnidInsumoGeral as uig ON Cod_Un = uig.CodUn_UnIns "
            End If
            query += " WHERE AtInat_Un = '0'"
            If insumo <> "" Then
                query += String.Format(" AND codins_unIns = '{0}' ", EscaparTextoSql(insumo))
            End If
            ' This fragment closes the derived table and its paging filter, so it has to be
            ' appended after the optional filters.
            query += String.Format("AND (Cod_Un LIKE '%{0}%' OR Descricao_Un LIKE '%{1}%')
                    ) as A 
                    WHERE A.RowN >= 1+@pageSize*@page AND A.RowN <= @pageSize+@pageSize*@page 
                   ", EscaparTextoSql(searchText), EscaparTextoSql(searchText))

            Dim itensPedidos As New Repositorio.ItensCotServ_temp
            Dim itens As New DTOs.CodigoDescricaoPaginadaDTO
            itens.Lista = itensPedidos.ToList(Of DTOs.CodigoDescricaoDTO)(query)

            itens.Page = page
            If itens.Lista.Count > 0 Then
                ' Total comes from COUNT(*) OVER() and repeats on every row, so the first row is
                ' enough; e.g. 25 matches with pageSize 10 give Math.Ceiling(2.5) = 3, and an
                ' empty page reports 1.
                itens.TotalPage = Math.Ceiling(itens.Lista(0).Total / pageSize)
            Else
                itens.TotalPage = 1
            End If

            Return itens
        End Function

        ''' <summary>
        ''' Same paging scheme as RetornaUnidades over active supply categories (AtInat_cger = '0'),
        ''' matched on code or description.
        ''' </summary>
        Public Function RetornaCategoriasDeInsumo(searchText As String, page As Integer, pageSize As Integer) As DTOs.CodigoDescricaoPaginadaDTO
            Dim query As String = ""

            query = String.Format("
                    DECLARE @page as int
                    SET @page = {0}
                    DECLARE @pageSize as int
                    SET @pageSize = {1}

                    SELECT *
                    FROM
                    (
                        SELECT 
                            Codigo_cger AS Codigo,
                            Desc_cger AS Descricao, 
                            ROW_NUMBER() OVER(ORDER BY Codigo_cger, Desc_cger ASC) AS RowN, 
                            COUNT(*) OVER() AS Total 
                        FROM CategoriasDeInsumo 
                        WHERE AtInat_cger = '0'
                        AND (Codigo_cger LIKE '%{2}%' OR Desc_cger LIKE '%{3}%')
                    ) as A 
                    WHERE A.RowN >= 1+@pageSize*@page AND A.RowN <= @pageSize+@pageSize*@page 
                   ", page - 1, pageSize, EscaparTextoSql(searchText), EscaparTextoSql(searchText))

            Dim itensPedidos As New Repositorio.ItensCotServ_temp
            Dim itens As New DTOs.CodigoDescricaoPaginadaDTO
            itens.Lista = itensPedidos.ToList(Of DTOs.CodigoDescricaoDTO)(query)

            itens.Page = page
            If itens.Lista.Count > 0 Then
                itens.TotalPage = Math.Ceiling(itens.Lista(0).Total / pageSize)
            Else
                itens.TotalPage = 1
            End If

            Return itens
        End Function

        ''' <summary>
        ''' Lists active fiscal service codes with UsoPara_csf 0 or 2, matching searchText against
        ''' number, description or CSRF code, paged as in RetornaUnidades.
        ''' </summary>
        Public Function RetornaServicoFiscais(searchText As String, page As Integer, pageSize As Integer) As DTOs.CodigoDescricaoPaginadaDTO
            Dim query As String = ""

            query = String.Format("
                    DECLARE @page as int
                    SET @page = {0}
                    DECLARE @pageSize as int
                    SET @pageSize = {1}

                    SELECT *
                    FROM
                    (

                        SELECT Num_csf AS Codigo, Descr_csf AS Descricao, CodigoCsrf_csf AS codNum, 
                                ROW_NUMBER() OVER(ORDER BY Num_csf, Descr_csf ASC) AS RowN, 
                                COUNT(*) OVER() AS Total
                        FROM CodigoServicoFiscal 
                        WHERE AtInat_csf = 0  AND UsoPara_csf in(0,2)
                        AND (Num_csf LIKE '%{2}%' OR Descr_csf LIKE '%{3}%' OR CodigoCsrf_csf LIKE '%{4}%')
                    ) as A 
                    WHERE A.RowN >= 1+@pageSize*@page AND A.RowN <= @pageSize+@pageSize*@page 
                    ", page - 1, pageSize, EscaparTextoSql(searchText), EscaparTextoSql(searchText), EscaparTextoSql(searchText))

            Dim itensPedidos As New Repositorio.ItensCotServ_temp
            Dim itens As New DTOs.CodigoDescricaoPaginadaDTO
            itens.Lista = itensPedidos.ToList(Of DTOs.CodigoDescricaoDTO)(query)

            itens.Page = page
            If itens.Lista.Count > 0 Then
                itens.TotalPage = Math.Ceiling(itens.Lista(0).Total / pageSize)
            Else
                itens.TotalPage = 1
            End If

            Return itens
        End Function

        ''' <summary>
        ''' Lists open maintenance records (Tipo_mnt 1, Status_Mnt 0) of the company and obra that
        ''' still have at least one item marked for quoting with no order number, together with
        ''' their patrimony and supply. searchText is matched against five columns, and Empresa is
        ''' compared as quoted text.
        ''' </summary>
        Public Function RetornaManutencoes(searchText As String, page As Integer, pageSize As Integer, Empresa As Integer, Obra As String) As DTOs.ManutancaoPaginadaDTO
            Dim query As String = ""

            query = String.Format("
                    DECLARE @page as int
                    SET @page = {0}
                    DECLARE @pageSize as int
                    SET @pageSize = {1}

                    SELECT *
                    FROM
                    (
                        SELECT 
                            Num_Mnt AS Manutencao, NumPat_Mnt AS NumPatrimonio , CodPat_Pat as Patrimonio, Cod_ins as Insumo, Descr_ins  AS DescInsumo,
                            ROW_NUMBER() OVER(ORDER BY Num_Mnt, NumPat_Mnt ASC) AS RowN, 
                            COUNT(*) OVER() AS Total
                        FROM Manutencao 
                        INNER JOIN Patrimonio ON Manutencao.NumPat_Mnt = Patrimonio.Num_Pat 
                        INNER JOIN InsumosGeral ON InsumosGeral.Cod_ins = Patrimonio.CodIns_Pat  
                        WHERE 
                            Tipo_mnt = 1
                            AND Status_Mnt = 0   
                            AND Empresa_Mnt = '{2}'
                            AND Obra_Mnt = '{3}'
                            AND 
                            (
                                Num_Mnt LIKE '%{4}%' 
                                OR NumPat_Mnt LIKE '%{5}%' 
                                OR CodPat_Pat LIKE '%{6}%' 
                                OR Cod_ins LIKE '%{7}%' 
                                OR Descr_ins LIKE '%{8}%'
                            )
                        and exists
                        (
	                        select Null                  
	                        from itensManut                 
	                        where itensManut.NumMnt_ItensMnt = manutencao.Num_Mnt                  
	                        and itensManut.NumPat_ItensMnt = manutencao.NumPat_Mnt                  
	                        and itensManut.Cotar_ItensMnt = 1                  
	                        and itensManut.NumPedido_ItensMnt is null
                        )
                    ) as A 
                    WHERE A.RowN >= 1+@pageSize*@page AND A.RowN <= @pageSize+@pageSize*@page 
                   ", page - 1, pageSize, Empresa, EscaparTextoSql(Obra), EscaparTextoSql(searchText), EscaparTextoSql(searchText), EscaparTextoSql(searchText), EscaparTextoSql(searchText), EscaparTextoSql(searchText))

            Dim itensPedidos As New Repositorio.ItensCotServ_temp
            Dim itens As New DTOs.ManutancaoPaginadaDTO
            itens.Lista = itensPedidos.ToList(Of DTOs.ManutencaoDTO)(query)

            itens.Page = page
            If itens.Lista.Count > 0 Then
                itens.TotalPage = Math.Ceiling(itens.Lista(0).Total / pageSize)
            Else
                itens.TotalPage = 1
            End If


            Return itens
        End Function

        ''' <summary>
        ''' Lists budgets of the company and obra that have an approval row not marked deleted
        ''' (UsrDel_OrcAp is null), matched on code or description; since this is an inner join, a
        ''' budget with several such rows appears once per row.
        ''' </summary>
        Public Function RetornaOrcamentos(searchText As String, page As Integer, pageSize As Integer, Empresa As Integer, Obra As String) As DTOs.CodigoDescricaoPaginadaDTO
            Dim query As String = ""

            query = String.Format("
                    DECLARE @page as int
                    SET @page = {0}
                    DECLARE @pageSize as int
                    SET @pageSize = {1}

                    SELECT *
                    FROM
                    (
                        SELECT Cod_orc AS Codigo, Desc_orc AS Descricao,
                                ROW_NUMBER() OVER(ORDER BY Cod_orc, Desc_orc ASC) AS RowN, 
                                COUNT(*) OVER() AS Total
                        From Orcamento  
                        INNER Join OrcamentoAprov         ON OrcamentoAprov.Empresa_OrcAp = Orcamento.Empresa_orc      
                        And OrcamentoAprov.Obra_OrcAp    = Orcamento.Obra_orc     And OrcamentoAprov.CodOrc_OrcAp  = Orcamento.Cod_orc   
                        WHERE Empresa_orc = {2} And Obra_orc = '{3}'    AND UsrDel_OrcAp is null
                        AND (Cod_orc LIKE '%{4}%' OR Desc_orc LIKE '%{5}%')
                    ) as A 
                    WHERE A.RowN >= 1+@pageSize*@page AND A.RowN <= @pageSize+@pageSize*@page
                   ", page - 1, pageSize, Empresa, EscaparTextoSql(Obra), EscaparTextoSql(searchText), EscaparTextoSql(searchText))

            Dim itensPedidos As New Repositorio.ItensCotServ_temp
            Dim itens As New DTOs.CodigoDescricaoPaginadaDTO
            itens.Lista = itensPedidos.ToList(Of DTOs.CodigoDescricaoDTO)(query)

            itens.Page = page
            If itens.Lista.Count > 0 Then
                itens.TotalPage = Math.Ceiling(itens.Lista(0).Total / pageSize)
            Else
                itens.TotalPage = 1
            End If

            Return itens
        End Function

        ''' <summary>
        ''' Takes the general-type supply SQL from Queries.InsumosPedidoCompra.TipoGeral, maps it
        ''' onto InsumoDTO and fills Page and TotalPage as the other paged lookups do; page is
        ''' passed unchanged to the builder and echoed back in Page.
        ''' </summary>
        Public Function RetornaInsumosDoTipoGeral(searchText As String, page As Integer, pageSize As Integer, categoria As String, unidade As String, empresa As Integer, obra As String) As DTOs.insumosPaginadosDTO
            Try
                Dim query As String = Queries.InsumosPedidoCompra.TipoGeral(searchText, page, pageSize, categoria, unidade, empresa, obra)

                Dim itensPedidos As New Repositorio.ItensCotServ_temp
                Dim itens As New DTOs.insumosPaginadosDTO
                itens.Lista = itensPedidos.ToList(Of DTOs.InsumoDTO)(query)

                itens.Page = page
                If itens.Lista.Count > 0 Then
                    itens.TotalPage = Math.Ceiling(itens.Lista(0).Total / pageSize)
                Else
                    itens.TotalPage = 1
                End If

                Return itens

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Patrimony-type supplies: same flow with TipoPatrimonio, which receives no company or
        ''' obra.
        ''' </summary>
        Public Function RetornaInsumosDoTipoPatrimonio(searchText As String, page As Integer, pageSize As Integer, categoria As String, unidade As String) As DTOs.insumosPaginadosDTO
            Try
                Dim query As String = Queries.InsumosPedidoCompra.TipoPatrimonio(searchText, page, pageSize, categoria, unidade)

                Dim itensPedidos As New Repositorio.ItensCotServ_temp
                Dim itens As New DTOs.insumosPaginadosDTO
                itens.Lista = itensPedidos.ToList(Of DTOs.InsumoDTO)(query)

                itens.Page = page
                If itens.Lista.Count > 0 Then
                    itens.TotalPage = Math.Ceiling(itens.Lista(0).Total / pageSize)
                Else
                    itens.TotalPage = 1
                End If

                Return itens

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Planned-type supplies: same flow with TipoPlanejado, which also receives company, obra
        ''' and mesPl.
        ''' </summary>
        Public Function RetornaInsumosDoTipoPlanejado(searchText As String, page As Integer, pageSize As Integer, categoria As String, unidade As String, empresa As Integer, obra As String, mesPl As Date) As DTOs.insumosPaginadosDTO
            Try
                Dim query As String = Queries.InsumosPedidoCompra.TipoPlanejado(searchText, page, pageSize, categoria, unidade, empresa, obra, mesPl)

                Dim itensPedidos As New Repositorio.ItensCotServ_temp
                Dim itens As New DTOs.insumosPaginadosDTO
                itens.Lista = itensPedidos.ToList(Of DTOs.InsumoDTO)(query)

                itens.Page = page
                If itens.Lista.Count > 0 Then
                    itens.TotalPage = Math.Ceiling(itens.Lista(0).Total / pageSize)
                Else
                    itens.TotalPage = 1
                End If

                Return itens

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Supplies for patrimony maintenance: same flow with TipoManutPatrimonio, which also
        ''' receives the maintenance and patrimony codes.
        ''' </summary>
        Public Function RetornaInsumosDoTipoManutPatrimonio(
            SearchText As String,
            Page As Integer,
            PageSize As Integer,
            Categoria As String,
            Unidade As String,
            Empresa As Integer,
            Obra As String,
            Manutencao As String,
            Patrimonio As String
        ) As DTOs.insumosPaginadosDTO
            Try
                Dim query As String = Queries.InsumosPedidoCompra.TipoManutPatrimonio(
                    SearchText,
                    Page,
                    PageSize,
                    Categoria,
                    Unidade,
                    Empresa,
                    Obra,
                    Manutencao,
                    Patrimonio
                )

                Dim itensPedidos As New Repositorio.ItensCotServ_temp
                Dim itens As New DTOs.insumosPaginadosDTO
                itens.Lista = itensPedidos.ToList(Of DTOs.InsumoDTO)(query)

                itens.Page = Page
                If itens.Lista.Count > 0 Then
                    itens.TotalPage = Math.Ceiling(itens.Lista(0).Total / PageSize)
                Else
                    itens.TotalPage = 1
                End If

                Return itens

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Services for purchase orders: SQL from Queries.Servicos.RetornaServicoPedidoCompra with
        ''' the service, fiscal, CAP, budget, category and origem filters, mapped onto
        ''' ServicoPedidoDTO, whose count member is the lowercase total.
        ''' </summary>
        Public Function RetornaServicoPedidoCompra(searchText As String, page As Integer, pageSize As Integer, descricaoServico As String, unidade As String, servicoFiscal As String, codigoCap As String, empresa As Integer, obra As String, orcamento As String, categoria As String, origem As Integer) As DTOs.ServicosPaginadosDTO
            Try
                Dim query As String = Queries.Servicos.RetornaServicoPedidoCompra(searchText, page, pageSize, descricaoServico, unidade, servicoFiscal, codigoCap, empresa, obra, orcamento, categoria, origem)

                Dim itensPedidos As New Repositorio.ItensCotServ_temp
                Dim itens As New DTOs.ServicosPaginadosDTO
                itens.Lista = itensPedidos.ToList(Of DTOs.ServicoPedidoDTO)(query)

                itens.Page = page
                If itens.Lista.Count > 0 Then
                    itens.TotalPage = Math.Ceiling(itens.Lista(0).total / pageSize)
                Else
                    itens.TotalPage = 1
                End If

                Return itens

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Lists contracts of the company and obra with Situacao_cont 0, Status_cont 1 and
        ''' Controle_cont other than 2, with the contracted person's name, matched on code or object
        ''' and paged as in RetornaUnidades.
        ''' </summary>
        Public Function RetornaContratos(SearchText As String, Page As Integer, PageSize As Integer, Empresa As Integer, Obra As String) As DTOs.ContratosPaginadosDTO
            Dim query As String = ""

            query = String.Format("
                                    DECLARE @page as int
                                    SET @page = {0}
                                    DECLARE @pageSize as int
                                    SET @pageSize = {1}
                                    SELECT *
                                    FROM
                                    (

                                        SELECT
                                            cod_cont AS CodContrato, 
                                            Objeto_cont AS ObjetoContrato,
                                            CodPes_cont AS CodPessoa, 
                                            Nome_pes AS NomePessoa,
                                            ROW_NUMBER() OVER(ORDER BY cod_cont, Objeto_cont ASC) AS RowN, 
                                            COUNT(*) OVER() AS Total
                                        FROM Contratos 
                                        INNER JOIN Pessoas ON Cod_pes = CodPes_cont 
                                        WHERE Empresa_cont = {2} 
                                        AND Obra_cont = '{3}' 
                                        AND Situacao_cont = 0 
                                        AND Status_cont = 1 
                                        AND Controle_cont <> 2
                                        AND (Cod_cont LIKE '%{4}%' OR Objeto_cont LIKE '%{5}%')

                                    ) as A 
                                    WHERE A.RowN >= 1+@pageSize*@page AND A.RowN <= @pageSize+@pageSize*@page 
                                 ", Page - 1, PageSize, Empresa, EscaparTextoSql(Obra), EscaparTextoSql(SearchText), EscaparTextoSql(SearchText))

            Dim itensPedidos As New Repositorio.ItensCotServ_temp
            Dim itens As New DTOs.ContratosPaginadosDTO
            itens.Lista = itensPedidos.ToList(Of DTOs.ContratosDTO)(query)

            itens.Page = Page
            If itens.Lista.Count > 0 Then
                itens.TotalPage = Math.Ceiling(itens.Lista(0).Total / PageSize)
            Else
                itens.TotalPage = 1
            End If

            Return itens
        End Function

        ''' <summary>
        ''' Lists depreciation codes matched on code or description, with no active/inactive filter,
        ''' paged the same way.
        ''' </summary>
        Public Function RetornaDepreciacoes(SearchText As String, Page As Integer, PageSize As Integer) As DTOs.CodigoDescricaoPaginadaDTO
            Dim query As String = ""

            query = String.Format("
                    DECLARE @page as int
                    SET @page = {0}
                    DECLARE @pageSize as int
                    SET @pageSize = {1}

                    SELECT *
                    FROM
                    (

                        SELECT Cod_dep AS Codigo, Desc_dep AS Descricao ,
                                ROW_NUMBER() OVER(ORDER BY Cod_dep, Desc_dep ASC) AS RowN, 
                                COUNT(*) OVER() AS Total
                        FROM Depreciacao
                        WHERE Cod_dep LIKE '%{2}%' OR Desc_dep LIKE '%{3}%'

                    ) as A 
                    WHERE A.RowN >= 1+@pageSize*@page AND A.RowN <= @pageSize+@pageSize*@page 
                    ", Page - 1, PageSize, EscaparTextoSql(SearchText), EscaparTextoSql(SearchText))

            Dim itensPedidos As New Repositorio.ItensCotServ_temp
            Dim itens As New DTOs.CodigoDescricaoPaginadaDTO
            itens.Lista = itensPedidos.ToList(Of DTOs.CodigoDescricaoDTO)(query)

            itens.Page = Page
            If itens.Lista.Count > 0 Then
                itens.TotalPage = Math.Ceiling(itens.Lista(0).Total / PageSize)
            Else
                itens.TotalPage = 1
            End If

            Return itens
        End Function

        ''' <summary>
        ''' Lists CAP entries whose TipoCap_Cger and AtInat_cger are both not '1', matched on code
        ''' or description and paged the same way.
        ''' </summary>
        Public Function RetornaCaps(SearchText As String, Page As Integer, PageSize As Integer) As DTOs.CodigoDescricaoPaginadaDTO
            Dim query As String = ""

            query = String.Format("
                    DECLARE @page as int
                    SET @page = {0}
                    DECLARE @pageSize as int
                    SET @pageSize = {1}

                    SELECT *
                    FROM
                    (

                        SELECT Codigo_cger AS Codigo, Desc_cger AS Descricao ,
                                ROW_NUMBER() OVER(ORDER BY Codigo_cger, Desc_cger ASC) AS RowN, 
                                COUNT(*) OVER() AS Total
                        FROM cap
                        WHERE TipoCap_Cger != '1' AND AtInat_cger != '1'
                        AND (Codigo_cger LIKE '%{2}%' OR Desc_cger LIKE '%{3}%')
                    ) as A 
                    WHERE A.RowN >= 1+@pageSize*@page AND A.RowN <= @pageSize+@pageSize*@page 
                    ", Page - 1, PageSize, EscaparTextoSql(SearchText), EscaparTextoSql(SearchText))

            Dim itensPedidos As New Repositorio.ItensCotServ_temp
            Dim itens As New DTOs.CodigoDescricaoPaginadaDTO
            itens.Lista = itensPedidos.ToList(Of DTOs.CodigoDescricaoDTO)(query)

            itens.Page = Page
            If itens.Lista.Count > 0 Then
                itens.TotalPage = Math.Ceiling(itens.Lista(0).Total / PageSize)
            Else
                itens.TotalPage = 1
            End If

            Return itens
        End Function

        ''' <summary>
        ''' Moves mesPl to the first day of its month before the query is built, so any day of a
        ''' month returns the same links; e.g. the 17th becomes the 1st.
        ''' </summary>
        Public Function RetornaVinculoItemPedidoCompra(empresa As Integer, obra As String, insumo As String, mesPl As Date) As List(Of InsumoMesDTO)
            Try
                mesPl = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, mesPl)
                Dim mesPLString As String = mesPl.ToString("MM/dd/yyyy")

                Dim query As String = Queries.InsumoPlanejado.VinculoItemPedidoCompra(empresa, obra, insumo, mesPl)

                Return New Repositorio.ItensCotServ_temp().ToList(Of InsumoMesDTO)(query)

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Hands every filter to Queries.SIsPendentes.SIsPendentesPedidoCompra; an omitted mesPl is
        ''' Nothing, which for Date is Date.MinValue, and omitted paging passes 0 and 0.
        ''' </summary>
        Public Function RetornaSIsPendentesPedidoCompra(empresa As Integer, obra As String, tipo As Integer, Optional mesPl As Date = Nothing, Optional textoPesquisa As String = "", Optional comQuantidade As Boolean = False, Optional page As Integer = 0, Optional pageSize As Integer = 0) As List(Of InsumoMesDTO)
            Try
                Dim itensCotServ As New Repositorio.ItensCotServ_temp()
                Dim query As String = Queries.SIsPendentes.SIsPendentesPedidoCompra(empresa, obra, tipo, mesPl, textoPesquisa, comQuantidade, page, pageSize)
                Return itensCotServ.ToList(Of Planejamento.DTOs.InsumoMesDTO)(query)
            Catch ex As Exception
                Throw ex
            End Try
        End Function


        ''' <summary>
        ''' Replaces the SI/PL links of one order item with the given list and sets the item's
        ''' quantity to their converted total. Every insumo is first checked for month closing
        ''' outside any transaction, collecting all failure messages. A transaction then covers the
        ''' delete of old links, the balance and quotation checks, the link writes and the quantity
        ''' updates, rolling back on the first failed result or exception.
        ''' </summary>
        Public Function GravarNovoVinculoPedido(empresa As Integer, obra As String, pedido As Integer, itemPedido As Integer, tipoPedido As Byte, codigoItem As String, insumos As List(Of InsumoMesDTO), usuarioLogado As String) As ResultadoExecucao
            ' The transaction manager is taken from the current thread before Try so that the
            ' Catch can roll it back.
            Dim transaction As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr()

            Try
                Dim gerItensPedidos As New GerItensPedidos
                Dim resultado As New ResultadoExecucao
                resultado.Sucesso = True
                Dim consultaValidacao As ResultadoExecucao
                Dim validador As New Validators.PedidoCompraValidator
                ' Every insumo is validated before returning, so the caller receives all
                ' closing-month messages at once rather than only the first.
                For Each item In insumos
                    consultaValidacao = validador.ValidarPedidoFechamentoMes(empresa, obra, pedido, tipoPedido, item.Insumo, itemPedido)
                    If Not consultaValidacao.Sucesso Then
                        resultado.Sucesso = False
                        resultado.AddMensagem(consultaValidacao.Mensagem)
                    End If
                Next

                If Not resultado.Sucesso Then Return resultado

                ' The detail is read before the transaction starts; its Cotacao decides whether
                ' each link needs the quotation check inside the loop.
                Dim detalhesPedido As DTOs.DetalhesItemPedidoDTO = RetornarDetalhesItemPedido(empresa, obra, codigoItem, itemPedido, pedido, tipoPedido)

                ' From here every exit either rolls back or commits; with an empty insumos list
                ' the loop is skipped and the commit keeps only the deletion of the old links.
                transaction.BeginTransaction()

                'Limpo os vinculos de SI-PL caso haja para reatribuir à seguir
                LimparVinculosItemPedidoCompra(empresa, obra, pedido, itemPedido)

                ' Running total in the order item's unit; e.g. links of 3 with factor 2 and 4 with
                ' factor 1 write 6 on the first pass and 10 on the second, so the row ends holding
                ' the full sum.
                Dim qtdeTotalPedido As Double = 0

                ' Segundo a regra, tem que validar se tem saldo no PL, antes mesmo da gravacao
                For Each item In insumos
                    Dim fatorConversao As Double = 1
                    ' Only links of Tipo 1 get a conversion factor and a planned-balance check;
                    ' other links keep factor 1 and add their quantity unchanged.
                    If (item.Tipo = 1) Then
                        fatorConversao = validador.VerificaFatorConversaoUnidade(empresa, obra, item.CodigoInsumoVinculado, item.Unidade)
                        resultado = validador.ValidaQuantidadePlanejadaSuficiente(empresa, obra, item.MesReferencia, item.Servico, item.Insumo,
                                                                                  item.Item, item.Contrato, item.Produto, item.Quantidade * fatorConversao)
                        If Not resultado.Sucesso Then
                            transaction.RollbackTransaction()
                            Return resultado
                        End If
                    End If

                    ' A quotation number above zero means the order item belongs to a quotation,
                    ' so each link is checked against that quotation before it is written.
                    If detalhesPedido.Cotacao > 0 Then
                        resultado = validador.VerificaSeItemPossuiCotacao(empresa, obra, item.Produto, item.Contrato, item.Item, item.Servico, item.Insumo, item.MesReferencia, detalhesPedido.Cotacao, usuarioLogado)
                        If Not resultado.Sucesso Then
                            transaction.RollbackTransaction()
                            Return resultado
                        End If
                    End If

                    qtdeTotalPedido += item.Quantidade * fatorConversao

                    ' The link stores item.Quantidade as received, while the order item rows below
                    ' receive the running total of the quantities multiplied by their factors.
                    resultado = GravarItemPedSI(empresa, obra, item.Insumo, pedido, item.Contrato, item.Produto, item.NumeroItemContrato,
                                                item.Servico, item.Item, item.MesReferencia, item.CodigoInsumoVinculado,
                                                itemPedido, tipoPedido, item.Quantidade)
                    If Not resultado.Sucesso Then
                        transaction.RollbackTransaction()
                        Return resultado
                    End If

                    ' Service orders update the row keyed by item.Servico and set
                    ' QtdeCot_ServTemp; material orders update the row keyed by item.Insumo and
                    ' itemPedido and set Qtde_temp. When no row is found the update is skipped
                    ' without failing.
                    If tipoPedido = 2 Then
                        Dim itemServ As New Repositorio.ItensCotServ_temp()
                        itemServ.LoadByPrimaryKey(empresa, pedido, obra, item.Servico)
                        If itemServ.RowCount <> 0 Then
                            Dim serv As Repositorio.ItensCotServ_tempInfo = itemServ.GetInfoData()
                            serv.QtdeCot_ServTemp = qtdeTotalPedido
                            serv.QuemAlt_ServTemp = usuarioLogado
                            serv.DataAlt_ServTemp = Date.Now
                            itemServ.Alter(serv)
                        End If
                    Else
                        Dim itemCot As New Repositorio.ItensCot_temp
                        itemCot.LoadByPrimaryKey(empresa, item.Insumo, itemPedido, pedido, obra)
                        If itemCot.RowCount <> 0 Then
                            Dim iteminfo As Repositorio.ItensCot_tempInfo = itemCot.GetInfoData()
                            iteminfo.Qtde_temp = qtdeTotalPedido
                            iteminfo.QuemAlt_temp = usuarioLogado
                            iteminfo.DataAlt_temp = Date.Now
                            itemCot.Alter(iteminfo)
                        End If
                    End If
                Next
                ' The commit runs only after every link succeeded; resultado then holds the last
                ' successful GravarItemPedSI result, or the initial success when the list was
                ' empty.
                transaction.CommitTransaction()

                Return resultado

            Catch ex As Exception
                transaction.RollbackTransaction()
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Material types check the delivery date with VerificaPermissaoDataEntrega, flagging type
        ''' 6 as emergency; type 2 checks the service start date with VerificaPrazoInicioServico,
        ''' and the check's result is returned as produced.
        ''' </summary>
        Public Function ValidarDataLeadTime(empresa As Integer, obra As String, dataEntrega As Date, tipoPedido As Byte) As ResultadoExecucao
            Try
                Dim resultado As New ResultadoExecucao
                resultado.Sucesso = True

                Dim gerInsumosGeral As New GerInsumosGeral

                If tipoPedido <> 2 Then
                    resultado = gerInsumosGeral.VerificaPermissaoDataEntrega(dataEntrega, tipoPedido = 6, empresa, obra)
                Else
                    resultado = gerInsumosGeral.VerificaPrazoInicioServico(dataEntrega, empresa, obra)
                End If

                Return resultado
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Returns the lead time in days: the obra's UF lead time for materials or services,
        ''' falling back to the general setting WDiasEntregaPedido or WDiasInicioServico when that
        ''' is 0. The setting is read with "-1" as its third argument and converted implicitly to
        ''' Integer, so it must be numeric text.
        ''' </summary>
        Public Function RetornaDiasLeadTimePedido(empresa As Integer, obra As String, tipoPedido As Byte) As Integer
            Try
                Dim gerConfig As New GerConfiguracoesUAU
                Dim diasLeadTimePedido As Integer
                Dim gerLeadTime As New GerLeadTime

                If tipoPedido <> 2 Then 'Se é material
                    diasLeadTimePedido = gerLeadTime.ConsultarDiasLeadTimeUFPorObra(empresa, obra, Enumeradores.TipoLeadTime.PedidoDeCompraDeMaterial)
                    If diasLeadTimePedido = 0 Then
                        diasLeadTimePedido = gerConfig.ConsultarConfigGerais("ConfGeral", "WDiasEntregaPedido", "-1")
                    End If
                Else 'Se é serviço
                    diasLeadTimePedido = gerLeadTime.ConsultarDiasLeadTimeUFPorObra(empresa, obra, Enumeradores.TipoLeadTime.PedidoDeCompraDeServico)
                    If diasLeadTimePedido = 0 Then
                        diasLeadTimePedido = gerConfig.ConsultarConfigGerais("ConfGeral", "WDiasInicioServico", "-1")
                    End If
                End If

                Return diasLeadTimePedido
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Writes one ItemPedSI link. A new row receives the quantity and a number from
        ''' GerNumControl for ITEMPEDSI; an existing link gets the quantity added, e.g. 4 stored
        ''' plus 3 gives 7. After saving, a negative quantity turns the result into a failure with a
        ''' message, and the caller then rolls the write back.
        ''' </summary>
        Private Function GravarItemPedSI(empresa As Integer, obra As String, insumo As String, pedido As Integer, contrato As Integer, produto As Integer, itemContrato As Integer, servico As String, item As String, mesPl As Date, insumoVinculado As String, itemPedido As Integer, tipoPedido As Byte, quantidade As Double) As ResultadoExecucao
            Try
                Dim resultado As New ResultadoExecucao
                resultado.Sucesso = True
                Dim gerPedidos As New GerPedidos
                Dim validador As New Validators.PedidoCompraValidator
                Dim infoPedidoSI As New Repositorio.ItemPedSIInfo()

                Dim consultaVinculos As Repositorio.ItemPedSI = gerPedidos.ConsultarVinculosItemPedido(empresa, obra, insumo, pedido, contrato, produto, servico, item, mesPl, insumoVinculado, itemPedido,
                                                    0, tipoPedido, 0)

                ' No row means no link yet exists for this company, obra, supply, order, contract,
                ' product, service, item, month, linked supply and order item.
                If consultaVinculos.RowCount = 0 Then
                    With infoPedidoSI
                        .Empresa_pedsi = empresa
                        .Obra_pedsi = obra
                        .Insumo_pedsi = insumo
                        .Contrato_pedsi = contrato
                        .Produto_pedsi = produto
                        .Servico_pedsi = servico
                        .Item_pedsi = item
                        .PlMes_pedsi = mesPl
                        .InsVinc_pedsi = IIf(IsNothing(insumoVinculado), "", insumoVinculado)
                        .NumPedido_pedsi = pedido
                        .ItemPed_pedsi = CShort(itemPedido)
                        ' The contract item is set only when positive, so 0 leaves the field at
                        ' the Info object's default.
                        If itemContrato > 0 Then .ItemContrato_PedSi = CShort(itemContrato)
                    End With

                    infoPedidoSI.Qtde_pedsi = quantidade
                    infoPedidoSI.Num_PedSi = New GerNumControl().GeraNumControl("ITEMPEDSI", 0)
                Else
                    infoPedidoSI = consultaVinculos.GetInfoData()
                    'Quando já existe o vínculo é somada a nova quantidade com o que for gravado.
                    infoPedidoSI.Qtde_pedsi += quantidade
                End If

                gerPedidos.GravarItemPedSi(infoPedidoSI)

                If Not validador.VerificaQuantidadeNegativa(empresa, obra, contrato, produto, pedido, insumo, servico,
                                                             insumoVinculado, item, mesPl, itemPedido) Then
                    resultado.Sucesso = False
                    resultado.AddMensagem("O processo não pode ser concluído. Existe quantidade com valor negativo.")
                End If


                Return resultado
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        Private Function ValidarPedidoFechamentoMes(empresa As Integer, obra As String, pedido As Integer, Optional insumo As String = "", Optional itemPedido As Integer = 0) As ResultadoExecucao
            Try
                Dim resultado As New ResultadoExecucao
                resultado.Sucesso = True

                Dim condicaoCodInsumo As Object = ""
                Dim consulta As String

                If Not String.IsNullOrEmpty(insumo) Then condicaoCodInsumo = String.Format("AND Insumo_tmp = '{0}'", insumo)
                If itemPedido > 0 Then condicaoCodInsumo &= String.Format("AND Insumo_tmp = {0}", itemPedido)

                consulta = String.Format("SELECT * FROM ItemPedSiTemp  WHERE Empresa_tmp  = {0} AND Obra_tmp = '{1}' AND NumPedido_tmp = {2} {3}",
                                            empresa, obra, itemPedido, condicaoCodInsumo)

                Return resultado

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Deletes every ItemPedSI link of the given order item so GravarNovoVinculoPedido can
        ''' write the new set; that method calls it after beginning its transaction.
        ''' </summary>
        Private Sub LimparVinculosItemPedidoCompra(empresa As Integer, obra As String, pedido As Integer, itemPedido As Integer)
            Try
                Dim itemPedSI As New Repositorio.ItemPedSI
                itemPedSI.ExecuteSql(String.Format("DELETE FROM ItemPedSI
                                             WHERE  Empresa_pedsi = {0}
                                                    AND Obra_pedsi = '{1}'
                                                    AND NumPedido_pedsi = {2}
                                                    AND ItemPed_pedsi = {3}", empresa, EscaparTextoSql(obra), pedido, itemPedido))
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Returns the lowest budget price of the supply in CInsOrca for the company and obra. MIN
        ''' over no rows yields one NULL row, which triggers the fallback to the CompIns price for
        ''' mesReferencia; if neither source has a value the result is 0.
        ''' </summary>
        Public Function RetornaPrecoMinimoInsumo(empresa As Integer, obra As String, insumo As String, mesReferencia As Date) As Double
            Try
                Dim insumos As New Repositorio.InsumosGeral
                Dim precoMinimo As Double = 0

                Dim sql As String = $"
                                        SELECT MIN(preco_cio) AS Minpreco_cio
                                        FROM   CInsOrca
                                        WHERE  Empresa_cio      = {empresa}
                                               AND Obra_cio     = '{EscaparTextoSql(obra)}'
                                               AND Ins_cio      = '{EscaparTextoSql(insumo)}'"

                ' Busca primeiro o preco minimo do insumo na CInsOrca
                insumos.loadDefaultView(sql)
                If insumos.IsColumnNull("Minpreco_cio") Then
                    ' Busca preco do insumo na CompIns
                    sql = $"
                                SELECT preco_cins
                                FROM   CompIns
                                WHERE  Empresa_cins      = {empresa}
                                       AND Obra_cins     = '{EscaparTextoSql(obra)}'
                                       AND Ins_cins      = '{EscaparTextoSql(insumo)}'
                                       AND mes_cins      = {MetodosGerais.FormatarDataBD(mesReferencia, False)}"

                    insumos.loadDefaultView(sql)
                    If insumos.RowCount > 0 Then
                        precoMinimo = insumos.GetColumn("preco_cins")
                    End If
                Else
                    precoMinimo = insumos.GetColumn("Minpreco_cio")
                End If

                Return precoMinimo
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Lists the units registered for one supply code where both the unit and the registration
        ''' are active, as code and description, without paging.
        ''' </summary>
        Public Function RetornaUnidadesDoInsumo(codInsumo As String) As List(Of DTOs.CodigoDescricaoUnidadeDTO)
            Dim query As String = ""

            query = String.Format("SELECT CodUn_UnIns AS Codigo, Descricao_Un AS Descricao 
                    FROM UnidInsumoGeral 
                    INNER JOIN Unidade ON Cod_Un = CodUn_UnIns 
                    WHERE CodIns_UnIns = '{0}'
                    AND AtInat_Un = 0 
                    AND AtInat_UnIns = 0 ", EscaparTextoSql(codInsumo))

            Dim itensPedidos As New Repositorio.ItensCotServ_temp

            Return itensPedidos.ToList(Of DTOs.CodigoDescricaoUnidadeDTO)(query)
        End Function

        ''' <summary>
        ''' Doubles each apostrophe so a value stays inside a single-quoted SQL literal, e.g. d'água
        ''' becomes d''água; Nothing comes back unchanged. Numbers are formatted into the queries
        ''' directly and do not pass through here.
        ''' </summary>
        Private Shared Function EscaparTextoSql(valor As String) As String
            If valor Is Nothing Then Return Nothing
            Return valor.Replace("'", "''")
        End Function

    End Class

End Namespace
