Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.Comp.Documentos
Imports Talledex.UAU.Comp.Aprovacao
Imports Talledex.UAU.Comp.Planejamento

Partial Public Class GerItensPedidos

    ''' <summary>
    ''' Valida o bloqueio no pedido de acordo com o lead time de aprovação 
    ''' </summary>
    ''' <param name="listaItemPedido">Lista de itens de pedido.</param>
    ''' <param name="empresa">Código da empresa.</param>
    ''' <param name="obra">Código da obra.</param>
    ''' <returns>Lista de itens de pedido com a validações aplicadas.</returns>
    ''' Tarefa:45178
    ''' Data:12/05/2022
    Public Function ValidarListaTipoPedidoLeadTimeAprovacao(ByVal listaItemPedido As List(Of ItemPedidoValidacao),
                                                            ByVal empresa As Int16, ByVal obra As String) As List(Of ItemPedidoValidacao)
        Dim objLeadTime As New GerLeadTime
        Dim dataLeadTimeAprovacao As Date
        Dim tipoPedidoLeadTime As Integer
        Dim msgValidacao As String

        Dim gerConfig As New GerConfiguracoesUAU
        Dim configEmpresa As New ConfigEmpresas
        Try
            configEmpresa = gerConfig.ConsultarConfigEmpresaPorChave(empresa, 0, "wstrconfirmacot", 0)
            ' This is a string comparison, not a numeric one. The lead-time check runs for any
            ' configured value that sorts after "0". Otherwise the list comes back unchanged and
            ' unfiltered.
            If configEmpresa.Valor_cfg > "0" Then

                'Consulta a data de início para validação do lead time de aprovação
                dataLeadTimeAprovacao = objLeadTime.RetornarDataLeadTimeAprovacao(empresa, obra, Enumeradores.TipoLeadTime.PedidoDeCompraDeMaterialAprovacao)
                ' The list is replaced, not just filtered for the loop. Items of any other order
                ' type are dropped from the returned list, so callers get back only material,
                ' service and material-service items.
                listaItemPedido = (From I In listaItemPedido
                                   Where I.TipoPedido = Enumeradores.TipoPedido.Material Or I.TipoPedido = Enumeradores.TipoPedido.Servico Or I.TipoPedido = Enumeradores.TipoPedido.Material_Servico
                                   Select I).ToList()


                For Each itemPedido As ItemPedidoValidacao In listaItemPedido
                    ' The last argument tells the lead-time rule whether the item is a service
                    ' order.
                    tipoPedidoLeadTime = RetornarTipoPedidoLeadTimeAprovacao(itemPedido.DataEntrega, dataLeadTimeAprovacao, itemPedido.TipoPedido, itemPedido.TipoPedido = Enumeradores.TipoPedido.Servico)
                    ' A result of -1 means the order type stays as it is. A result equal to
                    ' Material_Servico produces the "emergencial" message, and any other
                    ' non-negative result produces the "não emergencial" one.
                    If tipoPedidoLeadTime > -1 Then
                        ' Only a failure is written. Items whose type does not change keep
                        ' whatever ResultadoValidacao and MensagemValidacao they already had.
                        itemPedido.ResultadoValidacao = False
                        msgValidacao = IIf(tipoPedidoLeadTime = Enumeradores.TipoPedido.Material_Servico, "O pedido foi alterado para emergencial, pois a data de entrega está menor", "O pedido foi alterado para não emergencial, pois a data de entrega está maior")
                        itemPedido.MensagemValidacao = msgValidacao + " que o lead time de aprovação."
                    End If
                Next
            End If

            Return listaItemPedido
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Altera um item de pedido da tabela temporária.
    ''' </summary>
    ''' <param name="infoItemPed">Informações do item de pedido que será alterado.</param>
    ''' Tarefa: 45196
    ''' Data: 08/06/2022
    Public Sub AlterarItemPedMat(ByVal infoItemPed As ItensCot_tempInfo)
        Try
            Dim gerItensCot_temp As New ItensCot_temp

            gerItensCot_temp.Alter(infoItemPed)

        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace kept.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Altera um item de pedido da tabela temporária.
    ''' </summary>
    ''' <param name="infoItemPed">Informações do item de pedido que será alterado.</param>
    ''' Tarefa: 45197
    ''' Data: 08/06/2022
    Public Sub AlterarItemPedServ(ByVal infoItemPed As ItensCotServ_tempInfo)
        Try
            Dim gerItensCot_temp As New ItensCotServ_temp

            gerItensCot_temp.Alter(infoItemPed)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Atualiza os campos de valores extrapolados no item de pedido da Tabela temporária.
    ''' </summary>
    ''' <param name="empresa">Código da Empresa.</param>
    ''' <param name="obra">Código da Obra.</param>
    ''' <param name="pedido">Número do pedido.</param>
    ''' <param name="itemPedido">Número do item do pedido.</param>
    ''' <param name="insumo">Código do insumo.</param>
    ''' <param name="percExtrapolado">Valor do percentual Extrapolado</param>
    ''' <param name="valorExtrapolado">Valor do valor extrapolado</param>
    ''' Tarefa: 45620
    ''' Data: 25/07/2022
    Public Sub AtualizaValoresExtrapoladosItemPedido(ByVal empresa As Int16, ByVal obra As String, ByVal pedido As Integer, ByVal itemPedido As Integer, ByVal insumo As String, ByVal percExtrapolado As Double, ByVal valorExtrapolado As Double)
        Try
            Dim gerItensCotTemp As New ItensCot_temp
            Dim stbQuery As New System.Text.StringBuilder

            ' Str is used rather than ToString because it always writes a period as the decimal
            ' separator, whatever the culture. For example, Str(12.5) gives " 12.5" with a leading
            ' space for the sign, where a pt-BR ToString would give "12,5" and break the SQL.
            ' Quote characters in obra and insumo are doubled so the values stay inside their SQL
            ' literals.
            stbQuery.Append(String.Format(" UPDATE ItensCot_temp
                             SET PercExtrapolado_temp  = {0} ,
                                 ValorExtrapolado_temp = {1} 
                           WHERE Empresa_temp = {2}
                             AND Obra_temp = '{3}'
                             AND NumPedido_temp = {4}
                             AND ItemPed_Temp = {5}
                             AND Insumo_temp = '{6}'", Str(percExtrapolado), Str(valorExtrapolado), empresa, Replace(obra, "'", "''"), pedido, itemPedido, Replace(insumo, "'", "''")))

            ' No parameter list is passed because all values are already written into the SQL
            ' text.
            gerItensCotTemp.ExecuteSql(stbQuery.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Exclui o item de pedido de serviço com origem de frete e deleta as aprovações relacionadas, e caso for o último item de pedido ativo, desconfirma pedido requisição de compra de frete.
    ''' </summary>
    ''' <param name="empresa">Código da empresa</param>
    ''' <param name="obra">Código da Obra.</param>
    ''' <param name="numPedRequisicao">Número do pedido da requisição.</param>
    ''' <param name="usuario">Código do usuário que está executando a função.</param>
    ''' Tarefa: 46145
    ''' Data: 23/09/2022
    ''' Data: 15/10/2024 
    ''' Tarefa: 56706 - Adaptação de projeto via API para UAU 10.4.
    ''' Data: 02/12/2024
    ''' Tarefa: 62257
    Public Sub ExcluirItemPedServicoFreteRequisicaoCompra(ByVal empresa As Int16, ByVal obra As String, ByVal numPedRequisicao As Integer, ByVal usuario As String)
        Try

            Dim gerReqCompra As New GerRequisicaoCompra
            Dim reqCompra As New RequisicaoCompra
            Dim gerItemPedServ As New ItensCotServ_temp
            Dim infoItemPedServ As New ItensCotServ_tempInfo
            Dim dtoDados As New DtoDadosAprovacaoServico
            Dim gerPed As New GerPedidos
            Dim itemExcluido As Boolean

            reqCompra = gerReqCompra.ConsultarRequisicaoPorChave(empresa, numPedRequisicao, obra)

            'Se existir pedido de requisição de compra de frete e estiver atrelado
            If reqCompra.RowCount > 0 AndAlso reqCompra.NumPedFrete_ReqComp <> 0 Then

                ' The first argument is a composite key of company and site, e.g. empresa 1 and
                ' obra "OB01" become "1|OB01". The order number searched is the freight order
                ' linked to the requisition, not numPedRequisicao.
                gerItemPedServ = ConsultarItensPedidoDeServicoPorObra(empresa & "|" & obra, "", reqCompra.NumPedFrete_ReqComp, "", "", "", "", "", False)

                'Exclui os itens de pedidos ativos e deleta as aprovações relacionadas
                itemExcluido = Not gerItemPedServ.DefaultView.EOF
                While Not gerItemPedServ.DefaultView.EOF
                    'Caso não existir itens não excluídos, o pedido é desconfirmado.
                    If gerItemPedServ.Cotacao_ServTemp <> 0 And gerItemPedServ.Excluido_Servtemp = 0 Then
                        itemExcluido = False
                    End If

                    'Caso o item estiver ativo, ele é excluído
                    If gerItemPedServ.Cotacao_ServTemp = 0 And gerItemPedServ.Excluido_Servtemp = 0 Then

                        ' Excluir as justificaticas do pedido
                        ExcluirJustificativaItemPed(gerItemPedServ.Empresa_ServTemp, gerItemPedServ.Obra_ServTemp,
                                                    gerItemPedServ.NumPedido_ServTemp, gerItemPedServ.ItemPed_ServTemp,
                                                    gerItemPedServ.Serv_ServTemp)

                        ' The info object is a snapshot of the current row. The deletion flags are
                        ' set on it and saved through AlterarItemPedServ, so the row is kept and
                        ' only marked deleted.
                        infoItemPedServ = gerItemPedServ.GetInfoData()

                        infoItemPedServ.Excluido_Servtemp = 1
                        ' A deleted item is also unconfirmed, so it cannot stay confirmed while
                        ' excluded.
                        infoItemPedServ.Confirmado_ServTemp = 0
                        infoItemPedServ.UsrDel_Servtemp = usuario
                        ' The deletion time comes from the local clock of the machine running this
                        ' code.
                        infoItemPedServ.DataDel_Servtemp = Now()

                        AlterarItemPedServ(infoItemPedServ)

                        dtoDados.ExcluirAprovacaoPedServ(gerItemPedServ.Empresa_ServTemp, gerItemPedServ.Obra_ServTemp,
                                                         gerItemPedServ.NumPedido_ServTemp, gerItemPedServ.Serv_ServTemp, "")
                        gerPed.ExcluirItemPedSIPorItemPed(gerItemPedServ.Empresa_ServTemp,
                                                           gerItemPedServ.Obra_ServTemp,
                                                           gerItemPedServ.NumPedido_ServTemp,
                                                           gerItemPedServ.Serv_ServTemp,
                                                           gerItemPedServ.ItemPed_ServTemp)
                    End If

                    ' Without this the While never reaches EOF and the loop never ends.
                    gerItemPedServ.MoveNext()

                End While

                'Caso os itens de pedido da requisição de compra de frete forem cancelados, a requisição de compra de frete é desconfirmada e o vínculo é retirado.
                'Caso o pedido tiver origem do sistema e todos os itens forem excluídos, o pedido é desconfirmado.
                If reqCompra.Origem_ReqComp = Enumeradores.TipoOrigemPedido.Sistema And itemExcluido Then

                    gerItemPedServ.DefaultView.MoveFirst()

                    'Consulta a requisição de compra de frete vinculada.
                    reqCompra = gerReqCompra.ConsultarRequisicaoPorChave(empresa, reqCompra.NumPedFrete_ReqComp, obra)

                    If reqCompra.RowCount > 0 Then
                        ' Only the stage is changed. Every other field of the freight requisition
                        ' is written back as loaded.
                        reqCompra.Estagio_ReqComp = Enumeradores.EstagioPedido.estNaoConfirmado
                        reqCompra.Alter(reqCompra.GetInfoData)
                    End If

                End If
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Função que exclui a justificativa do item pedido.
    ''' </summary>
    ''' <param name="empresa">Código da empresa</param>
    ''' <param name="obra">Código da obra</param>
    ''' <param name="pedido">Número do pedido</param>
    ''' <param name="itemPedido">Número do item pedido</param>
    ''' <param name="insumoServ">Código do insumo</param>
    ''' Tarefa: 47258
    ''' Data: 21/02/2023
    Public Sub ExcluirJustificativaItemPed(ByVal empresa As Int16, ByVal obra As String, ByVal pedido As Integer, ByVal itemPedido As Integer, ByVal insumoServ As String)
        Try
            Dim gerJustificativaItensCot As New JustificativaItensCot

            With gerJustificativaItensCot
                .Where.Empresa_jus.Value = empresa
                .Where.Obra_jus.Value = obra
                .Where.NumPedido_jus.Value = pedido
                .Where.ItemPed_jus.Value = itemPedido
                .Where.Insumo_jus.Value = insumoServ
                ' Every justification matching all five keys is removed in a single DELETE.
                .Query.DeleteFromQuery("AND")
            End With

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Consulta a quantidade ou valor total do pedido de um insumo na cotação.
    ''' </summary>
    ''' <param name="codigoEmpresa">Código da empresa.</param>
    ''' <param name="codigoObra">Código da obra.</param>
    ''' <param name="numeroCotacao">Número da cotação</param>
    ''' <param name="codigoInsumo">Número do codigo de insumo.</param>
    ''' <param name="tipoControle">Tipo de controle do insumo, 0: Quantidade, 1: Valor Monetário</param>
    ''' <returns>A quantidade ou valor monetário do pedido relacionado ao insumo</returns>
    ''' Tarefa: 47532
    ''' Data: 04/04/2023
    Public Overloads Function ConsultarQuantidadePedidoItemMaterialPorInsumoCotacao(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal numeroCotacao As Integer, ByVal codigoInsumo As String, ByVal tipoControle As Integer) As Double
        Try
            Dim gerItemMaterial As New ItensCot_temp

            With gerItemMaterial
                ' COALESCE turns the SUM of no matching rows into 0 instead of NULL. The value is
                ' quantity times budget price, e.g. rows of 10 at 2.5 and 4 at 3.0 give quantity
                ' 14 and value 37.
                .Query.AddResultColumn("COALESCE(SUM(QtdeCot_temp), 0)", "quantidadePedido")
                .Query.AddResultColumn("COALESCE(SUM(QtdeCot_temp * PrecoOrc_temp), 0)", "valorPedido")
                .Where.Empresa_temp.Value = codigoEmpresa
                .Where.Obra_temp.Value = codigoObra
                ' No stage or deletion filter is applied here, unlike the contract query, which
                ' counts only quoted items.
                .Where.Cotacao_temp.Value = numeroCotacao
                .Where.Insumo_temp.Value = codigoInsumo
                .Query.Load("AND")

                If .RowCount > 0 Then

                    ' Only tipoControle 1 returns the value. Any other number returns the
                    ' quantity.
                    If tipoControle = 1 Then
                        Return .GetColumn("valorPedido")
                    Else
                        Return .GetColumn("quantidadePedido")
                    End If


                Else
                    ' Zero is returned when the aggregate query yields no row at all.
                    Return 0
                End If

            End With

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consulta a quantidade ou valor total do pedido de um insumo no contrato.
    ''' </summary>
    ''' <param name="codigoEmpresa">Código da empresa.</param>
    ''' <param name="codigoObra">Código da obra.</param>
    ''' <param name="numeroContrato">Número do contrato</param>
    ''' <param name="codigoInsumo">Número do codigo de insumo.</param>
    ''' <param name="tipoControle">Tipo de controle do insumo, 0: Quantidade, 1: Valor Monetário</param>
    ''' <returns>A quantidade ou valor monetário do pedido relacionado ao insumo</returns>
    ''' Tarefa: 47532
    ''' Data: 04/04/2023
    Public Overloads Function ConsultarQuantidadePedidoItemMaterialPorInsumoContrato(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal numeroContrato As Integer, ByVal codigoInsumo As String, ByVal tipoControle As Integer) As Double
        Try
            Dim gerItemMaterial As New ItensCot_temp

            With gerItemMaterial
                .Query.AddResultColumn("COALESCE(SUM(QtdeCot_temp), 0)", "quantidadeContrato")
                .Query.AddResultColumn("COALESCE(SUM(QtdeCot_temp * PrecoOrc_temp), 0)", "valorTotalContrato")
                .Where.Empresa_temp.Value = codigoEmpresa
                .Where.Obra_temp.Value = codigoObra
                .Where.NumContServico_temp.Value = numeroContrato
                .Where.Insumo_temp.Value = codigoInsumo
                ' Only items in the quoted stage are summed, so items not yet quoted do not count
                ' toward the contract total.
                .Where.Estagio_temp.Value = Enumeradores.EstagioItensCot_temp.estCotado
                .Query.Load("AND")

                If .RowCount > 0 Then

                    If tipoControle = 1 Then
                        Return .GetColumn("valorTotalContrato")
                    Else
                        Return .GetColumn("quantidadeContrato")
                    End If


                Else
                    Return 0
                End If

            End With

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consulta o Itens de pedido da Planilha Orçamentária que está sendo contratado, sendo filtrado pelo serviço que é do tipo Quantidade
    ''' </summary>
    ''' <param name="codigoEmpresa">Código da empresa.</param>
    ''' <param name="codigoObra">Código da obra.</param>
    ''' <param name="codigoProduto">Código do produto.</param>
    ''' <param name="codigoContrato">Código do contrato.</param>
    ''' <param name="codigoItemPl">Código do item da Planilha Orçamentária.</param>
    ''' <param name="codigoServicoPl">Código do serviço da Planilha Orçamentária.</param>
    ''' <returns>Retorna um monitor com todos os itens ativo com o serviço sendo do tipo Quantidade</returns>
    ''' Tarefa: 47544
    ''' Data: 05/04/2023
    Public Function ConsultarItemPedSiDoTipoQuantidadePorServicoPl(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal codigoProduto As Integer, ByVal codigoContrato As Integer, ByVal codigoItemPl As String, ByVal codigoServicoPl As String) As ItemPedSI
        Try
            Dim gerItemPedSI As New ItemPedSI
            Dim gerInsumo As New Insumos

            ' Relaciona as tabelas
            With gerItemPedSI
                ' Order items are joined to inputs through the linked input (InsVinc_pedsi), not
                ' through the order item's own input.
                .Joins.Add(gerInsumo.InfoEntityName, JoinParameter.enumJoinType.InnerJoin)
                .Joins(gerInsumo.InfoEntityName).Empresa_pedsi.JoinColumn = gerInsumo.Where.Empresa_ins.Column
                .Joins(gerInsumo.InfoEntityName).Obra_pedsi.JoinColumn = gerInsumo.Where.Obra_ins.Column
                .Joins(gerInsumo.InfoEntityName).InsVinc_pedsi.JoinColumn = gerInsumo.Where.Cod_ins.Column

                ' Itens de pedido sem confirmar e com serviço do tipo quantidade
                .Where.Empresa_pedsi.Value = codigoEmpresa
                .Where.Obra_pedsi.Value = codigoObra
                .Where.Produto_pedsi.Value = codigoProduto
                .Where.Contrato_pedsi.Value = codigoContrato
                .Where.Item_pedsi.Value = codigoItemPl
                .Where.Servico_pedsi.Value = codigoServicoPl

                ' This filter belongs to the joined Insumos table, so it must be added to the
                ' query explicitly. Setting it on gerInsumo alone has no effect on the load.
                gerInsumo.Where.G1G2_ins.Value = Enumeradores.TipoControleInsumo.Quantidade
                .Query.AddWhereParemeter(gerInsumo.Where.G1G2_ins)

                .Query.Load()

                Return gerItemPedSI
            End With

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta o Itens de pedido da Cotação
    ''' </summary>
    ''' <param name="codigoEmpresa">Código da empresa.</param>
    ''' <param name="codigoObra">Código da obra.</param>
    ''' <param name="numeroCotacao">Número da cotação.</param>
    ''' <param name="codigoInsumo">Código do insumo.</param>
    ''' <param name="numeroPedido">Numero do pedido</param>
    ''' <returns>Retorna um monitor com todos os itens ativo com o pedido informado</returns>
    ''' Tarefa: 47562
    ''' Data: 11/04/2023
    Public Function ConsultarItensPedidoNaCotacaoPorNumeroPed(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal numeroCotacao As Integer, ByVal codigoInsumo As String, ByVal numeroPedido As String) As ItensCot_temp
        Try
            Dim gerItensPedido As New ItensCot_temp

            With gerItensPedido
                ' Itens de pedido sem confirmar
                .Where.Empresa_temp.Value = codigoEmpresa
                .Where.Obra_temp.Value = codigoObra
                .Where.Cotacao_temp.Value = numeroCotacao
                .Where.Insumo_temp.Value = codigoInsumo
                ' Every item of the quotation is returned except those of the given order. The
                ' result is ordered by quantity, smallest first.
                .Where.NumPedido_temp.Operator = WhereParameter.Operand.NotEqual
                .Where.NumPedido_temp.Value = numeroPedido
                .Query.AddOrderBy("Qtde_temp", WhereParameter.Dir.ASC)

                .Query.Load("AND")

                Return gerItensPedido
            End With

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta os itens de pedido de serviço da cotação
    ''' </summary>
    ''' <param name="codigoEmpresa">Código da empresa.</param>
    ''' <param name="codigoObra">Código da obra.</param>
    ''' <param name="numeroCotacao">Número da cotação.</param>
    ''' <param name="codigoServico">Código do serviço.</param>
    ''' <param name="numeroPedido">Número do pedido</param>
    ''' <returns>Retorna um monitor com todos os itens ativo com o pedido informado excluindo o informado no parâmetro</returns>
    ''' Tarefa: 47595
    ''' Data: 12/04/2023
    Public Function ConsultarItensPedidoDeServicoNaCotacaoPorNumeroPed(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal numeroCotacao As Integer, ByVal codigoServico As String, ByVal numeroPedido As String) As ItensCotServ_temp
        Try
            Dim gerItensPedidoServ As New ItensCotServ_temp

            With gerItensPedidoServ
                ' Itens de pedido sem confirmar
                .Where.Empresa_ServTemp.Value = codigoEmpresa
                .Where.Obra_ServTemp.Value = codigoObra
                .Where.Cotacao_ServTemp.Value = numeroCotacao
                .Where.Serv_ServTemp.Value = codigoServico
                ' Every service item of the quotation is returned except those of the given order.
                ' The result is ordered by quantity, smallest first.
                .Where.NumPedido_ServTemp.Operator = WhereParameter.Operand.NotEqual
                .Where.NumPedido_ServTemp.Value = numeroPedido
                .Query.AddOrderBy("Qtde_ServTemp", WhereParameter.Dir.ASC)
                .Query.Load("AND")

                Return gerItensPedidoServ
            End With

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consultar itens de pedido de frete ativos fora da cotação.
    ''' </summary>
    ''' <param name="codigoEmpresa">Código da Empresa.</param>
    ''' <param name="codigoObra">Código da Obra.</param>
    ''' Data: 09/04/2023
    ''' Tarefa: 47534
    Public Function ConsultarItensPedidoFreteAtivosForaDaCotacao(ByVal codigoEmpresa As Integer, ByVal codigoObra As String) As ItensCot_temp
        Try
            Dim gerItensPedido As New ItensCot_temp
            Dim gerPedido As New Pedidos

            ' Relaciona as tabelas
            With gerItensPedido
                .Joins.Add(gerPedido.InfoEntityName, JoinParameter.enumJoinType.InnerJoin)
                .Joins(gerPedido.InfoEntityName).Empresa_temp.JoinColumn = gerPedido.Where.Empresa_ped.Column
                .Joins(gerPedido.InfoEntityName).Obra_temp.JoinColumn = gerPedido.Where.Obra_ped.Column
                .Joins(gerPedido.InfoEntityName).NumPedido_temp.JoinColumn = gerPedido.Where.Cod_ped.Column

                ' Itens de Frete fora da cotação ativos
                .Where.Empresa_temp.Value = codigoEmpresa
                .Where.Obra_temp.Value = codigoObra
                ' A quotation value of ItemIndefinido marks items that are not linked to any
                ' quotation.
                .Where.Cotacao_temp.Value = Enumeradores.SituacaoItemNaCotacao.ItemIndefinido
                .Where.Estagio_temp.Value = Enumeradores.EstagioItensCot_temp.estNaoCotado
                .Where.Excluido_temp.Value = Enumeradores.ItemExcluido.Nao

                'tipo de pedido de frete
                gerPedido.Where.Tipo_ped.Value = Enumeradores.TipoPedido.Frete
                .Query.AddWhereParemeter(gerPedido.Where.Tipo_ped)

                .Query.Load()

                Return gerItensPedido
            End With

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Exclui um item de pedido do insumo da Tabela PedidosSI com o codigo do insumo e numero do item de pedido informado.
    ''' </summary>
    ''' <param name="codigoEmpresa">Código da Empresa.</param>
    ''' <param name="codigoObra">Código da Obra.</param>
    ''' <param name="numeroPedido">Número do pedido.</param>
    ''' <param name="insumoPedido">Codigo do Insumo do pedido</param>
    ''' <param name="itemInsumoPed">Número do item de pedido de insumo.</param>
    ''' Tarefa: 47683
    ''' Data: 01/05/2023
    Public Sub ExcluirItemPedSiPorInsumoPedido(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal numeroPedido As Integer, ByVal insumoPedido As String, ByVal itemInsumoPed As Integer)
        Try
            Dim gerItemPedSI As New ItemPedSI

            gerItemPedSI.Where.Empresa_pedsi.Value = codigoEmpresa
            gerItemPedSI.Where.Obra_pedsi.Value = codigoObra
            gerItemPedSI.Where.NumPedido_pedsi.Value = numeroPedido
            gerItemPedSI.Where.Insumo_pedsi.Value = insumoPedido
            gerItemPedSI.Where.ItemPed_pedsi.Value = itemInsumoPed

            ' The delete matches all five keys together, so only the item with that input and item
            ' number in that order is removed.
            gerItemPedSI.Query.DeleteFromQuery("AND")

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Consulta os pedidos de compra aprovados por usuário, empresa e obra.
    ''' </summary>
    ''' <param name="usuario">Código do Usuário.</param>
    ''' <param name="empresaObra">Código/Codigo/Dias de Aprovação da Empresa da Obra.</param>
    ''' <param name="numPedido">Número do pedido.</param>
    ''' <param name="diasAprovacao">Lista de dias de aprovação.</param>
    ''' Data: 12/09/2023
    ''' Tarefa: 48236
    Public Function ConsultarPedidoCompraAprovadoPorUsuarioEmpresaObra(ByVal usuario As String, ByVal empresaObra As String, Optional ByVal numPedido As Integer = 0, Optional ByVal diasAprovacao As Integer = -1, Optional ByVal tipoPedido As Talledex.UAU.Comp.Aprovacao.Enumeradores.EnTipoPedido = Talledex.UAU.Comp.Aprovacao.Enumeradores.EnTipoPedido.Material_Servico) As UAUADODB.Recordset
        Try

            Dim infoPedidos As New Pedidos
            ' No parameter list is passed to the load, so the SQL built by the helper must be
            ' complete on its own.
            Dim sql As String = MontarConsultaPedidoCompraAprovadoPorUsuarioEmpObr(usuario, empresaObra, numPedido, diasAprovacao, tipoPedido)
            Dim prtValores As System.Collections.Specialized.ListDictionary = Nothing

            Return infoPedidos.LoadSqlRecordset(sql, prtValores, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
