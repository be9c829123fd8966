' Validates a contract-execution tracking entry (Acompanhamento) before it is saved. It checks the
' quantity against the planned quantity for a plan month, and a service bound to a production
' typology must be tracked per customized unit, at most 1 per unit. It also refuses blank dates, a
' closed month and contract items that no longer exist. QtdeAcompanharValida runs the quantity
' checks with summed SQL queries built from one shared filter, and
' QtdeAcompanharValidaOuExcluirAcServEstrutura picks the quantity and calls it on insert or
' change, or hands an unlinked change to ExcluirAcServicoEstrutura. Each check returns a
' ValidadeAcompanhamento that starts valid and becomes invalid with a message on the first
' failure, and exceptions are rethrown unchanged.
Imports Talledex.UAU.Utils
Imports Talledex.UAU.Repositorio.UAUComunic
Imports Talledex.UAU.GestaoArmazenamentos.Comp
Imports Talledex.UAU.ConfigInadimplencia.Comp

Imports System.Data.SqlClient

Imports System.Xml.XPath

Imports Talledex.UAU.Repositorio.StoredProcedures
Imports Talledex.UAU.ContratosVendas.Comp
Imports Talledex.UAU.Comp.CapaSubempreiteiraIntra
Imports Talledex.UAU.Comp.CalculosAcompanhamento
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Imports Talledex.UAU.Dal.Contracts.Tickets.Responses

Imports Talledex.UAU.Cobranca.Services

Imports Talledex.UAU.Comp.AcompContrato
Imports Talledex.UAU.Comp.EstruturasCustosOrcamento
Imports Talledex.UAU.Comp.GerEstruturasCustosOrcamento
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Repositorio.Enumeradores


Partial Public Class GerAcompExecContrato

#Region " Métodos Públicos "

    ''' <summary>
    ''' Refuses the quantity when a typology-bound service is tracked without a unit, when the
    ''' planned total would be exceeded, or when a customized unit would pass 1; otherwise returns
    ''' the initial valid result. tpAcomp selects the table pair: Servico reads PlanServ and
    ''' AcServico, while Estrutura reads EstruturaPlan and AcServicoEstrut and adds the sequence to
    ''' every filter.
    ''' </summary>
    Public Function QtdeAcompanharValida(ByVal empresa As Int16, ByVal obra As String, _
                                         ByVal mes As Date, ByVal produto As Integer, _
                                         ByVal numContratoPl As Integer, ByVal item As String, _
                                         ByVal servico As String, _
                                         ByVal qtdeAcomp As Object, ByVal tpAcomp As TipoAcompanhamento, _
                                         ByVal seqEstrutura As String, ByVal numAcomAlterado As Integer, _
                                         ByVal casaDec As CasaDecimal, _
                                         Optional ByVal UnidPers As Integer = 0, Optional ByVal retrabalho As Boolean = False) As ValidadeAcompanhamento

        ' Starts valid; each failing check overwrites the message and flag and returns at once, so
        ' only one reason is ever reported.
        Dim validMens As New ValidadeAcompanhamento(True, String.Empty, Nothing)

        ' Shared by both first-stage queries; the filter text refers to these parameters by name,
        ' so every placeholder needs a matching entry here, and the Num_acs entry is added only
        ' when an existing entry is being changed.
        Dim colParam As New System.Collections.Specialized.ListDictionary
        Dim strBuiderFiltro As New Text.StringBuilder
        Dim strBuiderSql As New Text.StringBuilder

        Dim filtro As String = String.Empty
        Dim sql As String = String.Empty

        Dim rsAcomp As New UAUrecordset()
        Dim entidadeSql As New SqlClientEntity()

        Dim qtdePl As Decimal = 0
        Dim qtdeAcomp_final As Decimal = 0

        'Instanciando acesso á dados.
        Dim DsPlanServ As New GerPlanTotal
        Dim DsPlan As New GerPlanejamento

        Try

            ' Normalizes the incoming Object with MetodosGerais.Dec so the sums below are compared
            ' as Decimal whatever the caller passed, such as the Double sent by the wrapper below.
            qtdeAcomp = MetodosGerais.Dec(qtdeAcomp)

            '---------------------------------------------------------------------
            'INICIO DO COMANDO
            'Definição dos filltros e parâmetros que serão passados dependendo do tipo de totalização
            colParam.Add(_EstruturaPlan.Parameters.Empresa_ep, empresa)
            colParam.Add(_EstruturaPlan.Parameters.Obra_ep, obra)
            colParam.Add(_EstruturaPlan.Parameters.Item_ep, item)
            colParam.Add(_EstruturaPlan.Parameters.Mes_ep, mes)
            colParam.Add(_EstruturaPlan.Parameters.Serv_ep, servico)
            colParam.Add(_EstruturaPlan.Parameters.Prod_ep, produto)
            colParam.Add(_EstruturaPlan.Parameters.Contrato_ep, numContratoPl)

            ' The filter is written once with the neutral suffix _xx and reused by both queries;
            ' each query replaces _xx with its own column suffix after formatting, giving _pls,
            ' _ep, _acs or _acest.
            With strBuiderFiltro

                .AppendFormat(" Empresa_xx = {0} AND ", _EstruturaPlan.Parameters.Empresa_ep.Name)
                .AppendFormat(" Obra_xx = {0} AND ", _EstruturaPlan.Parameters.Obra_ep.Name)
                .AppendFormat(" Item_xx = {0} AND ", _EstruturaPlan.Parameters.Item_ep.Name)
                .AppendFormat(" Mes_xx = {0} AND ", _EstruturaPlan.Parameters.Mes_ep.Name)
                .AppendFormat(" Serv_xx = {0} AND ", _EstruturaPlan.Parameters.Serv_ep.Name)
                .AppendFormat(" Prod_xx = {0} AND ", _EstruturaPlan.Parameters.Prod_ep.Name)
                .AppendFormat(" Contrato_xx = {0} ", _EstruturaPlan.Parameters.Contrato_ep.Name)

                ' For structure tracking the sequence narrows both the planned and the tracked
                ' sums to one structure line; service tracking sums over all sequences.
                If tpAcomp = TipoAcompanhamento.Estrutura Then
                    colParam.Add(_EstruturaPlan.Parameters.Sequencia_ep, seqEstrutura)
                    .AppendFormat(" AND Sequencia_xx = {0} ", _EstruturaPlan.Parameters.Sequencia_ep.Name)
                End If

            End With

            'Qtde_pl
            sql = "SELECT SUM({0}) AS QtdePl FROM {1} WHERE {2}"
            ' The first query sums the planned quantity; the column is Qdade for PlanServ and Qtde
            ' for EstruturaPlan, and the template's column, table and filter slots are filled
            ' before the suffix replacement.
            With strBuiderSql
                Select Case tpAcomp
                    Case TipoAcompanhamento.Servico
                        .AppendFormat(sql, "Qdade_xx", "PlanServ", strBuiderFiltro.ToString)
                        ' Replace runs over the whole builder, so the summed column and every
                        ' filter column receive the same table suffix in one pass.
                        .Replace("_xx", "_pls")

                    Case TipoAcompanhamento.Estrutura
                        .AppendFormat(sql, "Qtde_xx", "EstruturaPlan", strBuiderFiltro.ToString)
                        .Replace("_xx", "_ep")

                End Select
                rsAcomp = entidadeSql.LoadSqlRecordset(strBuiderSql.ToString, colParam, UAUADODB.CommandTypeEnum.adCmdText)
                ' qtdePl is the planned total for the month, item, service, product and contract,
                ' and also the sequence for structures.
                qtdePl = MetodosGerais.Dec(rsAcomp.Fields("QtdePl").Value)
            End With

            'Qtde Acomp
            strBuiderSql.Clear()

            ' This template must stay in sql: the customized-unit block further down reuses it
            ' without reassigning, so it too sums tracked quantity.
            sql = "SELECT SUM(Qtde_xx) AS QtdeAcomp FROM {0} WHERE {1}"
            With strBuiderSql
                Select Case tpAcomp
                    Case TipoAcompanhamento.Servico
                        .AppendFormat(sql, "AcServico", strBuiderFiltro.ToString)
                        .Replace("_xx", "_acs")
                        ' The exclusion clause is only prepared here and appended below when an
                        ' entry is being edited; both cases bind the same _AcServico Num_acs
                        ' parameter, only the column name differs.
                        filtro = String.Format(" AND {0} <> {1} ", "Num_acs", _AcServico.Parameters.Num_acs.Name)

                    Case TipoAcompanhamento.Estrutura
                        .AppendFormat(sql, "AcServicoEstrut", strBuiderFiltro.ToString)
                        .Replace("_xx", "_acest")
                        filtro = String.Format(" AND {0} <> {1} ", "NumAcs_acest", _AcServico.Parameters.Num_acs.Name)
                End Select

                'Condição para ao se alterar um acompanhamento não contabilize ele mesmo no valor já acompanhado
                If numAcomAlterado > 0 Then
                    ' Keeps the entry under change out of the sum so it is not counted twice: a
                    ' stored 20 being changed to 25 is compared as others + 25, not others + 20 +
                    ' 25.
                    colParam.Add(_AcServico.Parameters.Num_acs, numAcomAlterado)
                    strBuiderSql.Append(filtro)
                End If

                'Obtendo recordset com o total já acompanhado no mës
                rsAcomp = entidadeSql.LoadSqlRecordset(strBuiderSql.ToString, colParam, UAUADODB.CommandTypeEnum.adCmdText)
                ' qtdeAcomp_final is the quantity already tracked for this plan month by other
                ' entries.
                qtdeAcomp_final = MetodosGerais.Dec(rsAcomp.Fields("QtdeAcomp").Value)

            End With
            'FIM DA CONSULTA
            '-------------------------------------------------------------------------------------


            '-----------------------------------------------------------------------------------------------------------
            'Se qtdedade já acomanada ultrapassará o saldo disponível então a gravação não será permitida
            'VALIDAÇÃO DA QTDE PLANEJADA CONTRA QTDE JÁ ACOMPANHADA
            'Consultando se há serviço vinculado a uma tipologia
            Dim rsServVinculadoTipPrd As New ServicosTipologiaProducao
            Dim DsTipolgProducao As New GerTipologiaProducao
            ' Looks up whether the service is bound to a production typology; the returned view
            ' also supplies the work, product and service descriptions shown in the message.
            rsServVinculadoTipPrd = DsTipolgProducao.ConsultarServicosVinculados(String.Empty, empresa, obra, item, produto, servico, numContratoPl)
            ' Applies to service tracking only and sits before the retrabalho test, so rework
            ' entries without a customized unit (UnidPers = 0) are refused too.
            If tpAcomp = TipoAcompanhamento.Servico AndAlso rsServVinculadoTipPrd.DefaultView.RecordCount > 0 And UnidPers = 0 Then

                validMens.MensValidacao = "Este serviço está vinculado a uma tipologia de produção, portanto só pode ser acompanhado por unidade personalizada " & vbCrLf & vbCrLf & _
                                            "     Obra : " & obra & " - " & rsServVinculadoTipPrd.DefaultView.Fields("Descr_obr").Value & vbCrLf & _
                                            "     Item : " & item & vbCrLf & _
                                            "     Produto : " & produto & " - " & rsServVinculadoTipPrd.DefaultView.Fields("Descricao_ppl").Value & vbCrLf & _
                                            "     Contrato : " & numContratoPl & vbCrLf & _
                                            "     Serviço : " & servico & " - " & rsServVinculadoTipPrd.DefaultView.Fields("Descr_plt").Value & vbCrLf & _
                                            "     Mês Pl. : " & mes.ToString("MM/yyyy")
                validMens.AcompValido = False
                Return validMens
            End If

            ' Rework entries skip both quantity limits below; only the typology rule above applies
            ' to them.
            If retrabalho = False Then
                'Verificando se a qtde. planejada é menor que o quantitativo já acompanhado
                If (qtdeAcomp_final + qtdeAcomp) > qtdePl Then
                    ' Planned total exceeded: planned 100, already 80 and new 30 give 110 > 100,
                    ' so the entry is refused and the message shows 20 available; reaching exactly
                    ' 100 is allowed. The descriptions are fetched only on this failing path.
                    validMens.MensValidacao = "Quantidade a ser acompanhada ultrapassa a quantidade planejada no mês para o seguinte item : " & vbCrLf & vbCrLf & _
                                               "     Obra : " & obra & vbCrLf & _
                                               "     Item : " & item & " - " & DsPlan.BuscarDescricaoItemPaiPl(empresa, obra, numContratoPl, produto, item) & vbCrLf & _
                                               "     Produto : " & produto & " - " & DsPlan.BuscarDescrProdutoObra(empresa, obra, produto, numContratoPl) & vbCrLf & _
                                               "     Contrato : " & numContratoPl & vbCrLf & _
                                               "     Serviço : " & servico & " - " & DsPlanServ.BuscarDescrServicoObra(empresa, obra, numContratoPl, produto, item, servico) & vbCrLf

                    'SE FOR ACOMPANHAMENTO DE ESTRUTURA
                    If tpAcomp = TipoAcompanhamento.Estrutura Then
                        validMens.MensValidacao &= "     Sequência : " & seqEstrutura & vbCrLf
                    End If

                    ' Quantities are formatted with the "N" format and casaDec.Qtde decimal
                    ' places, so N2 shows two places.
                    validMens.MensValidacao &= "     Mês Pl. : " & mes.ToString("MM/yyyy") & vbCrLf & _
                                               "     Qt. Plan. : " & Format(qtdePl, "N" & casaDec.Qtde) & vbCrLf & _
                                               "     Qt. Acomp. : " & Format(qtdeAcomp_final, "N" & casaDec.Qtde) & vbCrLf & _
                                               "     Qt. Disp. : " & Format(qtdePl - qtdeAcomp_final, "N" & casaDec.Qtde)
                    validMens.AcompValido = False

                    Return validMens
                End If

                '---------------------------------------------------------------------------
                'Validando a Qtde a ser acompanhada contra a qtde  máxima para itens com 
                'unidades personalizadas (Máximo de 1 gera para cada Unidade Pesonalizada) (SE O ITEM ESTIVER VINCULADO NA TIPOLOGIA)
                If UnidPers > 0 Then

                    'Definição dos filltros e parâmetros que serão passados dependendo do tipo de totalização
                    colParam.Clear()
                    ' Parameters and both builders are rebuilt because this query drops the month:
                    ' the per-unit limit counts tracked quantity across all plan months, not only
                    ' mes.
                    strBuiderFiltro.Clear()
                    strBuiderSql.Clear()

                    ' Same parameters as the first stage minus Mes_ep; Clear also removed Num_acs,
                    ' so it is added again below when editing.
                    colParam.Add(_EstruturaPlan.Parameters.Empresa_ep, empresa)
                    colParam.Add(_EstruturaPlan.Parameters.Obra_ep, obra)
                    colParam.Add(_EstruturaPlan.Parameters.Item_ep, item)
                    colParam.Add(_EstruturaPlan.Parameters.Serv_ep, servico)
                    colParam.Add(_EstruturaPlan.Parameters.Prod_ep, produto)
                    colParam.Add(_EstruturaPlan.Parameters.Contrato_ep, numContratoPl)


                    With strBuiderFiltro

                        .AppendFormat(" Empresa_xx = {0} AND ", _EstruturaPlan.Parameters.Empresa_ep.Name)
                        .AppendFormat(" Obra_xx = {0} AND ", _EstruturaPlan.Parameters.Obra_ep.Name)
                        .AppendFormat(" Item_xx = {0} AND ", _EstruturaPlan.Parameters.Item_ep.Name)
                        .AppendFormat(" Serv_xx = {0} AND ", _EstruturaPlan.Parameters.Serv_ep.Name)
                        .AppendFormat(" Prod_xx = {0} AND ", _EstruturaPlan.Parameters.Prod_ep.Name)
                        .AppendFormat(" Contrato_xx = {0} ", _EstruturaPlan.Parameters.Contrato_ep.Name)

                        If tpAcomp = TipoAcompanhamento.Estrutura Then
                            colParam.Add(_EstruturaPlan.Parameters.Sequencia_ep, seqEstrutura)
                            .AppendFormat(" AND Sequencia_xx = {0} ", _EstruturaPlan.Parameters.Sequencia_ep.Name)
                        End If

                    End With


                    ' Builds on the second template still held in sql, so this again sums tracked
                    ' quantity from AcServico or AcServicoEstrut, now restricted to the customized
                    ' unit.
                    With strBuiderSql
                        Select Case tpAcomp
                            Case TipoAcompanhamento.Servico
                                .AppendFormat(sql, "AcServico", strBuiderFiltro.ToString)
                                .Replace("_xx", "_acs")
                                filtro = String.Format(" AND {0} <> {1} ", "Num_acs", _AcServico.Parameters.Num_acs.Name)

                            Case TipoAcompanhamento.Estrutura
                                .AppendFormat(sql, "AcServicoEstrut", strBuiderFiltro.ToString)
                                .Replace("_xx", "_acest")
                                filtro = String.Format(" AND {0} <> {1} ", "NumAcs_acest", _AcServico.Parameters.Num_acs.Name)
                        End Select

                        'Montando Fitro para verificar o quantitativo já gerado para unidades personalizadas diferentes da que está sendo gerada
                        'Direta por ACSERVICO/ESTRUT
                        strBuiderSql.AppendFormat(" AND NumPer_acs = " & UnidPers)

                        'Condição para ao se alterar um acompanhamento não contabilize ele mesmo no valor já acompanhado
                        If numAcomAlterado > 0 Then
                            ' Re-adds the exclusion so an edited entry for this unit does not
                            ' count its own stored quantity.
                            colParam.Add(_AcServico.Parameters.Num_acs, numAcomAlterado)
                            strBuiderSql.Append(filtro)
                        End If

                        'Obtendo recordset com o total já acompanhado para as unidaes diferentes
                        rsAcomp = entidadeSql.LoadSqlRecordset(strBuiderSql.ToString, colParam, UAUADODB.CommandTypeEnum.adCmdText)
                        ' qtdeAcomp_final now holds what is already tracked for this customized
                        ' unit by other entries.
                        qtdeAcomp_final = MetodosGerais.Dec(rsAcomp.Fields("QtdeAcomp").Value)

                        ' Each customized unit may total at most 1: already 0.5 plus new 0.5
                        ' passes, while already 1 plus new 0.5 gives 1.5 and is refused, with the
                        ' message showing that total.
                        If retrabalho = False AndAlso (qtdeAcomp_final + qtdeAcomp) > 1 Then
                            validMens.MensValidacao = "O serviço está vinculado à uma tipologia e a quantidade máxima a ser acompanhada para cada unidade de personalização é '1' : " & vbCrLf & vbCrLf & _
                                        "     Obra : " & obra & vbCrLf & _
                                        "     Item : " & item & vbCrLf & _
                                        "     Produto : " & produto & " - " & DsPlan.BuscarDescrProdutoObra(empresa, obra, produto, numContratoPl) & vbCrLf & _
                                        "     Contrato : " & numContratoPl & vbCrLf & _
                                        "     Serviço : " & servico & " -  - " & DsPlanServ.BuscarDescrServicoObra(empresa, obra, numContratoPl, produto, item, servico) & vbCrLf & _
                                        "     Mês Pl. : " & mes.ToString("MM/yyyy") & vbCrLf & _
                                        "     Qt. Gerada : " & Format(qtdeAcomp_final + qtdeAcomp, "N" & casaDec.Qtde)

                            validMens.AcompValido = False

                            Return validMens
                        End If
                    End With
                End If
            End If

            'FIM DA VALIDAÇÂO DA QTDE A SER ACOMPANHADA
            '------------------------------------------------------------------------------------------------------------

            Return validMens

        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace.
            Throw

        Finally

            If Not colParam Is Nothing Then
                colParam = Nothing
            End If

            If Not strBuiderFiltro Is Nothing Then
                strBuiderFiltro = Nothing
            End If

            If Not strBuiderSql Is Nothing Then
                strBuiderSql = Nothing
            End If

            If Not rsAcomp Is Nothing Then
                rsAcomp = Nothing
            End If

            If Not entidadeSql Is Nothing Then
                entidadeSql = Nothing
            End If

        End Try

    End Function

#End Region


    '*******************************************************************************
    'PROCEDIMENTO....:  Função QtdeAcompanharValidaOuExcluirAcServEstrutura
    'Retorno.........:  True  -> Caso o acomapanhamento fique dentro do quantitativo válido
    '                   False -> Caso o acomapanhamento ultrapasse o saldo para acompanhar
    'PARAMETROS:                               
    'Tipo                        Nome                                   Descrição
    'Enumeradores.AcaoRegistro   tpAcaoAcomp                            Tipo de ação para obter ser validado
    'TipoAcompanhamento          tpAcomp                                Tipo de acimpanhamento (serviço ou estrutura)
    'Acompanhamento              acomp                                  Novios dados para gravação
    'CasaDecimal                 casaDecGeral                           Informações da casa decimal 
    'String                      obra                                   Obra
    'Date                        mes                                    Mês do planejamento
    'Boolean                     deveGravarAcompVincPl                  Deve grava o acompanhamento ?
    'Integer                     numAcs                                 Número do acompanhamento a ser apagado
    'Short                       empresaAtiva                           Código da empresa atia
    'String                      usuarioLogado                          Usário atual
    'Double                      qtdAcompUnid                           Quantitativo do acompanhamento
    '*******************************************************************************
    Private Function QtdeAcompanharValidaOuExcluirAcServEstrutura(ByVal tpAcaoAcomp As Enumeradores.AcaoRegistro, _
                                                                  ByVal tpAcomp As GerAcompExecContrato.TipoAcompanhamento, _
                                                                  ByVal acomp As Acompanhamento, _
                                                                  ByVal casaDecGeral As CasaDecimal, _
                                                                  ByVal obra As String, _
                                                                  ByVal mes As Date, _
                                                                  ByVal deveGravarAcompVincPl As Boolean, _
                                                                  ByVal numAcs As Integer, _
                                                                  ByVal empresaAtiva As Int16, _
                                                                  ByVal usuarioLogado As String, _
                                                                  Optional ByVal numPerson As Int32 = Nothing, _
                                                                  Optional ByVal qtdAcompUnid As Double = Nothing, _
                                                                  Optional ByVal retrabalho As Boolean = False) As ValidadeAcompanhamento

        ' Returned unchanged when deveGravarAcompVincPl is False and the action is not Alterar, or
        ' when the action is neither Inserir nor Alterar.
        Dim validMens As New ValidadeAcompanhamento(True, String.Empty, Nothing)
        Dim acomps As New AcompanhamentoServico

        Try

            'Validando a quantidade a ser gerada
            If deveGravarAcompVincPl Then
                ' Declared Double and passed into the Object parameter of QtdeAcompanharValida,
                ' which converts it to Decimal.
                Dim qtde As Double
                ' Only Inserir and Alterar are validated here; any other action returns the
                ' initial valid result.
                Select Case tpAcaoAcomp
                    Case Enumeradores.AcaoRegistro.Inserir, Enumeradores.AcaoRegistro.Alterar
                        ' numPerson defaults to Nothing, which is 0 for Int32, so without a unit
                        ' the entry's own QtdeAcomp_aec is checked; with a unit, qtdAcompUnid is
                        ' checked and numPerson becomes UnidPers, enabling the per-unit limit.
                        If numPerson > 0 Then
                            qtde = qtdAcompUnid
                        Else
                            qtde = acomp.QtdeAcomp_aec
                        End If

                        ' numAcs arrives as numAcomAlterado, so a positive number keeps that
                        ' stored entry out of the already-tracked sum and 0 excludes nothing;
                        ' product, contract, item and sequence come from the plan-link (VincPlan)
                        ' fields, not the contract fields.
                        validMens = _
                            QtdeAcompanharValida( _
                                acomp.Empresa_aec, _
                                obra, _
                                mes, _
                                acomp.ProdVincPlan_aec, _
                                acomp.ContratoVincPlan_aec, _
                                acomp.ItemVinculadoPlan_aec, _
                                acomp.Serv_aec, _
                                qtde, _
                                tpAcomp, _
                                acomp.SeqVincPlan_aec, _
                                numAcs, _
                                casaDecGeral, numPerson, retrabalho)

                End Select

                'Excluindo acompanhamento
            ElseIf tpAcaoAcomp = Enumeradores.AcaoRegistro.Alterar Then

                ' A changed entry that is no longer recorded against the plan has its link record
                ' numAcs, with company, work, contract and entry code, handed to
                ' ExcluirAcServicoEstrutura, whose result becomes the return value.
                acomps.Empresa = acomp.Empresa_aec
                acomps.Obra = obra
                acomps.NumAcompServ = numAcs
                acomps.ContratoServ = acomp.Contrato_aec
                acomps.CodAcompExeContrato = acomp.Cod_aec

                validMens = ExcluirAcServicoEstrutura(acomps, False, empresaAtiva, usuarioLogado, False)

            End If

            'Retornando
            Return validMens

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' True only when the stored record was below 100 percent and the incoming entry is exactly
    ''' 100: stored 80 and new 100 give True, stored 100 and new 100 give False. With no stored
    ''' record porcAnterior stays 0, so a new entry at 100 also gives True.
    ''' </summary>
    Private Function AlterouPorcentagemParaCemPorCento(ByVal acomp As Acompanhamento) As Boolean

        Dim acompEC As New AcompExecContrato

        Dim porcAnterior As Double = 0
        Try

            ' Reads the stored entry by company, contract and entry code, the code narrowed to
            ' Short with CShort.
            acompEC = ConsultarAcompPorChave(acomp.Empresa_aec, acomp.Contrato_aec, CShort(acomp.Cod_aec))
            If acompEC.RowCount > 0 Then
                porcAnterior = acompEC.Porc_aec
            End If


            Return (porcAnterior < 100 And acomp.Porc_aec = 100)

        Catch ex As Exception
            Throw
        Finally
            If Not acompEC Is Nothing Then
                acompEC = Nothing
            End If
        End Try
    End Function


    ''' <summary>
    ''' Verifica as condições para poder gravar o acompanhamento
    ''' </summary>
    ''' <param name="acomp">Dadsdos do acompanhamento</param>
    ''' <returns>True -> Se não houver impesitivos para a gravação do acomp.<br></br>
    '''          False -> Caso haja impeditivos para a gravação do acomp.</returns>
    ''' <remarks></remarks>
    Private Function PodeGravarAcompanhamentoDeExecucaoDeContrato(ByVal acomp As Acompanhamento, ByVal obra As String, ByVal mesPl As Date, ByVal indice As Short, Optional ByVal NumPer As Integer = 0) As ValidadeAcompanhamento

        ' Every later check runs only while novaValidacao is still True and the first block is an
        ' ElseIf chain, so at most one reason ever reaches strTextoMensg.
        Dim validMens As New ValidadeAcompanhamento(True, String.Empty, Nothing)
        Dim tpAcompMens As String = String.Empty
        Dim strTextoMensg As New Text.StringBuilder
        Dim novaValidacao As Boolean = True
        Try
            '---------------------------------------------------------------------------
            'Determinando a descrição do tipo de acompanhamento esrutura ou serviço
            If acomp.TipoTotalizacao_aec = 1 And Not String.IsNullOrEmpty(acomp.CodItem_aec) Then
                ' An entry is described as a structure, naming CodItem_aec, only when
                ' TipoTotalizacao_aec is 1 and it has a structure code; otherwise it is described
                ' as a service naming Serv_aec. indice appears as the Item number in the message.
                tpAcompMens = String.Format("para a estrutura: {0} {1} - {2} [Item: {3}]", vbCrLf, acomp.CodItem_aec, acomp.DescrServico_aec, indice)
            Else
                tpAcompMens = String.Format("para o serviço: {0} {1} - {2} [Item: {3}]", vbCrLf, acomp.Serv_aec, acomp.DescrServico_aec, indice)
            End If
            '---------------------------------------------------------------------------
            'Validações para poder inclui e alterar acompanhamentos
            If acomp.DtInicio_aec = #12:00:00 AM# OrElse acomp.DtInicio_aec = "#12:00:00 AM#" OrElse acomp.DtInicio_aec = #12/30/1899# Then
                ' A date counts as blank when it equals the zero Date (#12:00:00 AM#, which is
                ' Date.MinValue), its string form, or #12/30/1899#, the OLE Automation zero date;
                ' the start date is checked before the end date.
                novaValidacao = False
                strTextoMensg.AppendFormat("Data de Início não especificada {0}", tpAcompMens)

            ElseIf acomp.DtFim_aec = #12:00:00 AM# OrElse acomp.DtFim_aec = "#12:00:00 AM#" OrElse acomp.DtFim_aec = #12/30/1899# Then

                novaValidacao = False
                strTextoMensg.AppendFormat("Data de Término não especificada {0}", tpAcompMens)

            ElseIf acomp.StatusVincPl_aec = 1 And acomp.Porc_aec >= 100 Then

                ' The plan-link fields are required only when the entry is linked
                ' (StatusVincPl_aec = 1) and at 100 percent or more; a missing plan item is then
                ' reported before a missing plan month.
                If String.IsNullOrEmpty(acomp.ItemVinculadoPlan_aec) Then
                    novaValidacao = False
                    strTextoMensg.AppendFormat("Informe o item do planejamento a ser acompanhado {0}", tpAcompMens)

                ElseIf mesPl = #12:00:00 AM# OrElse mesPl = "#12:00:00 AM#" OrElse mesPl = #12/30/1899# Then

                    novaValidacao = False
                    strTextoMensg.Append("Mês Pl. não informado para o(s) acompanhamento(s) com vínculo ao planejamento.")

                End If

            End If

            'Realiznado validações para o preenchimento de datas
            If mesPl <> #12:00:00 AM# AndAlso mesPl <> "#12:00:00 AM#" AndAlso mesPl <> #12/30/1899# Then

                'Validando o preenchimento da data de Início, caso seja um acompanhamento com vinculo da planejamento
                If novaValidacao Then

                    'Verificar se já foi realizado fechamento do mês
                    Using DsVolta As New GerVolta
                        ' Runs only with a real plan month and no earlier failure; a month already
                        ' closed for this company and work blocks saving.
                        If DsVolta.RealizouFechamento(GerVolta.TipoVolta.Mes, acomp.Empresa_aec, obra, mesPl, True) Then
                            novaValidacao = False
                            strTextoMensg.AppendFormat("O Fechamento do mês {0} já foi realizado.", mesPl.ToString("MM/yyyy"))
                        End If
                    End Using

                End If

            End If

            'Validando se o item que o usuário está acompanhano ainda existe no contrato
            'A valiação abaixo somente se aplica para o acompanhamento no Plan no qual não possui uma unidade personalizada
            If novaValidacao AndAlso NumPer <= 0 Then
                ' Skipped for entries with a customized unit (NumPer > 0); otherwise
                ' AlterouItemDoContrato compares the entry's service, pending quantity, item, code
                ' and sequence with the contract, and its message is passed through unchanged.
                Using DsContrato As New GerContratos
                    Dim validContrat As ValidadeContrato = DsContrato.AlterouItemDoContrato(acomp.Empresa_aec, acomp.Contrato_aec, acomp.Serv_aec, acomp.QtdeFaltaAcomp_aec, acomp.Item_aec, acomp.Cod_aec, acomp.CodItem_aec, acomp.Sequencia_aec)
                    If Not validContrat.ContratoValido Then
                        novaValidacao = False
                        strTextoMensg.AppendFormat("{0}", validContrat.MensValidacao)

                    End If

                End Using
            End If

            ' validMens changes only on failure, so a passing entry returns the initial valid
            ' result with an empty message.
            If Not novaValidacao Then
                validMens.AcompValido = novaValidacao
                validMens.MensValidacao = strTextoMensg.ToString
            End If

            Return validMens

        Catch ex As Exception
            Throw
        Finally
            If Not strTextoMensg Is Nothing Then
                strTextoMensg = Nothing
            End If

        End Try

    End Function

    ''' <summary>
    ''' Returns an "Item: x - Serv./Mat.: y" line when the entry's item and service are no longer in
    ''' the contract, and empty text otherwise; entries with zero or negative quantity are not
    ''' looked up at all.
    ''' </summary>
    Private Function MontarMensagemDoItemAcompanharInexistenteNoContrato(ByVal acomp As Acompanhamento) As String
        Dim mensagem As String = String.Empty
        Try
            If acomp.QtdeAcomp_aec > 0 Then

                Using DsContratos As New GerContratos
                    Dim existeItem As Boolean = DsContratos.ItemExistenteNoContrato(acomp.Empresa_aec, acomp.Contrato_aec, acomp.Item_aec, acomp.Serv_aec)

                    If Not existeItem Then
                        mensagem = String.Format("Item: {0}  -  Serv./Mat.: {1} ", acomp.Item_aec, acomp.Serv_aec)
                    End If
                End Using

            End If

            Return mensagem
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Wraps the item lines in a header naming the company and contract; with no item text it
    ''' returns empty text, so callers see nothing missing.
    ''' </summary>
    Private Function MontarMensagemGeralDeItensInexistentesNoContrato(ByVal mensItens As String, ByVal empresa As Int16, ByVal numContrato As Int32) As String
        Dim mensagem As String = String.Empty
        Try
            If Not String.IsNullOrEmpty(mensItens) Then
                mensagem = "O(s) item(ns) do contrato foi(ram) excluído(s) por outro usuário UAU!" & vbCrLf
                mensagem &= "e não poderá(ão) ser acompanhado(s)." & vbCrLf & vbCrLf
                mensagem &= "Dados para análise: " & vbCrLf & vbCrLf
                mensagem &= "Empresa: " & empresa & vbCrLf & "Contrato: " & numContrato & vbCrLf & mensItens
            End If

            Return mensagem
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Chains the two builders above: a non-empty item line marks the entry invalid with the full
    ''' message, otherwise the initial valid result is returned.
    ''' </summary>
    Private Function ItemAcompanharExistenteNoContrato(ByVal acomp As Acompanhamento) As ValidadeAcompanhamento
        Dim validMens As New ValidadeAcompanhamento(True, String.Empty, Nothing)
        Dim secItensAcompAlterados As String = String.Empty
        Dim mensagem As String = String.Empty

        Try
            secItensAcompAlterados = MontarMensagemDoItemAcompanharInexistenteNoContrato(acomp)

            If Not String.IsNullOrEmpty(secItensAcompAlterados) Then
                mensagem = MontarMensagemGeralDeItensInexistentesNoContrato(secItensAcompAlterados, acomp.Empresa_aec, acomp.Contrato_aec)
                validMens.AcompValido = False
                validMens.MensValidacao = mensagem
            End If

            Return validMens
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
