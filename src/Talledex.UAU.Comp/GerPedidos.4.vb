' Partial class GerPedidos reads and changes purchase orders (Pedidos), their item links
' (ItemPedSI) and temporary quote items (ItensCot_temp). Each method builds a fresh DAL entity and
' then either fills its Where, Query and Joins collections and calls Load or DeleteFromQuery with
' "AND", or sends hand-built SQL through ExecuteSql or loadDefaultView. Query methods return the
' loaded entity, and the caller reads its rows and columns. No state is kept between calls.
' Clearing the contract link with RetirarVinculoDeContratoDoPedido makes
' VerificarVinculoPedidoComContrato return False for that order, because both use
' NumContServico_temp.
Option Strict Off
Imports UAU.Interfaces.Infra
Imports Talledex.UAU.Api.Services
Imports Google.Apis.Logging
Imports Talledex.UAU.BoletoRegistroOnLine
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Dal.Contracts
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Dal.Interfaces
Imports System.Text
Imports System.Data.SqlClient
Imports System.ServiceModel
Imports Talledex.UAU.Seguranca
Imports Talledex.UAU.Comp.Seguranca

Partial Public Class GerPedidos

    ''' <summary>
    ''' Deletes the ItemPedSI rows of a single order item. The five key values below are joined with
    ''' AND, so a row is removed only when company, site, order, input and item number all match.
    ''' </summary>
    Public Sub ExcluirItemPedSIPorItemPed(codEmpresa As Integer, codObra As String, numPedido As Integer, codInsumo As String, itemPed As Integer)

        Try

            Dim ePedidoSi As New ItemPedSI


            With ePedidoSi
                ' Each Where value set here becomes one equality condition in the DELETE built by
                ' DeleteFromQuery.
                .Where.Empresa_pedsi.Value = codEmpresa
                .Where.Obra_pedsi.Value = codObra
                .Where.NumPedido_pedsi.Value = numPedido
                .Where.Insumo_pedsi.Value = codInsumo
                .Where.ItemPed_pedsi.Value = itemPed

                ' The "AND" argument combines the conditions. With "OR", a single matching key
                ' would be enough to delete a row.
                .Query.DeleteFromQuery("AND")

            End With
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Removes every ItemPedSI row of an order, whatever its input or item number, by running a raw
    ''' DELETE.
    ''' </summary>
    Public Sub ExlcuirItemPedSiPorEmpresaObraPedido(empresa As Short, obra As String, pedido As Integer)
        Dim sql As New StringBuilder
        Try
            Dim itemPedSi As New ItemPedSI
            ' Company and order are numbers and go into the text as they are. The site is wrapped
            ' in quotes with each single quote doubled, so that O'X becomes 'O''X'.
            sql.Append($"DELETE FROM ItemPedSI WHERE Empresa_pedsi = {empresa} AND Obra_pedsi = '{Replace(obra, "'", "''")}' AND NumPedido_pedsi = {pedido} ")
            itemPedSi.ExecuteSql(sql.ToString(), Nothing, , Nothing)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Clears the contract item link on every ItemPedSI row of the order. The rows stay, only
    ''' ItemContrato_PedSi becomes NULL.
    ''' </summary>
    Public Sub RetirarVinculoDeContratoDosItensPedido(empresa As Short, obra As String, pedido As Integer)
        Dim sql As New StringBuilder()
        Try
            Dim itemPedSi As New ItemPedSI
            ' Uses the same company, site and order filter and the same quote doubling as the
            ' DELETE above.
            sql.Append($"UPDATE ItemPedSI SET ItemContrato_PedSi = NULL WHERE Empresa_pedsi = {empresa} AND Obra_pedsi = '{Replace(obra, "'", "''")}' AND NumPedido_pedsi = {pedido} ")
            itemPedSi.ExecuteSql(sql.ToString(), Nothing, , Nothing)
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Clears NumContServico_temp on every ItensCot_temp row of the order. After this,
    ''' VerificarVinculoPedidoComContrato returns False for the same keys.
    ''' </summary>
    Public Sub RetirarVinculoDeContratoDoPedido(empresa As Short, obra As String, pedido As Integer)
        Dim sql As New StringBuilder()
        Try
            Dim itensCot_temp As New ItensCot_temp()
            sql.Append($"UPDATE ItensCot_temp SET NumContServico_temp = NULL WHERE Empresa_temp = {empresa} AND Obra_temp = '{Replace(obra, "'", "''")}' AND NumPedido_temp = {pedido} ")
            itensCot_temp.ExecuteSql(sql.ToString(), Nothing, , Nothing)
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when at least one ItensCot_temp row of the order still has a non-null
    ''' NumContServico_temp.
    ''' </summary>
    Public Function VerificarVinculoPedidoComContrato(empresa As Short, obra As String, pedido As Integer) As Boolean
        Dim temVinculo As Boolean
        Dim itensCot_temp As New ItensCot_temp()

        Dim sql As New StringBuilder()

        Try

            ' The IS NOT NULL filter does the check in SQL, so the row count alone gives the
            ' answer.
            sql.Append($"SELECT NumContServico_temp  FROM ItensCot_temp WHERE Empresa_temp = {empresa} AND Obra_temp = '{Replace(obra, "'", "''")}' AND NumPedido_temp = {pedido} AND NumContServico_temp IS NOT NULL ")
            itensCot_temp.loadDefaultView(sql.ToString())

            ' With no rows, because the order has no quote items or all links are cleared,
            ' RowCount is 0 and the result is False.
            temVinculo = itensCot_temp.RowCount > 0

        Catch ex As Exception
            Throw
        End Try

        Return temVinculo
    End Function

    ''' <summary>
    ''' Sums Qtde_pedsi over the ItemPedSI rows of one order item. The caller reads the total from
    ''' the result column aliased QtdeTotal on the returned entity.
    ''' </summary>
    Public Function ConsultarTotalVinculosItemPedido(empresa As Integer, obra As String, insumo As String, numPedido As Integer, itemPed_pedsi As Integer) As ItemPedSI
        Dim itemPedidoSi As New ItemPedSI

        Try
            With itemPedidoSi
                ' The SUM is exposed under the alias QtdeTotal. Over zero matching rows, a SQL SUM
                ' gives NULL rather than 0.
                .Query.AddResultColumn("SUM(Qtde_pedsi)", "QtdeTotal")
                .Where.Empresa_pedsi.Value = empresa
                .Where.Obra_pedsi.Value = obra
                .Where.Insumo_pedsi.Value = insumo
                .Where.NumPedido_pedsi.Value = numPedido
                .Where.ItemPed_pedsi.Value = itemPed_pedsi

                ' All five key filters are combined with AND by this Load.
                .Query.Load("AND")
            End With

            Return itemPedidoSi

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the ItemPedSI links of an order input, joined with the quote item, the order, the
    ''' catalog item and the unit conversion. Optional filters left at 0 or "" are not applied.
    ''' itemContrato is tested with &lt;&gt; 0, so a negative value also filters.
    ''' </summary>
    Public Function ConsultarVinculosItemPedido(empresa As Integer, obra As String, insumo As String, numPedido As Integer, Optional contrato As Integer = 0, _
                                                Optional produto As Integer = 0, Optional servico As String = "", Optional itemPL As String = "", Optional mesPL As String = "", _
                                                Optional insumoVinc As String = "", Optional itemPed_pedsi As Integer = 0, Optional NumPedSi As Integer = 0, Optional tipoPedido As Byte = 0, Optional itemContrato As Integer = 0) As ItemPedSI
        Dim itemPedidoSi As New ItemPedSI

        Try
            With itemPedidoSi
                ' UnidConvertida_cu comes from the LEFT JOIN with ConversaoUnid and is NULL when
                ' no conversion row matches.
                .Query.AddResultColumn("UnidConvertida_cu")
                .Query.AddResultColumn("CasaDecQtde_Ped") 'indenizacoes 
                'Fato - Se antes de trazer a coluna ItensCotServ_temp for informado .Query.AddResultExpression("ItemPedSI.*"), então o ItemPedSI.Num_PedSi é dada preferencia na ordenação da coluna
                '(A preferencia ao ItemPedSI.Num_PedSi é essencial para extrair informações de quantidades e valores enviados à SI)
                If PedidoServico(tipoPedido) Then
                    ' When PedidoServico returns True, the unit and catalog columns come from the
                    ' service tables ItensCotServ_temp and Composicoes. Otherwise they come from
                    ' ItensCot_temp and Insumos. The same test picks the joins below.
                    .Query.AddResultColumn("Unid_ServTemp")
                    .Query.AddResultExpression("Composicoes.*")
                Else
                    .Query.AddResultColumn("Unid_temp")
                    .Query.AddResultExpression("Insumos.* ")
                End If

                .Query.AddResultExpression("ItemPedSI.* ")


                If PedidoServico(tipoPedido) Then
                    ' Fator is Fator_cu only when the conversion's source unit equals the quote
                    ' unit. When the LEFT JOIN finds no row, UnidPL_cu is NULL, the comparison
                    ' fails and Fator is 1.
                    .Query.AddResultColumn("CASE WHEN UnidPL_cu = Unid_ServTemp THEN Fator_cu ELSE 1 END", "Fator")
                    ' The service quote item is matched on company, site, service code
                    ' (Insumo_pedsi), order number and item number.
                    .Joins.Add("ItensCotServ_temp", DAL.JoinParameter.enumJoinType.InnerJoin)
                    .Joins("ItensCotServ_temp").Empresa_pedsi.JoinColumn = "Empresa_ServTemp"
                    .Joins("ItensCotServ_temp").Obra_pedsi.JoinColumn = "Obra_ServTemp"
                    .Joins("ItensCotServ_temp").Insumo_pedsi.JoinColumn = "Serv_ServTemp"
                    .Joins("ItensCotServ_temp").NumPedido_pedsi.JoinColumn = "NumPedido_ServTemp"
                    .Joins("ItensCotServ_temp").ItemPed_pedsi.JoinColumn = "ItemPed_ServTemp"
                Else
                    ' Same factor rule as the service branch, but it compares with the quote unit
                    ' Unid_temp.
                    .Query.AddResultColumn("CASE When UnidPL_cu = Unid_temp Then Fator_cu Else 1 End", "Fator")
                    .Joins.Add("ItensCot_temp", DAL.JoinParameter.enumJoinType.InnerJoin)
                    .Joins("ItensCot_temp").Empresa_pedsi.JoinColumn = "Empresa_temp"
                    .Joins("ItensCot_temp").Obra_pedsi.JoinColumn = "Obra_temp"
                    .Joins("ItensCot_temp").Insumo_pedsi.JoinColumn = "Insumo_temp"
                    .Joins("ItensCot_temp").ItemPed_pedsi.JoinColumn = "ItemPed_Temp"
                    .Joins("ItensCot_temp").NumPedido_pedsi.JoinColumn = "NumPedido_temp"
                End If

                ' Each link row is tied to its order header, with Cod_ped matched against
                ' NumPedido_pedsi.
                .Joins.Add("Pedidos", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("Pedidos").Empresa_pedsi.JoinColumn = "Empresa_ped"
                .Joins("Pedidos").Obra_pedsi.JoinColumn = "Obra_ped"
                .Joins("Pedidos").NumPedido_pedsi.JoinColumn = "Cod_ped"

                If PedidoServico(tipoPedido) Then
                    .Joins.Add("Composicoes", DAL.JoinParameter.enumJoinType.InnerJoin)
                    .Joins("Composicoes").Insumo_pedsi.JoinColumn = "Cod_comp"

                    ' The conversion row must go from the quote unit (UnidPL_cu) to the
                    ' composition's catalog unit (UnidConvertida_cu). Both conditions are needed
                    ' to pick one conversion.
                    .Joins.Add("ConversaoUnid", DAL.JoinParameter.enumJoinType.LeftJoin)
                    .Joins("ConversaoUnid").AddJoinCondition(.Joins("ItensCotServ_temp"), _
                                                  ItensCotServ_temp.Parameters.Unid_ServTemp, DAL.WhereParameter.Operand.Equal).JoinColumn = "UnidPL_cu"

                    .Joins("ConversaoUnid").AddJoinCondition(.Joins("Composicoes"), _
                                                  Composicoes.Parameters.Unid_comp, DAL.WhereParameter.Operand.Equal).JoinColumn = "UnidConvertida_cu"
                Else
                    ' The input catalog is joined on InsVinc_pedsi, the linked input, not on
                    ' Insumo_pedsi. Its unit is therefore that of the linked input.
                    .Joins.Add("Insumos", DAL.JoinParameter.enumJoinType.InnerJoin)
                    .Joins("Insumos").Empresa_pedsi.JoinColumn = "Empresa_ins"
                    .Joins("Insumos").Obra_pedsi.JoinColumn = "Obra_ins"
                    .Joins("Insumos").InsVinc_pedsi.JoinColumn = "Cod_ins"

                    ' Same two-sided unit match as the service branch, this time from Unid_temp to
                    ' the input's Unid_ins.
                    .Joins.Add("ConversaoUnid", DAL.JoinParameter.enumJoinType.LeftJoin)
                    .Joins("ConversaoUnid").AddJoinCondition(.Joins("ItensCot_temp"), _
                                                  ItensCot_temp.Parameters.Unid_temp, DAL.WhereParameter.Operand.Equal).JoinColumn = "UnidPL_cu"

                    .Joins("ConversaoUnid").AddJoinCondition(.Joins("Insumos"), _
                                                  Insumos.Parameters.Unid_ins, DAL.WhereParameter.Operand.Equal).JoinColumn = "UnidConvertida_cu"
                End If

                ' These four filters are always applied. The ones that follow depend on their
                ' arguments.
                .Where.Empresa_pedsi.Value = empresa
                .Where.Obra_pedsi.Value = obra
                .Where.Insumo_pedsi.Value = insumo
                .Where.NumPedido_pedsi.Value = numPedido

                ' Positive numbers and non-empty strings add a filter. Zero, negative numbers and
                ' "" leave the column free.
                If contrato > 0 Then
                    .Where.Contrato_pedsi.Value = contrato
                End If
                If produto > 0 Then
                    .Where.Produto_pedsi.Value = produto
                End If
                If servico <> "" Then
                    .Where.Servico_pedsi.Value = servico
                End If
                If itemPL <> "" Then
                    .Where.Item_pedsi.Value = itemPL
                End If
                If mesPL <> "" Then
                    .Where.PlMes_pedsi.Value = mesPL
                End If
                If insumoVinc <> "" Then
                    .Where.InsVinc_pedsi.Value = insumoVinc
                End If
                If itemPed_pedsi > 0 Then
                    .Where.ItemPed_pedsi.Value = itemPed_pedsi
                End If
                If NumPedSi > 0 Then
                    .Where.Num_PedSi.Value = NumPedSi
                End If
                ' This uses <> 0 instead of > 0, so unlike the other numeric filters a negative
                ' contract item still restricts the query.
                If itemContrato <> 0 Then
                    .Where.ItemContrato_PedSi.Value = itemContrato
                End If

                ' All set Where values are joined with AND in a single SELECT.
                .Query.Load("AND")
            End With

            Return itemPedidoSi

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Saves an order header, updating it when its key already exists and inserting it otherwise.
    ''' </summary>
    Public Function GravarPedidoCompra(ByVal Info As PedidosInfo) As ResultadoExecucao

        Dim ePedidos As New Pedidos
        Dim resultado As New ResultadoExecucao
        Dim oGerCotacao As New GerCotacao
        Try

            resultado.Sucesso = False

            ' The looked-up entity replaces the one created above, so Alter or Insert runs on the
            ' object returned for that key.
            ePedidos = oGerCotacao.ConsultarPedidoPorChave(Info.Empresa_ped, Info.Obra_ped, Info.Cod_ped)

            ' A row for company, site and order code means the order exists, so Alter is used. No
            ' row means Insert.
            If ePedidos.RowCount > 0 Then
                ePedidos.Alter(Info)
            Else
                ePedidos.Insert(Info)
            End If

            ' Sucesso is set only after Alter or Insert returns. Any failure is rethrown, so
            ' whenever this method returns a result, Sucesso is True.
            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consulta todos os pedidos de uma obra.
    ''' OBS.: Sistemas que utilizam comboBoxObras devem usar a entrada empresaObra, separados por vírgulas.
    ''' Ex.: "1|42, 2|199, 3|1"
    ''' </summary>
    ''' <param name="empresaObra">Lista de empresas e obras separadas por vírgula. Cada elemento deve estar com empresa e obra concatenados por uma barra vertical ("|").
    ''' Ex.: "1|42, 2|199, 3|1"</param>
    ''' <remarks>Finalidade: Consulta todos os pedidos de uma obra.</remarks>
    Public Function ConsultarPedidosPorObra(ByVal empresaObra As String, Optional tipoPedido As String = "", Optional dataInicio As String = "", _
                                            Optional dataFim As String = "", Optional filtrarPedidosExtrapolados As Boolean = False) As Pedidos
        ' The SQL text comes from RetornarSQLConsultaPedidosPorObra and is loaded as it is.
        Dim pedidos As New Pedidos
        Dim Sql As String = String.Empty

        Try
            ' The same arguments are passed through, so both methods apply the same filters.
            Sql = RetornarSQLConsultaPedidosPorObra(empresaObra, tipoPedido, dataInicio, dataFim, filtrarPedidosExtrapolados)
            pedidos.loadDefaultView(Sql.ToString())

            Return pedidos

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Retorna a SQL de consulta de pedidos por obras.
    ''' OBS.: Sistemas que utilizam comboBoxObras devem usar a entrada empresaObra, separados por vírgulas.
    ''' Ex.: "1|42, 2|199, 3|1"
    ''' </summary>
    ''' <param name="empresaObra">Lista de empresas e obras separadas por vírgula. Cada elemento deve estar com empresa e obra concatenados por uma barra vertical ("|").
    ''' Ex.: "1|42, 2|199, 3|1"</param>
    ''' <remarks>Finalidade: Retorna a SQL de consulta de pedidos por obras.</remarks>
    Public Function RetornarSQLConsultaPedidosPorObra(empresaObra As String, Optional tipoPedido As String = "", Optional dataInicio As String = "", Optional dataFim As String = "", _
                                                      Optional filtrarPedidosExtrapolados As Boolean = False) As String

        ' The base query always ends with WHERE Empresa_ped <> 0, so each optional filter can
        ' start with AND.
        Dim sql As New StringBuilder

        Try
            ' DtPedido strips the time by converting to the dd/mm/yyyy text of style 103 and back.
            ' HoraPedido is the hh:mi:ss of style 108. cidade_obr falls back to cid_obr when no
            ' Cidades row matches. The RequisicaoCompra LEFT JOIN keeps orders that have no
            ' freight requisition.
            sql.Append(String.Format("SELECT Codigo_emp, Desc_emp, Descr_obr, Pedidos.*,
                                    CONVERT(DATETIME, CONVERT(VARCHAR(10), DtPedido_ped, 103), 103) AS DtPedido,
                                    CONVERT(VARCHAR, DtPedido_Ped, 108) AS HoraPedido,
                                    CAST(CONVERT(VARCHAR, DtPedido_ped, 101) AS DATETIME) AS DATA,
                                    RequisicaoCompra.Num_ReqComp,
                                    uf_obr,
                                    ISNULL(Desc_cid, cid_obr) As cidade_obr
                            FROM Pedidos
                            INNER JOIN (SELECT * FROM fn_ListEmpObr('{0}', ',')) AS EmpObras
                            ON Pedidos.Empresa_ped = EmpObras.Empresa
                            AND Pedidos.Obra_ped = EmpObras.Obra
                            INNER JOIN Empresas AS Empresas
                            ON Pedidos.Empresa_ped = Empresas.Codigo_emp
                            INNER JOIN Obras AS Obras
                            ON Pedidos.Obra_ped = Obras.Cod_obr
                            AND Pedidos.Empresa_ped = Obras.Empresa_obr
                            LEFT JOIN Cidades
                            ON Num_cid = NumCid_obr
                            LEFT JOIN RequisicaoCompra
                            ON Pedidos.Empresa_ped = RequisicaoCompra.Empresa_ReqComp
                            AND Pedidos.Obra_ped = RequisicaoCompra.Obra_ReqComp
                            AND Pedidos.cod_ped = RequisicaoCompra.NumPedFrete_ReqComp
                            WHERE Empresa_ped <> 0 ", Replace(empresaObra, "'", "''")))

            ' The date filter is applied only when both dates are given. If only one is filled,
            ' the dates are ignored.
            If dataInicio <> "" And dataFim <> "" Then
                ' The dates are inserted without added quotes, so the caller must pass them in a
                ' form SQL accepts as a date value.
                sql.Append(String.Format(" AND Pedidos.DtPedido_ped >= {0}
                                  AND Pedidos.DtPedido_ped <= {1}", dataInicio, dataFim))
            End If

            ' tipoPedido is placed inside IN(...) as it is, so a value such as "1,2" filters on
            ' those two types.
            If tipoPedido.Trim <> "" Then
                sql.Append(String.Format(" AND Tipo_ped IN ({0})", tipoPedido))
            End If

            ' Keeps only orders with at least one quote item whose PercExtrapolado_temp is above
            ' zero. NULL counts as 0.
            If filtrarPedidosExtrapolados Then
                sql.Append("AND EXISTS ( SELECT NULL
                                               FROM ItensCot_temp AS ict 
                                               WHERE ict.Empresa_temp = Pedidos.Empresa_ped 
			                                   AND ict.Obra_temp = Pedidos.Obra_ped 
			                                   AND ict.NumPedido_temp = Pedidos.cod_ped
			                                   AND ISNULL(ict.PercExtrapolado_temp, 0) > 0 )")
            End If

            ' Returns the SQL text without running it.
            Return sql.ToString()

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Inserts one service order approval record built from the info object.
    ''' </summary>
    Public Sub InserirAprovacaoPedServico(infoAprovPedServ As AprovacaoPedServInfo)

        Try

            Dim eAprovacaoPedServ As New AprovacaoPedServ

            eAprovacaoPedServ.Insert(infoAprovPedServ)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Checks a user's access to one order assistant for a company and site. The returned Sucesso
    ''' follows the permission check, and Mensagem holds a ready text for refusing access.
    ''' </summary>
    Public Function TestarPermissaoSemAcessoAssistentePedido(enumPermissao As EnumPermAssistPed, strLogin As String, empresa As Short, obra As String) As ResultadoExecucao

        Dim oGerPermissoes As New GerPermissoes
        Dim validadePermissao As ValidadePermissao
        Dim resultado As New ResultadoExecucao
        Dim strMsg As New StringBuilder
        Dim strPermissao As String = ""
        Dim strMsgUsuario As String = ""

        Try
            'Define as permissões e frases associadas para cada tipo de pedido
            Select Case enumPermissao

                ' Each assistant type maps to one permission code and the text that finishes the
                ' user message.
                Case EnumPermAssistPed.insumosPendentes
                    strPermissao = "GEASSISTPEDINSPEND"
                    strMsgUsuario = "pedidos de insumos pendentes."
                Case EnumPermAssistPed.insumosGerais
                    strPermissao = "GEASSISTPEDINSGERAL"
                    strMsgUsuario = "pedidos de insumos gerais."
                Case EnumPermAssistPed.servicosCompGerais
                    strPermissao = "GEASSISTPEDSERVGERAL"
                    strMsgUsuario = "pedidos de composições do cadastro geral."
                Case EnumPermAssistPed.servicosCompOrcam
                    strPermissao = "GEASSISTPEDSERVORC"
                    strMsgUsuario = "pedidos de composições do orçamento."
                Case EnumPermAssistPed.servicosCompPlanej
                    strPermissao = "GEASSISTPEDSERVPALN"
                    strMsgUsuario = "pedidos de composições do planejamento."
                Case EnumPermAssistPed.assisPedPatrimonio
                    strPermissao = "GEASSISTPEDPATRIM"
                    strMsgUsuario = "pedidos de patrimônio."
                Case EnumPermAssistPed.assisPedOrcamento
                    strPermissao = "GEASSISTPEDORCA"
                    strMsgUsuario = "pedidos de orçamento."
            End Select

            'Se não houver módulo para uma determinada permissão, não restringe o acesso a nenhuma Empresa|Obra
            If String.IsNullOrEmpty(oGerPermissoes.ConsultarModuloDoPrograma(strPermissao)) Then
                ' Returns here, before any permission check, with the new ResultadoExecucao
                ' unchanged and no message.
                Return resultado
            End If

            ' The check is made for the given login, company and site at the SemAcesso level of
            ' the selected permission code.
            validadePermissao = oGerPermissoes.UsuarioPossuiPermissao(strLogin, empresa, obra, strPermissao, EnumPermissaoUAU.SemAcesso)

            ' The message is built whatever the outcome. Callers should show it only when Sucesso
            ' is False.
            strMsg.AppendLine(String.Format("Usuário(a): {0}", strLogin))
            strMsg.AppendLine(String.Format("Você não tem permissão para realizar {0}", strMsgUsuario))
            strMsg.AppendLine(" ")
            strMsg.AppendLine(String.Format("Entre em contato com o administrador do sistema e solicite sua permissão para o programa: {0}", strPermissao))
            strMsg.AppendLine(String.Format("na Empresa|Obra: {0}|{1}", empresa, obra))

            ' Sucesso copies TemPermissao from the check. Mensagem always holds the full text.
            resultado.Sucesso = validadePermissao.TemPermissao
            resultado.Mensagem = strMsg.ToString()

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads orders of a company and site that have items from any of the given planning keys.
    ''' Orders whose quotes lead to a patrimony record, and orders of types 7 and 8, are left out.
    ''' </summary>
    Public Function ConsultarPedidosPorPlanejamento(empresa As Short, obra As String, chavePlanejamento As String) As Pedidos

        Dim ePedidos As New Pedidos

        Try
            ' chavePlanejamento goes inside IN(...), so it must be a comma list of quoted strings.
            ' Each string joins company, site, product, contract, item, service and linked input
            ' with no separator. For example, company 1, site "42", product 3, contract 5, item
            ' "01", service "S1" and input "I9" give '1423501S1I9'. CROSS APPLY keeps only orders
            ' with such an item. OUTER APPLY looks for patrimony through processes or paid
            ' accounts of quotes above 0, and an order is kept only when none is found.
            ePedidos.loadDefaultView(String.Format("SELECT P.* 
                               FROM Pedidos AS p
                       CROSS APPLY(SELECT DISTINCT ItemPedSi.Empresa_pedsi, ItemPedSi.Obra_pedsi, ItemPedSi.NumPedido_pedsi
  	                                 FROM ItemPedSi
  	                                WHERE p.Empresa_ped = Empresa_pedsi
  	                                  AND p.Obra_ped = Obra_pedsi
  	                                  AND p.cod_ped = NumPedido_pedsi
  	                                  AND CAST(Empresa_pedsi AS VARCHAR) + ItemPedSi.Obra_pedsi + CAST(ItemPedSi.Produto_pedsi AS VARCHAR) + CAST(ItemPedSi.Contrato_pedsi AS VARCHAR) + ItemPedSi.Item_pedsi + ItemPedSi.Servico_pedsi + ItemPedSi.InsVinc_pedsi IN ({0})
                                     ) AS ItemPedSi
                        OUTER APPLY(SELECT DISTINCT Empresa_Pat
						   	          FROM Dados_Proc
								        INNER JOIN ItensCot_temp
								        ON Empresa_proc = Empresa_temp
								        AND Obra_Proc = Obra_temp
								        AND NumCot_Proc = Cotacao_temp
								        INNER JOIN Patrimonio
								        ON Empresa_proc = Empresa_Pat
								        AND Obra_Proc = Obra_Pat
								        AND Num_Proc = NumProc_Pat
								        WHERE Empresa_temp = p.Empresa_ped
								        AND Obra_temp = p.Obra_ped
								        AND NumPedido_temp = p.cod_ped
								        and Cotacao_temp > 0
								        UNION
								        SELECT DISTINCT Empresa_Pat
							            FROM ContasPagas
								        INNER JOIN ItensCot_temp
								        ON Empresa_pag = Empresa_temp
								        AND ObraProc_Pag = Obra_temp
								        AND NumCot_Pag = Cotacao_temp
								        INNER JOIN Patrimonio
								        ON Empresa_pag = Empresa_Pat
								        AND ObraProc_Pag = Obra_Pat
								        AND NumProc_Pag = NumProc_Pat
								        WHERE Empresa_temp = p.Empresa_ped
								        AND Obra_temp = p.Obra_ped
								        AND NumPedido_temp = p.cod_ped
								        and Cotacao_temp > 0) AS ITEM
                              WHERE p.Empresa_ped = {1}
                              AND p.Obra_ped = '{2}' 
                              AND Tipo_ped NOT IN (7,8) 
                              AND ITEM.Empresa_Pat IS NULL ", chavePlanejamento, empresa, Replace(obra, "'", "''")))
            ' The entity holds only Pedidos columns (P.*). The joined rows serve only as filters.
            Return ePedidos

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
