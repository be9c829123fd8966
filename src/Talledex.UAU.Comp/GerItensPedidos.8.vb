' Filters a list of pending order items for a mobile approval flow and loads the detail row of a
' single material or service order item. The validation method puts each item through a
' target-price check (materials only), a check for approval rows already tied to the user, and an
' approval-structure check, and keeps the items that pass. The detail queries join a temporary
' quote-item repository to Pedidos and Usuarios, plus InsumosGeral and Contratos for materials or
' Composicoes for services. Each Mob method wraps its matching Rep method and returns the loaded
' repository's DataSet, while the Rep methods return the loaded repository itself.
Imports System.Data.SqlClient
Imports Talledex.UAU.Utils.Excel
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Dal.Contracts
Imports Talledex.UAU.Comp.SharedDto


Partial Public Class GerItensPedidos
    Inherits _GerItensPedidos


#Region "Validações"

    ''' <summary>
    ''' Returns the items from listaItens that pass every check, in input order; an empty input
    ''' gives an empty list. usuario, departamento and cargo are copied into each approval DTO. Any
    ''' exception, including a CShort overflow on one item, is rethrown, so the whole call fails and
    ''' no partial list comes back.
    ''' </summary>
    Private Function RetornarListaItemPedidoPendenteValidadaMob(listaItens As List(Of ItensPedidosDTO), usuario As String, departamento As String, cargo As String) As List(Of ItensPedidosDTO)

        ' One target-price manager is built and reused for every material item in the loop.
        Dim objGerPrecoMeta As GerPrecoMeta : objGerPrecoMeta = New GerPrecoMeta()

        Dim listaItensValidos As New List(Of ItensPedidosDTO)
        ' Each check assigns a new result to this variable, and its Sucesso flag decides whether
        ' the next stage runs for the current item.
        Dim resultado As New ResultadoExecucao

        Dim objG As New GerAprovacao
        Dim dado As DtoAprovacao
        ' Both DTOs are used first to query existing approvals and later replaced by fresh
        ' instances when the approval payload is built. On later iterations the query therefore
        ' runs on the instance built for the previous item.
        Dim dtoAprovacaoPedidoMaterial As New DtoDadosAprovacaoPedidoCompra
        Dim dtoAprovacaoPedidoServico As New DtoDadosAprovacaoServico

        Dim repAprovacaoMaterial As New Repositorio.AprovacaoPedMat
        Dim repAprovacaoServico As New Repositorio.AprovacaoPedServ

        Try
            'Valido os itens
            For Each item In listaItens
                ' Reset is required because resultado still holds the previous item's outcome.
                ' Service items skip the price check, so without this a failed material item would
                ' also fail the next service item.
                resultado.Sucesso = True

                'Valida preço meta
                If Not New GerPedidos().PedidoServico(item.Tipo_ped) Then
                    ' The returned result replaces resultado outright, so a failed price check
                    ' skips the approval stages and the item is left out.
                    resultado = objGerPrecoMeta.ValidarPrecoMetaConfirmacaoItemPedido(item.EmpresaItem, item.ObraItem, item.CodItem, item.UnidItem)
                End If

                'Buscar aprovação para validar estrutura superior.
                If resultado.Sucesso Then
                    If Not New GerPedidos().PedidoServico(item.Tipo_ped) Then

                        ' Any returned row marks the material item as failed, so it is dropped.
                        ' The query is keyed by company, project, item number, input code, order
                        ' and user.
                        If (dtoAprovacaoPedidoMaterial.ConsultarAprovacaoPedidoMaterial(item.EmpresaItem, item.ObraItem, item.NumItemPed, item.CodItem, item.Cod_ped, usuario).RowCount > 0) Then resultado.Sucesso = False
                    Else

                        ' The service lookup uses the same rule but receives no item number, only
                        ' company, project, service code, order and user.
                        If (dtoAprovacaoPedidoServico.ConsultarAprovacaoPedidoServico(item.EmpresaItem, item.ObraItem, item.CodItem, item.Cod_ped, usuario).RowCount > 0) Then resultado.Sucesso = False
                    End If
                End If

                'Não ter dado será uso das permissões especiais.
                If resultado.Sucesso Then
                    dado = New DtoAprovacao
                    ' PedidoServico is mapped to 1 for services and 0 for materials, so each
                    ' branch fills only the DTO that matches the order kind.
                    Select Case If(New GerPedidos().PedidoServico(item.Tipo_ped), 1, 0)
                        Case 0
                            'Para fins de validação se considerar valor 0,01
                            dtoAprovacaoPedidoMaterial = New DtoDadosAprovacaoPedidoCompra
                            dtoAprovacaoPedidoMaterial.Acao = Comp.EnAcao.Aprovacao
                            ' CShort throws for company codes outside the Int16 range, and the
                            ' Catch block rethrows that for the whole list.
                            dtoAprovacaoPedidoMaterial.CodigoDaEmpresa = CShort(item.EmpresaItem)
                            dtoAprovacaoPedidoMaterial.CodigoDaObra = item.ObraItem
                            dtoAprovacaoPedidoMaterial.Insumo = item.CodItem
                            dtoAprovacaoPedidoMaterial.ItemDoPedido = CShort(item.NumItemPed)
                            dtoAprovacaoPedidoMaterial.NumeroDoPedido = item.Cod_ped
                            dtoAprovacaoPedidoMaterial.TipoDoProcesso = 1
                            dtoAprovacaoPedidoMaterial.EstruturaAprovacao = 1
                            dtoAprovacaoPedidoMaterial.UsuarioLogado = usuario
                            ' IIf evaluates both branches and returns Object. A total of 0 sends
                            ' the text "0,01", and any other total, such as 150, is passed
                            ' unchanged.
                            dtoAprovacaoPedidoMaterial.ValorPedidoMaterial = IIf(item.ValrTotalItem = 0, "0,01", item.ValrTotalItem)
                            dtoAprovacaoPedidoMaterial.CodigoDepartamento = departamento
                            dtoAprovacaoPedidoMaterial.CodigoCargo = cargo
                            dado = dtoAprovacaoPedidoMaterial

                        Case 1

                            ' A fresh DTO is created per item so that no field from a previous
                            ' service item leaks into this payload.
                            dtoAprovacaoPedidoServico = New DtoDadosAprovacaoServico
                            dtoAprovacaoPedidoServico.Acao = Comp.EnAcao.Aprovacao
                            dtoAprovacaoPedidoServico.CodigoDaEmpresa = CShort(item.EmpresaItem)
                            dtoAprovacaoPedidoServico.CodigoDaObra = item.ObraItem
                            dtoAprovacaoPedidoServico.NumeroDoServico = item.CodItem
                            ' In the service payload this field takes the order number, and no
                            ' item number is set.
                            dtoAprovacaoPedidoServico.ItemDoPedido = item.Cod_ped
                            dtoAprovacaoPedidoServico.TipoDoProcesso = 2
                            dtoAprovacaoPedidoServico.EstruturaAprovacao = 1
                            dtoAprovacaoPedidoServico.UsuarioLogado = usuario
                            dtoAprovacaoPedidoServico.ValorPedidoServico = IIf(item.ValrTotalItem = 0, "0,01", item.ValrTotalItem)
                            dtoAprovacaoPedidoServico.CodigoDepartamento = departamento
                            dtoAprovacaoPedidoServico.CodigoCargo = cargo
                            ' dado now references the branch's DTO, so flags set on it during
                            ' validation can be read below.
                            dado = dtoAprovacaoPedidoServico

                    End Select

                    ' The structure check runs against pending approvals, and its result replaces
                    ' resultado for the final decision.
                    resultado = objG.ValidarEstruturaDeAprovacao(dado, Talledex.UAU.Comp.Aprovacao.Enumeradores.EnTipoConsultaAprovacao.Pendentes)

                    'Todos os itens das solicitações com aprovações fora de sequência devem ser liberados também via mobile

                    'REUNIÃO DO DIA 22/04/2023:

                    'A aprovação de solicitações fora de sequencia não é cenário para a fase inicial do UAU MOB. Estas serão aprovadas via UAU Desktop.
                    '    Na exibição de detalhes da solicitação para aprovação/rejeição
                    '    A ideia é incluir um ALERTA para o aprovador do que a solicitação tem um item de aprovação fora de sequência. Final do documento.
                    '    A permissão especial de aprovação fora do sequencial não será TRATADA no MOB primeira fase. (Situação de desistência). Inclusive sua visualização.

                    'REUINIÃO DO DIA 18/05/2023

                    'Removemos a necessidade das regras que envolvem o item fora de sequência, tanto na validação de confirmação
                    'quanto na validação da documentação necessária, ou seja, todos os itens das solicitações passarão a terminar
                    'em sequência e não deverá ser validado regras envolvendo os itens marcados como "fora de sequência".
                    'Sendo assim, a aprovação de um item fora de sequência será obrigatória para a retirada do saldo a disposição,
                    'mas não ficará na tela de aprovação do aprovador, sendo levantado um alerta para o próprio, isso é melhor
                    'avaliado na tela de detalhamento do item do pedido.
                    If (resultado.Sucesso = False) Then
                        ' This flag is read from the DTO after the validation call. When it is
                        ' set, a failed structure check is overridden: the item is kept and its
                        ' AprovacaoSeqUsuario is zeroed on the caller's own object.
                        If (dado.IsAprovForaSequencia = True) Then
                            item.AprovacaoSeqUsuario = 0
                            resultado.Sucesso = True
                        End If
                    End If
                End If

                'Colocando na lista os itens validados
                If resultado.Sucesso Then
                    ' The same item instance received in listaItens is added, so the change to
                    ' AprovacaoSeqUsuario above is visible to the caller through both lists.
                    listaItensValidos.Add(item)
                End If

            Next

            Return listaItensValidos

        Catch ex As Exception
            ' A bare Throw keeps the original stack trace. Items validated before the failure are
            ' discarded.
            Throw
        End Try

    End Function

#End Region

#Region "Consultas para o detalhes"


    ''' <summary>
    ''' Loads one material order item with its input description, order header, requester and
    ''' contract data, and returns the repository's DefaultView recordset. Several aliases (Cod_ped,
    ''' EmpresaItem, ObraItem, CodItem, UnidItem, NumItemPed, ValrTotalItem) share names with the
    ''' ItensPedidosDTO properties read in the validation method.
    ''' </summary>
    Public Function ConsultarDetalhesItemPedidoMaterial(empresa As Integer, obra As String, codItem As String, numItemPed As Integer, codPedido As Integer) As UAUADODB.Recordset

        Dim ri As New Repositorio.ItensCot_temp

        Try

            With ri

                .Query.AddResultColumn("NumPedido_temp", "Cod_ped")
                .Query.AddResultColumn("Unid_temp", "UnidItem")
                .Query.AddResultColumn("QtdeCot_temp", "QtdeItem")
                .Query.AddResultColumn("PrecoOrc_temp", "PrecoItem")
                ' COALESCE yields 0 when quantity or price is null. For example, quantity 4 at
                ' price 2.5 gives 10, and a null quantity gives 0.
                .Query.AddResultColumn("COALESCE((QtdeCot_temp * PrecoOrc_temp), 0)", "ValrTotalItem")
                .Query.AddResultColumn("Empresa_temp", "EmpresaItem")
                .Query.AddResultColumn("Obra_temp", "ObraItem")
                .Query.AddResultColumn("ItemPed_Temp", "NumItemPed")
                .Query.AddResultColumn("Insumo_temp", "CodItem")
                .Query.AddResultColumn("Descr_ins", "DescItem")
                .Query.AddResultColumn("DtEntrega_temp", "DtEntregaItem")
                .Query.AddResultColumn("NumContServico_temp", "ContratoItem")
                .Query.AddResultColumn("Objeto_cont", "DescContratoItem")
                .Query.AddResultColumn("Especificacao_temp", "EspecificacaoItem")
                .Query.AddResultColumn("OBS_temp", "ObservacaoItem")

                ' Converting to text with style 103 (dd/mm/yyyy) and back drops the time part, so
                ' the value is midnight of the order date.
                .Query.AddResultExpression("Convert(DateTime,CONVERT(VARCHAR(10) ,Pedidos.DtPedido_ped ,103),103)", "DtSolicitacaoPed")
                .Query.AddResultColumn("Quem_ped", "UsrSolicitacaoPed")
                .Query.AddResultColumn("Nome_usr", "NomeUsrSolicitacaoPed")
                .Query.AddResultColumn("ObsPedido_ped", "ObservacaoPed")
                .Query.AddResultColumn("Tipo_ped")

                ' Only these type codes get a label. Any other Tipo_ped value leaves DescTipoPed
                ' null.
                .Query.AddResultColumn("CASE WHEN Tipo_ped = 0 THEN '0 - Material regular'
                                             WHEN Tipo_ped = 1 THEN '1 - Material adiant. contrato'
                                             WHEN Tipo_ped = 3 THEN '3 - Patrimônio'
                                             WHEN Tipo_ped = 4 THEN '4 - Material contrato'
                                             WHEN Tipo_ped = 6 THEN '6 - Material emergencial'
                                             WHEN Tipo_ped = 7 THEN '7 - Manutenção de patrimônio'
                                             WHEN Tipo_ped = 9 THEN '9 - Material regularização'
                                             WHEN Tipo_ped = 10 THEN '10 - Material complemento' 
                                    END", "DescTipoPed")

                'Join para retornar descrição do insumo
                .Joins.Add("InsumosGeral", JoinParameter.enumJoinType.InnerJoin)
                ' Inner join: an item whose input code has no row in InsumosGeral is not returned.
                .Joins("InsumosGeral").Insumo_temp.JoinColumn = "Cod_ins"

                'Join para retornar dados da aba pedidos (SIMULTÂNEO)
                .Joins.Add("Pedidos", JoinParameter.enumJoinType.InnerJoin)
                ' The item is matched to its order header by company, project and order number,
                ' and an item without a header is excluded.
                .Joins("Pedidos").Empresa_temp.JoinColumn = "Empresa_ped"
                .Joins("Pedidos").Obra_temp.JoinColumn = "Obra_ped"
                .Joins("Pedidos").NumPedido_temp.JoinColumn = "Cod_ped"

                'Join para retornar dados do usuário
                .Joins.Add("Usuarios", JoinParameter.enumJoinType.LeftJoin)
                ' The user table is joined through Pedidos.Quem_ped rather than through the item
                ' table. The left join keeps the row when the requester has no user record,
                ' leaving Nome_usr null.
                .Joins("Usuarios").AddJoinCondition(.Joins("Pedidos"), Repositorio._Pedidos.Parameters.Quem_ped, DAL.WhereParameter.Operand.Equal).JoinColumn = "Login_usr"

                'Join para retornar dados do contrato (caso seja serviço)
                .Joins.Add("Contratos", JoinParameter.enumJoinType.LeftJoin)
                ' Left join on contract number and company, so items without a contract still
                ' return with Objeto_cont null.
                .Joins("Contratos").NumContServico_temp.JoinColumn = "Cod_cont"
                .Joins("Contratos").Empresa_temp.JoinColumn = "Empresa_cont"

                'Código do pedido para retornar os itens
                .Where.Empresa_temp.Value = empresa
                ' Company, project, input code, item number and order number together narrow the
                ' result to the requested item.
                .Where.Obra_temp.Value = obra
                .Where.Insumo_temp.Value = codItem
                .Where.ItemPed_Temp.Value = numItemPed
                .Where.NumPedido_temp.Value = codPedido

                ' Load runs the query, so it must come after all columns, joins and filters are
                ' registered.
                .Query.Load()

            End With

            ConsultarDetalhesItemPedidoMaterial = ri.DefaultView

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Thin wrapper that returns the detail query from the Rep method as a DataSet for mobile
    ''' callers.
    ''' </summary>
    Public Function ConsultarDetalhesItemPedidoMaterialMob(empresa As Integer, obra As String, codItem As String, numItemPed As Integer, codPedido As Integer) As DataSet
        Dim ri As New Repositorio.ItensCot_temp

        Try
            ConsultarDetalhesItemPedidoMaterialMob = ConsultarDetalhesItemPedidoMaterialMobRep(empresa, obra, codItem, numItemPed, codPedido).GetDataSet()
        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Builds the same material detail query as the recordset version, adds decimal-place settings
    ''' and workflow columns, and returns the loaded repository so callers can read it directly or
    ''' take its DataSet.
    ''' </summary>
    Public Function ConsultarDetalhesItemPedidoMaterialMobRep(empresa As Integer, obra As String, codItem As String, numItemPed As Integer, codPedido As Integer) As Repositorio.ItensCot_temp

        Dim ri As New Repositorio.ItensCot_temp

        Try

            With ri

                .Query.AddResultColumn("NumPedido_temp", "Cod_ped")
                .Query.AddResultColumn("Unid_temp", "UnidItem")
                .Query.AddResultColumn("QtdeCot_temp", "QtdeItem")
                .Query.AddResultColumn("PrecoOrc_temp", "PrecoItem")
                .Query.AddResultColumn("COALESCE((QtdeCot_temp * PrecoOrc_temp), 0)", "ValrTotalItem")
                .Query.AddResultColumn("Empresa_temp", "EmpresaItem")
                .Query.AddResultColumn("Obra_temp", "ObraItem")
                .Query.AddResultColumn("ItemPed_Temp", "NumItemPed")
                .Query.AddResultColumn("Insumo_temp", "CodItem")
                .Query.AddResultColumn("Descr_ins", "DescItem")
                .Query.AddResultColumn("DtEntrega_temp", "DtEntregaItem")
                .Query.AddResultColumn("NumContServico_temp", "ContratoItem")
                .Query.AddResultColumn("Objeto_cont", "DescContratoItem")
                .Query.AddResultColumn("Especificacao_temp", "EspecificacaoItem")
                .Query.AddResultColumn("OBS_temp", "ObservacaoItem")

                .Query.AddResultExpression("Convert(DateTime,CONVERT(VARCHAR(10) ,Pedidos.DtPedido_ped ,103),103)", "DtSolicitacaoPed")
                .Query.AddResultColumn("Quem_ped", "UsrSolicitacaoPed")
                .Query.AddResultColumn("Nome_usr", "NomeUsrSolicitacaoPed")
                .Query.AddResultColumn("ObsPedido_ped", "ObservacaoPed")
                .Query.AddResultColumn("Tipo_ped")

                ' Decimal places for price and quantity come from the order header, letting the
                ' client format values as the order defines them.
                .Query.AddResultColumn("CasaDecPreco_Ped", "CasasDecimaisPreco")
                .Query.AddResultColumn("CasaDecQtde_Ped", "CasasDecimaisQtde")

                .Query.AddResultColumn("CASE WHEN Tipo_ped = 0 THEN '0 - Material regular'
                                             WHEN Tipo_ped = 1 THEN '1 - Material adiant. contrato'
                                             WHEN Tipo_ped = 3 THEN '3 - Patrimônio'
                                             WHEN Tipo_ped = 4 THEN '4 - Material contrato'
                                             WHEN Tipo_ped = 6 THEN '6 - Material emergencial'
                                             WHEN Tipo_ped = 7 THEN '7 - Manutenção de patrimônio'
                                             WHEN Tipo_ped = 9 THEN '9 - Material regularização'
                                             WHEN Tipo_ped = 10 THEN '10 - Material complemento'
                                   END", "DescTipoPed")

                ' PrecoOrc_temp is returned twice, once as PrecoItem above and again here as
                ' PrecoOrc.
                .Query.AddResultColumn("Estagio_temp", "Estagio")
                .Query.AddResultColumn("Cotacao_temp", "Cotacao")
                .Query.AddResultColumn("PrecoOrc_temp", "PrecoOrc")
                .Query.AddResultColumn("Estoque_temp", "Estoque")
                .Query.AddResultColumn("QuemAlt_temp", "QuemAlt")
                .Query.AddResultColumn("DataAlt_temp", "DataAlt")
                .Query.AddResultColumn("Categ_temp", "CatItem")

                'Join para retornar descrição do insumo
                .Joins.Add("InsumosGeral", JoinParameter.enumJoinType.InnerJoin)
                .Joins("InsumosGeral").Insumo_temp.JoinColumn = "Cod_ins"

                'Join para retornar dados da aba pedidos (SIMULTÂNEO)
                .Joins.Add("Pedidos", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Pedidos").Empresa_temp.JoinColumn = "Empresa_ped"
                .Joins("Pedidos").Obra_temp.JoinColumn = "Obra_ped"
                .Joins("Pedidos").NumPedido_temp.JoinColumn = "Cod_ped"

                'Join para retornar dados do usuário
                .Joins.Add("Usuarios", JoinParameter.enumJoinType.LeftJoin)
                .Joins("Usuarios").AddJoinCondition(.Joins("Pedidos"), Repositorio._Pedidos.Parameters.Quem_ped, DAL.WhereParameter.Operand.Equal).JoinColumn = "Login_usr"

                'Join para retornar dados do contrato (caso seja serviço)
                .Joins.Add("Contratos", JoinParameter.enumJoinType.LeftJoin)
                .Joins("Contratos").NumContServico_temp.JoinColumn = "Cod_cont"
                .Joins("Contratos").Empresa_temp.JoinColumn = "Empresa_cont"

                'Código do pedido para retornar os itens
                .Where.Empresa_temp.Value = empresa
                .Where.Obra_temp.Value = obra
                .Where.Insumo_temp.Value = codItem
                .Where.ItemPed_Temp.Value = numItemPed
                .Where.NumPedido_temp.Value = codPedido

                .Query.Load()

            End With

            ' The repository itself is returned after Load, with its rows already filled.
            ConsultarDetalhesItemPedidoMaterialMobRep = ri

        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Service counterpart of the material wrapper. It takes no item number, matching the filters
    ''' of the Rep method it calls.
    ''' </summary>
    Public Function ConsultarDetalhesItemPedidoServicoMob(empresa As Integer, obra As String, codItem As String, codPedido As Integer) As DataSet
        Dim ri As New Repositorio.ItensCotServ_temp

        Try
            ConsultarDetalhesItemPedidoServicoMob = ConsultarDetalhesItemPedidoServicoMobRep(empresa, obra, codItem, codPedido).GetDataSet()
        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Loads a service order item with its header, requester and composition description. Filtering
    ''' uses only company, project, service code and order, so an order that lists the same service
    ''' on several item lines returns one row per line.
    ''' </summary>
    Public Function ConsultarDetalhesItemPedidoServicoMobRep(empresa As Integer, obra As String, codItem As String, codPedido As Integer) As Repositorio.ItensCotServ_temp

        Dim ri As New Repositorio.ItensCotServ_temp

        Try

            With ri

                .Query.AddResultColumn("NumPedido_ServTemp", "Cod_ped")
                .Query.AddResultColumn("Unid_ServTemp", "UnidItem")
                .Query.AddResultColumn("QtdeCot_ServTemp", "QtdeItem")
                .Query.AddResultColumn("PrecoOrc_ServTemp", "PrecoItem")
                ' COALESCE gives a total of 0 when the service quantity or price is null, the same
                ' rule as for materials.
                .Query.AddResultColumn("COALESCE((QtdeCot_ServTemp * PrecoOrc_ServTemp), 0)", "ValrTotalItem")
                .Query.AddResultColumn("Empresa_ServTemp", "EmpresaItem")
                .Query.AddResultColumn("Obra_ServTemp", "ObraItem")
                .Query.AddResultColumn("ItemPed_ServTemp", "NumItemPed")
                .Query.AddResultColumn("Serv_ServTemp", "CodItem")
                ' Because Composicoes is left joined, a service code with no composition row still
                ' returns, labelled 'Serviço Excluído'.
                .Query.AddResultColumn("COALESCE(descr_comp, 'Serviço Excluído')", "DescItem")
                .Query.AddResultColumn("DtInicio_ServTemp", "DtInicioServItem")
                .Query.AddResultColumn("Obs_ServTemp", "ObservacaoItem")

                .Query.AddResultExpression("Convert(DateTime,CONVERT(VARCHAR(10) ,Pedidos.DtPedido_ped ,103),103)", "DtSolicitacaoPed")
                .Query.AddResultColumn("Quem_ped", "UsrSolicitacaoPed")
                .Query.AddResultColumn("Nome_usr", "NomeUsrSolicitacaoPed")
                .Query.AddResultColumn("ObsPedido_ped", "ObservacaoPed")
                .Query.AddResultColumn("Tipo_ped")

                .Query.AddResultColumn("CasaDecPreco_Ped", "CasasDecimaisPreco")
                .Query.AddResultColumn("CasaDecQtde_Ped", "CasasDecimaisQtde")

                ' Only the service type codes 2, 11, 12 and 13 are labelled. Other values leave
                ' DescTipoPed null.
                .Query.AddResultColumn("CASE WHEN Tipo_ped = 2 THEN '2 - Serviço regular'
                                             WHEN Tipo_ped = 11 THEN '11 - Serviço emergencial'
                                             WHEN Tipo_ped = 12 THEN '12 - Serviço regularização'
                                             WHEN Tipo_ped = 13 THEN '13 - Serviço complemento'
                                    END", "DescTipoPed")

                .Query.AddResultColumn("Estagio_ServTemp", "Estagio")
                .Query.AddResultColumn("Cotacao_ServTemp", "Cotacao")
                .Query.AddResultColumn("PrecoOrc_ServTemp", "PrecoOrc")
                .Query.AddResultColumn("QuemAlt_ServTemp", "QuemAlt")
                .Query.AddResultColumn("DataAlt_ServTemp", "DataAltp")

                'Join para retornar dados da aba pedidos (SIMULTÂNEO)
                .Joins.Add("Pedidos", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Pedidos").Empresa_ServTemp.JoinColumn = "Empresa_ped"
                .Joins("Pedidos").Obra_ServTemp.JoinColumn = "Obra_ped"
                .Joins("Pedidos").NumPedido_ServTemp.JoinColumn = "Cod_ped"

                'Join para retornar dados do usuário
                .Joins.Add("Usuarios", JoinParameter.enumJoinType.LeftJoin)
                .Joins("Usuarios").AddJoinCondition(.Joins("Pedidos"), Repositorio._Pedidos.Parameters.Quem_ped, DAL.WhereParameter.Operand.Equal).JoinColumn = "Login_usr"

                'Join para retornar dados da composição (caso seja serviço)
                .Joins.Add("Composicoes", JoinParameter.enumJoinType.LeftJoin)
                ' The composition is joined by service code alone, with no company or project
                ' condition.
                .Joins("Composicoes").Serv_ServTemp.JoinColumn = "Cod_comp"

                'Código do pedido para retornar os itens
                .Where.Empresa_ServTemp.Value = empresa
                .Where.Obra_ServTemp.Value = obra
                .Where.Serv_ServTemp.Value = codItem
                .Where.NumPedido_ServTemp.Value = codPedido

                ' Runs the query once columns, joins and filters are in place. The repository
                ' returned below holds the loaded rows.
                .Query.Load()

            End With

            ConsultarDetalhesItemPedidoServicoMobRep = ri

        Catch ex As Exception
            Throw

        End Try
    End Function

#End Region


End Class
