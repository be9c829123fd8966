' Keeps a construction site's planning in line with a standard planning template, and checks a
' group's approval settings against each site in that group. One loader fills the shared lists for
' the site's current planning and another fills them for the template. The activation routine then
' walks the template's items, services and inputs, compares each against the site's data, and
' applies the template's active/inactive flag through the status repository. The remaining helpers
' build SQL text for inserts and updates. They quote text through TextoSql, and a separate pair
' produces the messages comparing approval counts.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp
Imports System.Text

Partial Public Class GerParametrizacoesGrupo

    ''' <summary>
    ''' Reads the template lists and the site lists, so both loaders must have run first. Permission
    ''' is checked once, up front; a denial only surfaces when an entry would actually be touched,
    ''' so with nothing to change the method still returns success. The first denied entry ends the
    ''' run, and changes already applied to earlier entries stay in place.
    ''' </summary>
    Private Function AtivarInativarPlanejamento(ByVal empresa As Short, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer, ByVal usuario As String) As ResultadoExecucao
        Try
            Dim resultOK As ResultadoExecucao = New ResultadoExecucao
            Dim resultPerm As New ResultadoExecucao

            Dim repObras As GerControleStatusPlanejamento = New GerControleStatusPlanejamento
            ' The status repository raises its events through the same handler as this instance.
            repObras._EventosAcoesValue = _EventosAcoesValue

            Dim enumPermPlan As EnumPermissaoUAU = EnumPermissaoUAU.Alteracao

            resultPerm = ValidarPermissaoPlanejamento(empresa, obra, usuario, "OBPLNOBR", enumPermPlan)

#Region " Atualiza Itens Planejamento "
            ' Items are matched only by Item_plt. Every template item present in the site planning
            ' has the template flag applied, whether or not the site's flag already matches.
            For Each itemPlanPadrao As PlanTotalPadraoInfo In listaItensPlanPadrao
                ' Count() converts to Boolean, so any non-zero match count counts as present and
                ' zero counts as absent.
                If listaItensPlan.Where(Function(x) x.Item_plt = itemPlanPadrao.Item_plt).Count() Then
                    If Not resultPerm.Sucesso Then
                        ' The action label comes from the template flag: AtInat_plt 0 gives "0 -
                        ' Ativar", any other value gives "1 - Inativar".
                        resultOK.Mensagem = String.Format("Não foi possivel {0} o item {1} do planejamento da obra {2}.", If(itemPlanPadrao.AtInat_plt = 0, "0 - Ativar", "1 - Inativar"), itemPlanPadrao.Item_plt, obra)
                        resultOK.AddMensagem(resultPerm.Mensagem)

                        Return resultOK
                    Else
                        repObras.InativarAtivarItemPlanejamento(empresa, obra, produto, contrato, itemPlanPadrao.Item_plt, usuario, itemPlanPadrao.AtInat_plt)
                    End If
                End If
            Next
#End Region

#Region " Atualiza Serviços Planejamento "
            ' Services are matched on the pair Item_plt and Serv_plt. As with items, every match
            ' gets the template flag regardless of its current state.
            For Each servPlanPadrao As PlanTotalPadraoInfo In listaServicosPlanPadrao
                If listaServicosPlan.Where(Function(x) x.Item_plt = servPlanPadrao.Item_plt And x.Serv_plt = servPlanPadrao.Serv_plt).Count() Then
                    If Not resultPerm.Sucesso Then
                        resultOK.Mensagem = String.Format("Não foi possivel {0} o serviço {1} do planejamento da obra {2}.", If(servPlanPadrao.AtInat_plt = 0, "0 - Ativar", "1 - Inativar"), servPlanPadrao.Serv_plt, obra)
                        resultOK.AddMensagem(resultPerm.Mensagem)

                        Return resultOK
                    Else
                        repObras.InativarServicoPlanejamento(empresa, obra, produto, contrato, servPlanPadrao.Item_plt, servPlanPadrao.Serv_plt, usuario, servPlanPadrao.AtInat_plt)
                    End If
                End If
            Next
#End Region

#Region " Atualiza Insumos Planejamento "
            For Each insPlanPadrao As InsumoPlanPadrao In listaInsumosPlanPadrao
                ' Unlike items and services, inputs are only touched when the site flag differs
                ' from the template flag. When no site row matches, FirstOrDefault returns the
                ' type's default, which is then compared against the template flag.
                If listaDadosInsumosPlan.Where(Function(x) x.Item_pi = insPlanPadrao.Item_pi And x.Serv_pi = insPlanPadrao.Serv_pi And x.CodIns_pi = insPlanPadrao.CodIns_pi).Select(Function(x) x.AtInat_pi).FirstOrDefault <> insPlanPadrao.AtInat_pi Then
                    If Not resultPerm.Sucesso Then
                        resultOK.Mensagem = String.Format("Não foi possivel {0} o insumo {1} do planejamento da obra {2}.", If(insPlanPadrao.AtInat_pi = 0, "0 - Ativar", "1 - Inativar"), insPlanPadrao.CodIns_pi, obra)
                        resultOK.AddMensagem(resultPerm.Mensagem)

                        Return resultOK
                    Else
                        ' The final False argument is passed through to the repository call
                        ' unchanged; its effect is decided there.
                        repObras.AtivarInativarInsumoPlanejamento(empresa, obra, produto, contrato, insPlanPadrao.Item_pi, insPlanPadrao.Serv_pi, insPlanPadrao.CodIns_pi, usuario, insPlanPadrao.AtInat_pi, False)
                    End If
                End If
            Next
#End Region

            ' Success is only reached when no entry hit the permission check.
            resultOK.Sucesso = True

            Return resultOK

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds an item-level PlanTotal row. The literal '-1' in Serv_plt is what
    ''' MontarUpdateItemPlanejamento filters on to find item rows. Custo_plt, RateioCRD_plt and
    ''' TransfEntreInsumos_plt are fixed literals, and the Boolean ValidarCusto_plt becomes 1 or 0.
    ''' </summary>
    Private Function MontarInsertItemPlanejamento(itemPlanPadrao As PlanTotalPadraoInfo, ByVal empresa As Short, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer, ByVal ID As Integer) As String
        Try
            Return String.Format(" INSERT INTO PlanTotal
                      (
                        Empresa_plt,
                        Obra_plt,
                        Item_plt,
                        Serv_plt,
                        Prod_plt,
                        Contrato_plt,
                        Id_plt,
                        Descr_plt,
                        g1g2_plt,
                        Qtde_plt,
                        ProdEq_plt,
                        Custo_plt,
                        RateioCRD_plt,
                        ValidarCusto_plt,
                        TipoControle_plt,
                        AtInat_plt,
                        TransfEntreInsumos_plt
                      )
                    VALUES
                      (
                        {0},
                        '{1}',
                        '{2}',
                        '-1',
                        {3},
                        {4},
                        {5},
                        '{6}',
                        {7},
                        {8},
                        {9},
                        'D',
                        0,
                        {10},
                        {11},
                        {12},
                        0
                      )", empresa, TextoSql(obra), TextoSql(itemPlanPadrao.Item_plt), produto, contrato, ID, TextoSql(itemPlanPadrao.Descr_plt), itemPlanPadrao.G1g2_plt, itemPlanPadrao.Qtde_plt, itemPlanPadrao.ProdEq_plt, If(itemPlanPadrao.ValidarCusto_plt, 1, 0), itemPlanPadrao.TipoControle_plt, itemPlanPadrao.AtInat_plt)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Changes only TipoControle_plt on the item row, identified by the full key with Serv_plt
    ''' '-1'.
    ''' </summary>
    Private Function MontarUpdateItemPlanejamento(ByVal empresa As Short, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer, ByVal item As String, ByVal tipoControle As Byte) As String
        Try
            Return String.Format(" UPDATE PlanTotal
                        SET TipoControle_plt = {0}
                      WHERE Empresa_plt = {1}
                        AND Obra_plt = '{2}'
                        AND Item_plt = '{3}'
                        AND Serv_plt = '-1'
                        AND Prod_plt = {4}
                        AND Contrato_plt = {5}", tipoControle, empresa, TextoSql(obra), TextoSql(item), produto, contrato)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same key as the item update, but targets a specific service row through its Serv_plt code.
    ''' </summary>
    Private Function MontarUpdateServicoPlanejamento(ByVal empresa As Short, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer, ByVal item As String, ByVal servico As String, ByVal tipoControle As Byte) As String
        Try
            Return String.Format(" UPDATE PlanTotal
                        SET TipoControle_plt = {0}
                      WHERE Empresa_plt = {1}
                        And Obra_plt = '{2}'
                        And Item_plt = '{3}'
                        And Serv_plt = '{4}'
                        And Prod_plt = {5}
                        And Contrato_plt = {6}", tipoControle, empresa, TextoSql(obra), TextoSql(item), TextoSql(servico), produto, contrato)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Only the unit of the one service row matching the full key is rewritten.
    ''' </summary>
    Private Function MontarUpdateUnidadeServicoPlanejamento(ByVal empresa As Short, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer, ByVal item As String, ByVal servico As String, ByVal unidade As String) As String
        Try
            Return String.Format(" UPDATE PlanTotal
                        SET Unid_plt = '{0}'
                      WHERE Empresa_plt = {1}
                        AND Obra_plt = '{2}'
                        AND Item_plt = '{3}'
                        AND Serv_plt = '{4}'
                        AND Prod_plt = {5}
                        AND Contrato_plt = {6}", TextoSql(unidade), empresa, TextoSql(obra), TextoSql(item), TextoSql(servico), produto, contrato)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Acts on the Insumos table per company, site and input code, so it is not tied to a product
    ''' or contract.
    ''' </summary>
    Private Function MontarUpdateUnidadeInsumoPlanejamento(ByVal empresa As Short, ByVal obra As String, ByVal insumo As String, ByVal unidade As String) As String
        Try
            Return String.Format("UPDATE Insumos
                        SET	Unid_ins = '{0}'
                        WHERE Empresa_ins = {1} 
                        AND Obra_ins = '{2}' 
                        AND Cod_ins = '{3}'", TextoSql(unidade), empresa, TextoSql(obra), TextoSql(insumo))

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses INSERT ... SELECT so that CodGrupo_plt can come from a subquery on Composicoes keyed by
    ''' the service code. If no composition matches, that column receives NULL. Dates are formatted
    ''' through MetodosGerais.FormatarDataBD.
    ''' </summary>
    Private Function MontarInsertServicoPlanejamento(servPlanPadrao As PlanTotalPadraoInfo, ByVal empresa As Short, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer, ByVal ID As Integer, ByVal dtInicio As Date, ByVal dtFim As Date) As String
        Try
            Return String.Format(" INSERT INTO PlanTotal
                      (
                        Empresa_plt,
                        Obra_plt,
                        Item_plt,
                        Serv_plt,
                        Prod_plt,
                        Contrato_plt,
                        Id_plt,
                        Descr_plt,
                        Unid_plt,
                        CodGrupo_plt,
                        DataIni_plt,
                        DataFim_plt,
                        g1g2_plt,
                        Qtde_plt,
                        ProdEq_plt,
                        Custo_plt,
                        RateioCRD_plt,
                        ValidarCusto_plt,
                        TipoControle_plt,
                        AtInat_plt,
                        TransfEntreInsumos_plt
                      )
                    SELECT
                        {0},
                        '{1}',
                        '{2}',
                        '{3}',
                        {4},
                        {5},
                        {6},
                        '{7}',
                        '{8}',
                        (SELECT Categ_comp FROM Composicoes WHERE Cod_comp  = '{9}'),
                        {10},
                        {11},
                        {12},
                        {13},
                        {14},
                        'D',
                        0,
                         {15},
                        {16},
                        {17},
                        0
                      ", empresa, TextoSql(obra), TextoSql(servPlanPadrao.Item_plt), TextoSql(servPlanPadrao.Serv_plt), produto, contrato, ID, TextoSql(servPlanPadrao.Descr_plt), TextoSql(servPlanPadrao.Unid_plt), TextoSql(servPlanPadrao.Serv_plt), MetodosGerais.FormatarDataBD(dtInicio, False), MetodosGerais.FormatarDataBD(dtFim, False), servPlanPadrao.G1g2_plt, servPlanPadrao.Qtde_plt, servPlanPadrao.ProdEq_plt, If(servPlanPadrao.ValidarCusto_plt, 1, 0), servPlanPadrao.TipoControle_plt, servPlanPadrao.AtInat_plt)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Creates one PlanServ row with zero quantity and NULL attachments. Mes_pls takes the same
    ''' formatted start date as Dini_pls.
    ''' </summary>
    Private Function MontarPlanServPlanejamento(ByVal empresa As Short, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer, ByVal item As String, ByVal servico As String, ByVal dtInicio As Date, ByVal dtFim As Date) As String
        Try
            Return String.Format(" INSERT INTO PlanServ
                          (
                            Empresa_pls,
                            Obra_pls,
                            Item_pls,
                            Mes_pls,
                            Serv_pls,
                            Prod_pls,
                            Contrato_pls,
                            Qdade_pls,
                            Dini_pls,
                            Dfim_pls,
                            Anexos_pls
                          )
                        VALUES
                          (
                            {0},
                            '{1}',
                            '{2}',
                             {3},
                            '{4}',
                            {5},
                            {6},
                            0,
                            {7},
                            {8},
                            NULL
                          )", empresa, TextoSql(obra), TextoSql(item), MetodosGerais.FormatarDataBD(dtInicio, False), TextoSql(servico), produto, contrato, MetodosGerais.FormatarDataBD(dtInicio, False), MetodosGerais.FormatarDataBD(dtFim, False))
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True when at least one row links the group's standard plannings to a PlanProd of
    ''' that site whose NumPadrao_ppl matches. The result rests on the recordset's RecordCount being
    ''' greater than zero.
    ''' </summary>
    Public Function ExistePlanejamentoVincEstruturaPadraoPorGrupo(empresa As Short, obra As String, grupo As String) As Boolean
        Try
            Dim sqlEntity As New SqlClientEntity
            Dim sql As New System.Text.StringBuilder
            Dim param As Specialized.ListDictionary = Nothing
            Dim recSet As UAUADODB.RecordsetClass
            Dim count As Integer

            sql.Append(String.Format("SELECT * 
                           FROM GruposDeObraPlanejamentos AS gdop
                     INNER JOIN Obras AS o
                             ON gdop.CodGrupo_gop = o.CodGrupo_obr
                     INNER JOIN PlanProd
                             ON PlanProd.Empresa_ppl = o.Empresa_obr 
                            AND PlanProd.Obra_ppl = o.cod_obr
                            AND PlanProd.NumPadrao_ppl = gdop.NumPpl_gop
                          WHERE CodGrupo_gop = '{0}'
                            AND Empresa_ppl = {1}
                            AND Obra_ppl = '{2}'", TextoSql(grupo), empresa, TextoSql(obra)))

            recSet = sqlEntity.LoadSqlRecordset(sql.ToString, param)

            count = recSet.RecordCount

            Return count > 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fills the shared site-side lists for one site, product and contract. The activation routine
    ''' compares the template against these, so this must run before it.
    ''' </summary>
    Private Sub CarregarDadosPlanejados(empresa As Short, obra As String, produto As Integer, contrato As Integer)
        Dim repPlan As New GerPlanejamento

        Try
            listaServicosPlan = ConsultarServicosPlanejamento(empresa, obra, produto, contrato).GetToList(Of PlanTotalInfo)
            listaServicosPlanServ = repPlan.ConsultarPlanServPorEmpresaObraProduto(empresa, obra, produto, contrato, String.Empty).GetToList(Of PlanServInfo)
            listaItensPlan = ConsultarItensPlanejamento(empresa, obra, produto, contrato).GetToList(Of PlanTotalInfo)
            listaInsumosPlan = ConsultarInsumosPlanejamento(empresa, obra, produto, contrato).GetToList(Of CompInsInfo)
            listaDadosInsumosPlan = ConsultarDadosInsumosPlanejamento(empresa, obra, produto, contrato).GetToList(Of PlanInsumoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Order matters here: repPlanPadrao must be loaded by primary key before the input list is
    ''' built, because that build reads its Prod_ppl and Contrato_ppl. It also stores the user in
    ''' usuarioAlteracao for later use by the class.
    ''' </summary>
    Private Sub CarregarDadosParaAtualizacaoPlanejamentoPadrao(numPlanPadrao As Integer, usuario As String, empresa As Short, obra As String)
        Try
            usuarioAlteracao = usuario

            repPlanPadrao = New PlanProdPadrao
            repPlanPadrao.LoadByPrimaryKey(numPlanPadrao)

            listaObrasGrupo = ConsultarObrasGrupoVincPlanejamento(numPlanPadrao, empresa, obra).GetToList(Of ObrasInfo)
            listaItensPlanPadrao = ConsultarItensPlanejamentoPadrao(numPlanPadrao).GetToList(Of PlanTotalPadraoInfo)
            listaServicosPlanPadrao = ConsultarServicosPlanejamentoPadrao(numPlanPadrao).GetToList(Of PlanTotalPadraoInfo)
            listaInsumosPlanPadrao = MontarListaInsumosPlanejamentoPadrao(numPlanPadrao, repPlanPadrao.Prod_ppl, repPlanPadrao.Contrato_ppl)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Loads every site whose CodGrupo_obr equals the configuration's group code. For each site it
    ''' fetches that site's approval record and passes it with the group configuration to the
    ''' per-site check.
    ''' </summary>
    Public Function ValidarConfiguracoesAprovacoesDaObra(configAprovacaoGruposDeObraInfo As ConfigAprovacaoGruposDeObraInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim repObrasGrupo As New Repositorio.Obras
        Dim obrasInfoList As List(Of ObrasInfo)
        Dim aprovacoesInfo As ObraAprovacoesInfo
        Dim repObraAprovacoes As New ObraAprovacoes

        Try
            repObrasGrupo.loadDefaultView($"SELECT * FROM obras WHERE CodGrupo_obr = '{TextoSql(configAprovacaoGruposDeObraInfo.CodGrpObra_caeo)}'")

            obrasInfoList = repObrasGrupo.GetToList(Of ObrasInfo)

            For Each obraInfo As ObrasInfo In obrasInfoList
                aprovacoesInfo = repObraAprovacoes.ConsultarObraAprovacoesPorChave(obraInfo.Empresa_obr, obraInfo.Cod_obr).GetInfoData
                resultado.Mensagem = $"Empresa: {obraInfo.Empresa_obr}"
                resultado.Mensagem = $"Obra: {obraInfo.Cod_obr}"
                resultado.Mensagem = " "
                resultado.Mensagem = ValidarConfiguracoesAprovacaoDaObra(configAprovacaoGruposDeObraInfo, aprovacoesInfo).Mensagem
                resultado.Mensagem = " "
            Next

            ' Success means Mensagem is blank once trimmed.
            resultado.Sucesso = resultado.Mensagem.Trim = ""

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Checks seven approval kinds. Only those whose column is non-null in the group configuration
    ''' produce a message, built from the site's current count and the configured count. The two
    ''' values are not compared, so a configured kind always yields text. Each kind maps to a site
    ''' column by literal name; for example, NumAprovacaoSolicitacaoPgto_caeo pairs with
    ''' NumAprovSolicitacaoPlan_oa under AprovSolicPlanej.
    ''' </summary>
    Public Function ValidarConfiguracoesAprovacaoDaObra(configAprovacaoGruposDeObraInfo As ConfigAprovacaoGruposDeObraInfo, obraAprovacoesInfo As ObraAprovacoesInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao

        Try
            If Not configAprovacaoGruposDeObraInfo.IsColumnNull(configAprovacaoGruposDeObraInfo.ColumnNames.NumAprovacaoContrato_caeo) Then
                resultado.Mensagem = RetornarMensagemAlteracaoAprovObra(EnumAprovObra.Contrato, obraAprovacoesInfo.GetValueColumn("NumAprovContrato_oa"), configAprovacaoGruposDeObraInfo.GetValueColumn(configAprovacaoGruposDeObraInfo.ColumnNames.NumAprovacaoContrato_caeo))
            End If
            If Not configAprovacaoGruposDeObraInfo.IsColumnNull(configAprovacaoGruposDeObraInfo.ColumnNames.NumAprovacaoCotacaoPorObra_caeo) Then
                resultado.Mensagem = RetornarMensagemAlteracaoAprovObra(EnumAprovObra.CotacaoPorObra, obraAprovacoesInfo.GetValueColumn("NumAprovSimulacao_oa"), configAprovacaoGruposDeObraInfo.GetValueColumn(configAprovacaoGruposDeObraInfo.ColumnNames.NumAprovacaoCotacaoPorObra_caeo))
            End If
            If Not configAprovacaoGruposDeObraInfo.IsColumnNull(configAprovacaoGruposDeObraInfo.ColumnNames.NumAprovacaoItensExtrapolados_caeo) Then
                resultado.Mensagem = RetornarMensagemAlteracaoAprovObra(EnumAprovObra.ItensExtrapolados, obraAprovacoesInfo.GetValueColumn("NumAprovItemExtrapolado_oa"), configAprovacaoGruposDeObraInfo.GetValueColumn(configAprovacaoGruposDeObraInfo.ColumnNames.NumAprovacaoItensExtrapolados_caeo))
            End If
            If Not configAprovacaoGruposDeObraInfo.IsColumnNull(configAprovacaoGruposDeObraInfo.ColumnNames.NumAprovacaoItensPedido_caeo) Then
                resultado.Mensagem = RetornarMensagemAlteracaoAprovObra(EnumAprovObra.ItensPedido, obraAprovacoesInfo.GetValueColumn("NumAprovItemPedido_oa"), configAprovacaoGruposDeObraInfo.GetValueColumn(configAprovacaoGruposDeObraInfo.ColumnNames.NumAprovacaoItensPedido_caeo))
            End If
            If Not configAprovacaoGruposDeObraInfo.IsColumnNull(configAprovacaoGruposDeObraInfo.ColumnNames.NumAprovacaoMedicao_caeo) Then
                resultado.Mensagem = RetornarMensagemAlteracaoAprovObra(EnumAprovObra.Medicao, obraAprovacoesInfo.GetValueColumn("NumAprovMedicao_oa"), configAprovacaoGruposDeObraInfo.GetValueColumn(configAprovacaoGruposDeObraInfo.ColumnNames.NumAprovacaoMedicao_caeo))
            End If
            If Not configAprovacaoGruposDeObraInfo.IsColumnNull(configAprovacaoGruposDeObraInfo.ColumnNames.NumAprovacaoRequisicao_caeo) Then
                resultado.Mensagem = RetornarMensagemAlteracaoAprovObra(EnumAprovObra.Requisicao, obraAprovacoesInfo.GetValueColumn("NumAprovItemReqCompra_oa"), configAprovacaoGruposDeObraInfo.GetValueColumn(configAprovacaoGruposDeObraInfo.ColumnNames.NumAprovacaoRequisicao_caeo))
            End If
            If Not configAprovacaoGruposDeObraInfo.IsColumnNull(configAprovacaoGruposDeObraInfo.ColumnNames.NumAprovacaoSolicitacaoPgto_caeo) Then
                resultado.Mensagem = RetornarMensagemAlteracaoAprovObra(EnumAprovObra.AprovSolicPlanej, obraAprovacoesInfo.GetValueColumn("NumAprovSolicitacaoPlan_oa"), configAprovacaoGruposDeObraInfo.GetValueColumn(configAprovacaoGruposDeObraInfo.ColumnNames.NumAprovacaoSolicitacaoPgto_caeo))
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Nothing, empty or whitespace values become "Nenhuma"; the ?. operator keeps a Nothing input
    ''' from throwing. Example: Contrato with current "2" and informed "" gives "…de contrato atual:
    ''' 2" and "…de contrato informada: Nenhuma", each followed by a line break. An enum value not
    ''' listed below leaves the label empty.
    ''' </summary>
    Private Function RetornarMensagemAlteracaoAprovObra(tipoAprovacao As EnumAprovObra, valorAtual As String, valorInformado As String) As String
        Dim tipoAprovacaoStr As String = String.Empty
        Dim mensagem As String

        Try
            If String.IsNullOrEmpty(valorAtual?.Trim()) Then
                valorAtual = "Nenhuma"
            End If
            If String.IsNullOrEmpty(valorInformado?.Trim()) Then
                valorInformado = "Nenhuma"
            End If

            Select Case tipoAprovacao
                Case EnumAprovObra.Contrato : tipoAprovacaoStr = "contrato"
                Case EnumAprovObra.CotacaoPorObra : tipoAprovacaoStr = "cotação por obra"
                Case EnumAprovObra.ItensExtrapolados : tipoAprovacaoStr = "itens extrapolados"
                Case EnumAprovObra.ItensPedido : tipoAprovacaoStr = "itens de pedido"
                Case EnumAprovObra.Medicao : tipoAprovacaoStr = "medição"
                Case EnumAprovObra.Requisicao : tipoAprovacaoStr = "requisição"
                Case EnumAprovObra.AprovSolicPlanej : tipoAprovacaoStr = "aprovação de solicitação de planejamento"
            End Select

            mensagem = $"Qtde. aprovações para aprovação de {tipoAprovacaoStr} atual: {valorAtual}{vbNewLine}Qtde. aprovações para aprovação de {tipoAprovacaoStr} informada: {valorInformado}{vbNewLine}"

            Return mensagem
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Convert.ToString turns Nothing into an empty string, and each single quote is doubled so the
    ''' text fits inside a quoted SQL literal, e.g. a'b becomes a''b.
    ''' </summary>
    Private Shared Function TextoSql(valor As Object) As String
        Return Convert.ToString(valor).Replace("'", "''")
    End Function
End Class
