' Handles purchase order items: it reactivates excluded service items of a quotation purchase,
' restores some excluded quotation items, and checks whether an order link may be changed when the
' item already has approvals. ReativarItemCompraServicoExcluidaOuReaproveitada walks the excluded
' simulated service items. For each one it restores the order item. Where a reuse-by-purchase link
' exists, it excludes the linked newer order item, logs a comment, flags its attachments, drops
' its approvals and deletes the link. ValidarAlteracaoVinculoPedidoAprovado reads the temporary
' table #itens, which must exist before it is called, and runs VerificarSePodeAlterarVinculoPedido
' once per row, gathering every refusal into one message.
Imports System.Data.OleDb
Imports System.Globalization.CultureInfo
Imports Talledex.UAU.DAL
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports WCFINT = Talledex.UAU.Infra.Interface
Imports Talledex.UAU.Interfaces.Infra.BoletoRegistro
Imports Talledex.UAU.Api.Client.Core
Imports Talledex.UAU.Repositorio.Dominio
Imports Talledex.UAU.Vendas.RegraNegocios.Dominio

Partial Public Class GerItensPedidos
    ''' <summary>
    ''' Distinguishes material order items from service order items.
    ''' </summary>
    Enum EnumTipoItemPedido
        Material
        Servico
    End Enum

    ''' <summary>
    ''' Undoes the exclusion of service items in one simulation of a quotation for one supplier.
    ''' Each excluded item gets its order item back, and its simulated purchase item has its status
    ''' reset to 0. Any newer order item that reused the purchase is excluded in turn.
    ''' </summary>
    Public Function ReativarItemCompraServicoExcluidaOuReaproveitada(ByVal empresa As Int16,
                                                                     ByVal obra As String,
                                                                     ByVal cotacao As Integer,
                                                                     ByVal simulacao As Integer,
                                                                     ByVal codForn As Integer,
                                                                     ByVal condPagamento As Integer,
                                                                     ByVal usuario As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim itemSimuladoServico As New ItensSimuladosConfServ

        Dim CpraServ As New ItensReaproveitamentoCompra
        Dim PedidoServ As New ItensCotServ_temp

        Dim vinculos As New ItensReaproveitamentoCompra
        Dim vinculoPedido As New ItensCotServ_temp

        Dim BuscaVinculos As New ItensSimuladosConfServ

        Dim itemSimuladoCpraServicoNegocio As New GerItensSimuladosConf
        Dim geradorPedido As New GerCotacao

        Dim itemPedidoServico As New ItensCotServ_tempInfo
        Dim itemPedidoVinculadoServico As New ItensCotServ_tempInfo

        Dim infoItemCpraServ As New ItensSimuladosConfServInfo
        Dim infoVinculo As New ItensReaproveitamentoCompraInfo

        Dim negItensPedidos As New GerItensPedidos
        Dim resultadoExecucao As New ResultadoExecucao

        Dim reativarPedidoComVinculoDeReaproveitamentoPorCompra As Boolean
        Dim anexoOUT, comentOUT, filtro As String
        Dim sqlUpdateItensServTemp As String

        Dim SqlDal As New SqlClientEntity
        Dim negAnexo As New GerAnexo
        Dim negEmpresa As New GerEmpresas
        Dim negObra As New GerObras


        Try

            ' Decided once, before the loop, for all items: linked orders are undone only if at
            ' least one order is tied to this simulation, supplier and payment condition by
            ' reuse-by-purchase.
            reativarPedidoComVinculoDeReaproveitamentoPorCompra = True

            If itemSimuladoCpraServicoNegocio.ConsultarPedidosVinculadosAoReaproveitamentoPorCompra(empresa, obra, cotacao,
                simulacao, codForn, condPagamento).RowCount = 0 Then
                reativarPedidoComVinculoDeReaproveitamentoPorCompra = False
            End If

            ' The set is walked through DefaultView.EOF and advanced only by the MoveNext at the
            ' end of the loop, so any early Continue would repeat the same item forever.
            itemSimuladoServico = itemSimuladoCpraServicoNegocio.ConsultarItensCompraServicoExcluidos(empresa, obra,
                cotacao, simulacao, codForn)

            While Not itemSimuladoServico.DefaultView.EOF

                ' The order item key (company, service code, order number, work) comes from the
                ' current simulated row. The typed table is cast and turned into an info object to
                ' be changed.
                itemPedidoServico =
                    CType(negItensPedidos.ConsultarItemPedidoPorChave(itemSimuladoServico.Empresa_SimcServ,
                        itemSimuladoServico.Serv_SimcServ,
                        itemSimuladoServico.GetColumn("NumPedido_ServTemp"),
                        itemSimuladoServico.GetColumn("Obra_SimcServ")), ItensCotServ_temp).GetInfoData()

                ' Puts the original order item back at stage 4 and clears its exclusion flag,
                ' recording who changed it and when.
                itemPedidoServico.Estagio_ServTemp = 4
                itemPedidoServico.Excluido_Servtemp = 0
                itemPedidoServico.QuemAlt_ServTemp = usuario
                itemPedidoServico.DataAlt_ServTemp = Date.Now

                geradorPedido.AlterarItemPedidoDeServico(itemPedidoServico)


                If reativarPedidoComVinculoDeReaproveitamentoPorCompra Then

                    ' Looks up the reuse link of type Compra for this service code; the GetColumn
                    ' calls below read the link's key from this result.
                    CpraServ =
                        itemSimuladoCpraServicoNegocio.ConsultarItensVinculadosAoReaproveitamentoPorCompra(empresa,
                            obra, cotacao,
                            simulacao, codForn, condPagamento, itemSimuladoServico.Serv_SimcServ,
                            GerItensSimuladosConf.enumTipoReaproveitamentoCompra.Compra)

                    If CpraServ.RowCount > 0 Then

                        vinculoPedido =
                            CType(negItensPedidos.ConsultarItemPedidoPorChave(CpraServ.GetColumn("Empresa_irc"),
                                CpraServ.GetColumn("CodInsumo_irc"),
                                CpraServ.GetColumn("NumPedido_irc"),
                                CpraServ.GetColumn("Obra_irc")), ItensCotServ_temp)

                        ' If the linked order item is no longer found, nothing about it is changed
                        ' and the link row is kept.
                        If vinculoPedido.RowCount > 0 Then

                            itemPedidoVinculadoServico = vinculoPedido.GetInfoData()

                            ' Retires the newer order item: stage 8, excluded, unconfirmed, with
                            ' the user and time of deletion recorded next to the change stamp.
                            itemPedidoVinculadoServico.Estagio_ServTemp = 8
                            itemPedidoVinculadoServico.Excluido_Servtemp = 1
                            itemPedidoVinculadoServico.Confirmado_ServTemp = 0
                            itemPedidoVinculadoServico.QuemAlt_ServTemp = usuario
                            itemPedidoVinculadoServico.DataAlt_ServTemp = Date.Now
                            itemPedidoVinculadoServico.UsrDel_Servtemp = usuario
                            itemPedidoVinculadoServico.DataDel_Servtemp = Date.Now

                            geradorPedido.AlterarItemPedidoDeServico(itemPedidoVinculadoServico)


                            ' Attachment key of the linked service item, upper-cased. For example,
                            ' work "ab1", order 15 and service "s-02" give "ITEMPEDIDOSERV
                            ' AB1-15-S-02".
                            filtro = UCase("ITEMPEDIDOSERV " & itemPedidoVinculadoServico.Obra_ServTemp & "-" & itemPedidoVinculadoServico.NumPedido_ServTemp & "-" & itemPedidoVinculadoServico.Serv_ServTemp)

                            comentOUT = "Item excluído para reativação da compra original!" & vbNewLine &
                                        "Empresa: " & empresa & " - " & negEmpresa.ConsultarDescricaoEmpresa(empresa) & vbNewLine &
                                        "Obra   : " & obra & " - " & negObra.ConsultarDescricaoObra(empresa, itemPedidoVinculadoServico.Obra_ServTemp) & vbNewLine &
                                        "Cotação: " & cotacao

                            ' Stores the explanation as an internal group comment under the key
                            ' above, so it shows on the retired item.
                            negAnexo.InserirComentario(GerAnexo.TipoComentario.Interna,
                                                       filtro,
                                                       comentOUT,
                                                       Now,
                                                       usuario,
                                                       empresa,
                                                       Nothing,
                                                       GerAnexo.TipoSelecaoComentario.Grupo, Nothing)

                            ' Identifies the retired row by company, work, service, item number
                            ' and order number. Single quotes in the text fields are doubled
                            ' because the filter is pasted straight into SQL.
                            filtro = " Empresa_ServTemp = " & empresa & " AND Obra_ServTemp = '" & Replace(itemPedidoVinculadoServico.Obra_ServTemp, "'", "''") &
                                     "' AND Serv_ServTemp = '" & Replace(itemPedidoVinculadoServico.Serv_ServTemp, "'", "''") &
                                     "' AND ItemPed_ServTemp = " & itemPedidoVinculadoServico.ItemPed_ServTemp & " AND NumPedido_ServTemp = " & itemPedidoVinculadoServico.NumPedido_ServTemp

                            sqlUpdateItensServTemp = AtualizarAnexosComentAutomatico("ItensCotServ_temp",
                                                                                     "Anexos_ServTemp",
                                                                                     filtro)

                            ' Raises the attachment flag on the retired row so it shows that it
                            ' now carries a comment.
                            SqlDal.ExecuteSql(sqlUpdateItensServTemp, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

                            ' Clears the approvals of the retired order; it is called with an
                            ' empty string as its last argument.
                            negItensPedidos.ExcluirAprovacaoPedServ(empresa,
                                                                    itemPedidoVinculadoServico.Obra_ServTemp,
                                                                    itemPedidoVinculadoServico.Serv_ServTemp,
                                                                    itemPedidoVinculadoServico.NumPedido_ServTemp,
                                                                    "")

                            ' Deletes the link itself only after the linked order item has been
                            ' retired, so the link never outlives its handling.
                            infoVinculo = CType(CpraServ, ItensReaproveitamentoCompra).GetInfoData()
                            itemSimuladoCpraServicoNegocio.DeletarVinculoItemCompraComItemPedidoNovoReaproveitado(infoVinculo)

                        End If

                    End If

                End If

                ' Re-reads the simulated purchase item by its full key, payment condition
                ' included, and sets status 0 so it no longer counts as excluded.
                infoItemCpraServ =
                    CType(itemSimuladoCpraServicoNegocio.ConsultarItemDeCompraDeServicoPorChave(empresa,
                        itemSimuladoServico.Obra_SimcServ,
                        cotacao,
                        simulacao,
                        itemSimuladoServico.Serv_SimcServ,
                        codForn,
                        itemSimuladoServico.Condicao_SimcServ), ItensSimuladosConfServ).GetInfoData()

                infoItemCpraServ.Status_SimcServ = 0
                itemSimuladoCpraServicoNegocio.AlterarStatusExcluidoDoItemCompraDeServico(infoItemCpraServ)

                itemSimuladoServico.MoveNext()

            End While

            ' Success is set only after every item is processed. An exception goes up unchanged,
            ' and items handled before it stay changed, since no transaction is opened here.
            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' One UPDATE returns quotation items to stage 0 and clears their exclusion. It applies only to
    ''' items of orders with Tipo_ped 5 that sit at stage 8 and are excluded. The item's input must
    ''' be absent from ItensSimuladosConf for that quotation, and the quotation must have at least
    ''' one SimulacoesConf row.
    ''' </summary>
    Private Sub ReativarItensPedidosFreteCotadosNaoSimulados(ByVal empresa As Int16, ByVal cotacao As Integer, ByVal usuario As String)
        Dim SqlDal As New SqlClientEntity

        Try
            ' The user name has its quotes doubled; company and quotation are numeric and are
            ' concatenated as they are. The date text comes from MetodosGerais.FormatarDataBD.
            Dim sql = "UPDATE ItensCot_temp " &
            "   SET Estagio_temp = 0 ," &
            "       Excluido_temp = 0 ," &
            "       QuemAlt_temp = '" & Replace(usuario, "'", "''") & "'," &
            "       DataAlt_temp = " & MetodosGerais.FormatarDataBD(DateTime.Now, True) & " " &
            " FROM ItensCot_temp  INNER JOIN Pedidos " &
            "    ON Pedidos.Empresa_ped = ItensCot_temp.Empresa_temp " &
            "    AND Pedidos.Obra_ped = ItensCot_temp.Obra_temp " &
            "    AND Pedidos.cod_ped = ItensCot_temp.NumPedido_temp " &
            " WHERE Tipo_ped = 5 " &
            "   AND Empresa_temp = " & empresa &
            "   AND Cotacao_temp = " & cotacao &
            "   AND Excluido_temp = 1   " &
            "   and Estagio_temp = 8 " &
            "   AND NOT EXISTS(SELECT NULL " &
            "                     FROM ItensSimuladosConf " &
            "                     WHERE Empresa_Simc = ItensCot_temp.Empresa_temp " &
            "                        AND Cotacao_simc =  ItensCot_temp.Cotacao_temp " &
            "                     AND CodIns_Simc = ItensCot_temp.Insumo_temp) " &
            "   AND EXISTS(SELECT NULL " &
            "                FROM SimulacoesConf AS sc " &
            "               WHERE sc.Empresa_Smlc = ItensCot_temp.Empresa_temp " &
            "                 AND sc.Numcot_Smlc = ItensCot_temp.Cotacao_temp) "

            SqlDal.ExecuteSql(sql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)


        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds, but does not run, an UPDATE that makes the attachment counter odd. NULL or 0 becomes
    ''' 1, 2 becomes 3, and 3 stays 3, so running it twice changes nothing. Table, column and WHERE
    ''' are inserted verbatim, so callers must escape their own values.
    ''' </summary>
    Private Function AtualizarAnexosComentAutomatico(ByVal strTabela As String, ByVal strCampoAnexo As String,
                                                     ByVal strWHERE As String) As String
        Dim retorno As String

        retorno =
            "UPDATE " & strTabela & " SET " & strCampoAnexo & " = ( " &
                "CASE COALESCE(" & strCampoAnexo & ",0) % 2     " &
                      "WHEN 0 THEN COALESCE(" & strCampoAnexo & ", 0) + 1     " &
                      "ELSE " & strCampoAnexo & " END) WHERE " & strWHERE

        Return retorno
    End Function

    ''' <summary>
    ''' Logs an internal comment saying a link was changed on an approved or partly approved order,
    ''' then refreshes the comment links for that key.
    ''' </summary>
    Public Sub GerarAnexoAlteracaoVinculoPedAprovado(ByVal empresa As Short,
                                                     ByVal obra As String,
                                                     ByVal pedido As Integer,
                                                     ByVal numItemPedido As Integer,
                                                     ByVal codigoItem As String,
                                                     ByVal pedidoServico As Boolean,
                                                     ByVal usuario As String)
        Dim negAnexo As New GerAnexo
        Dim filtro, comentario As String

        Try
            If pedidoServico Then
                ' Service keys hold work, order and service; material keys hold work, item code,
                ' order and item number, in that order. For example: "ITEMPEDIDOMAT A1-INS9-15-2".
                filtro = UCase(String.Format("ITEMPEDIDOSERV {0}-{1}-{2}", obra, pedido, codigoItem))
            Else
                filtro = UCase(String.Format("ITEMPEDIDOMAT {0}-{1}-{2}-{3}", obra, codigoItem, pedido, numItemPedido))
            End If

            comentario = "A alteração de vínculo foi realizada em um pedido já aprovado ou parcialmente aprovado."

            negAnexo.InserirComentario(GerAnexo.TipoComentario.Interna,
                                       filtro,
                                       comentario,
                                       DateTime.Now,
                                       usuario,
                                       empresa,
                                       Nothing,
                                       GerAnexo.TipoSelecaoComentario.Grupo,
                                       Nothing)

            ' Run after the insert so the new comment is reflected in the attachment links for the
            ' same key.
            negAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, filtro, empresa, True)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Allows the change when the user holds the ALVINCPLITEMPED alteration permission for the
    ''' company and work. Otherwise it allows the change only if the order item has no approval
    ''' rows. Only when both fail does it return Sucesso False with details.
    ''' </summary>
    Public Function VerificarSePodeAlterarVinculoPedido(ByVal empresa As Int16,
                                                        ByVal obra As String,
                                                        ByVal pedido As Integer,
                                                        ByVal numItemPedido As Integer,
                                                        ByVal codigoItem As String,
                                                        ByVal descItem As String,
                                                        ByVal pedidoServico As Boolean,
                                                        ByVal usuario As String) As ResultadoExecucao

        Dim aprovacoesServicos As New DtoDadosAprovacaoServico
        Dim aprovacoesMaterial As New DtoDadosAprovacaoPedidoCompra
        Dim negPermissao As GerPermissoes
        Dim validadePermissao As Seguranca.ValidadePermissao

        Dim resultado As New ResultadoExecucao

        Dim msg As New StringBuilder

        Try

            resultado.Sucesso = True

            negPermissao = New GerPermissoes()
            validadePermissao = negPermissao.UsuarioPossuiPermissao(usuario, empresa, obra, "ALVINCPLITEMPED",
                                                                    EnumPermissaoUAU.Alteracao)

            If validadePermissao.TemPermissao Then
                Return resultado
            End If

            ' Service approvals are looked up without an item number; material approvals use the
            ' item number as well.
            If pedidoServico Then

                If aprovacoesServicos.ConsultarAprovacaoPedidoServico(empresa, obra, codigoItem, pedido, "").RowCount =
                    0 Then

                    Return resultado

                End If

            Else

                If aprovacoesMaterial.ConsultarAprovacaoPedidoMaterial(empresa, obra, numItemPedido, codigoItem, pedido, "").RowCount =
                    0 Then

                    Return resultado

                End If

            End If

            'Se chegou até aqui, é pq o pedido ou item do pedido materia e/ou serviço tem aprovação

            Dim negObra As New GerObras

            ' Refusal details are assigned in order: the reason, then company, work with its
            ' description, order, item number, and item code with its description. A blank line
            ' follows, then the permission check's own message.
            resultado.Sucesso = False
            resultado.Mensagem = "Não será possível alterar o vínculo, pois o item do pedido já possui aprovação e nesse caso é necessário permissão. Segue os detalhes:"
            resultado.Mensagem = String.Format("Empresa: {0}", empresa)
            resultado.Mensagem = String.Format("Obra: {0} - {1}", obra, negObra.BuscarDescrDaObra(obra, empresa))
            resultado.Mensagem = String.Format("Pedido: {0}", pedido)
            resultado.Mensagem = String.Format("Item do pedido: {0}", numItemPedido)
            resultado.Mensagem = String.Format("Código do item: {0} - {1}", codigoItem, descItem)
            resultado.Mensagem = " "
            resultado.Mensagem = validadePermissao.MensValidacao

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Checks every row of #itens with VerificarSePodeAlterarVinculoPedido and joins the refusals,
    ''' one per line. No rows means success.
    ''' </summary>
    Public Function ValidarAlteracaoVinculoPedidoAprovado(ByVal telaOrigem As String,
                                                          ByVal empresa As String, ByVal obra As String,
                                                          ByVal pedidoServico As Boolean,
                                                          ByVal usuario As String) As ResultadoExecucao

        Dim msg As New StringBuilder
        Dim mainQuery As New StringBuilder
        Dim SqlDal As New SqlClientEntity

        Dim rst As UAUADODB.Recordset
        Dim resultadoItemPedido As New ResultadoExecucao

        Try

            mainQuery.AppendLine("SELECT * FROM #itens")
            ' For the planning screen (compared case-insensitively), only rows of type PEDIDO are
            ' read, ordered by order and item. Company and work are then taken from each row
            ' instead of the arguments.
            If UCase(telaOrigem) = "FRMPLANEJAMENTO" Then
                mainQuery.AppendLine(" WHERE tipodado_item = 'PEDIDO' " &
                                 " ORDER BY numeropedproc_item, itemped_item ")
            End If

            rst = SqlDal.LoadSqlRecordset(mainQuery.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

            If rst.RecordCount = 0 Then
                resultadoItemPedido.Sucesso = True
                Return resultadoItemPedido
            End If

            Do Until rst.EOF

                If UCase(telaOrigem) = "FRMPLANEJAMENTO" Then
                    empresa = rst.Fields("Empresa_item").Value
                    obra = rst.Fields("Obra_item").Value
                End If

                resultadoItemPedido = VerificarSePodeAlterarVinculoPedido(empresa, obra,
                                                            CInt(rst.Fields("NumeroPedProc_item").Value),
                                                            CInt(rst.Fields("itemped_item").Value),
                                                            CStr(rst.Fields("insumo_item").Value),
                                                            CStr(rst.Fields("DescrIns_item").Value),
                                                            pedidoServico, usuario)

                If Not resultadoItemPedido.Sucesso Then
                    msg.AppendLine(resultadoItemPedido.Mensagem)
                End If

                rst.MoveNext()

            Loop

            ' Clears the message left by the last per-item call before the joined result is
            ' written, so a success carries no stale text.
            resultadoItemPedido.LimparMensagem()

            resultadoItemPedido.Sucesso = True
            If msg.Length > 0 Then
                resultadoItemPedido.Sucesso = False
                resultadoItemPedido.Mensagem = msg.ToString
            End If

            Return resultadoItemPedido

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Maps an order kind to a comma-separated list of Tipo_ped codes for SQL IN lists; any other
    ''' kind gives "-1".
    ''' </summary>
    Private Function MontarStringTipoPedidoConcatenado(ByVal tipo As Aprovacao.Enumeradores.EnTipoPedido) As String
        Dim retorno As String = "-1"

        Try

            Select Case tipo

                Case Aprovacao.Enumeradores.EnTipoPedido.Material
                    retorno = "0,1,3,4,5,6,7,9"

                Case Aprovacao.Enumeradores.EnTipoPedido.Servico
                    retorno = "2,10,11,12,13,15,16"

            End Select

            Return retorno

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Counts the InsumosGeral rows loaded by the input's primary key. Any failure is wrapped in an
    ''' ApplicationException with the original as its inner exception.
    ''' </summary>
    Public Function qtdDeInsumos(ByVal insumo As String) As Integer

        Dim InsumosTable As New InsumosGeral

        Try
            InsumosTable.LoadByPrimaryKey(insumo)

            If Not InsumosTable Is Nothing Then
                Return InsumosTable.RowCount
            End If

            Return 0
        Catch ex As Exception
            Throw New ApplicationException("Erro ao obter a quantidade de insumos.", ex)
        End Try
    End Function
End Class
