' Handles changes to purchase requisitions: delivery-forecast and due dates, the stage of material
' and service items, appending requisition specifications to purchase-order item notes, and
' sharing one general number (NumReqG_ReqComp) among grouped requisitions.
' AtualizarDatasReqCompraFatDireto loads a requisition, compares each incoming date with the
' stored one and calls the matching update only when they differ. The delivery-date update runs
' its UPDATE first and then records an internal comment through GerAnexo. Each comment writer
' builds the title "PEDIDO n-obra", inserts the comment and then calls AtualizarVinculos with that
' same title and company. SQL text is built with String.Format, with quotes in obra doubled and
' number lists passed through NormalizarListaNumeros first.
Imports System.Text
Imports System.Collections.Generic
Imports System.Globalization
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers.Sistema

Partial Public Class GerRequisicaoCompra

    ''' <summary>
    ''' Grava comentário de alteração do vencimento da requisição de compra de assistência de faturamento direto.
    ''' </summary>
    ''' <param name="empresa">Empresa</param>
    ''' <param name="obra">Obra</param>
    ''' <param name="numPedido">Número do pedido</param>
    ''' <param name="dataVencAnterior">Data anterior</param>
    ''' <param name="dataVencAtual">Data Atual</param>
    Public Sub GravaComentarioAlteracaoDataVencReqCompra(empresa As Integer, obra As String, numPedido As Integer, dataVencAnterior As Date, dataVencAtual As Date, Optional ByVal comJustificativa As Boolean = False)
        'Tratar os parâmetros e preparar o texto a ser inserido no comentário
        Dim GerAnexo As New GerAnexo

        Try

            ' The title is the order number and the obra joined by a hyphen, e.g. numPedido 15 and
            ' obra "A01" give "PEDIDO 15-A01"; the same string is passed to both GerAnexo calls
            ' below.
            Dim TituloComentario As String = "PEDIDO " & numPedido & "-" & obra
            ' The dates are concatenated with &, so VB's Date-to-String conversion decides their
            ' text, which follows the current culture.
            Dim DescricaoComentario As String = "Alteração da data de vencimento de requisição de assist. de faturamento direto" & vbCrLf &
                                                "Local da alteração  : Requisições de Compra / Faturamento direto " & vbCrLf &
                                                "Data anterior       : " & dataVencAnterior & vbCrLf &
                                                "Nova data           : " & dataVencAtual

            ' The justification paragraph is added after a blank line only when comJustificativa
            ' is True; otherwise the text ends at the new date.
            If comJustificativa Then DescricaoComentario = DescricaoComentario & vbCrLf & vbCrLf & "Foi gravada uma justificativa para a alteração, uma vez que a data de vencimento não considerou o parâmetro de dias para pagamento após a emissão da nota fiscal."

            'Salvar o comentário nos vínculos apropriados
            GerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, TituloComentario, DescricaoComentario, Date.Now, UAUInfra.ContextoSeguranca.UsuarioUAU, empresa, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
            ' AtualizarVinculos runs after InserirComentario and receives the same title and
            ' company, so both calls are keyed on identical values.
            GerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, TituloComentario, empresa, True)
            GerAnexo = Nothing

        Catch ex As Exception

            Throw ex

        End Try

    End Sub

    ''' <summary>
    '''  Atualizar a data de previsão de entrega da requisição de compra
    ''' </summary>
    ''' <param name="empresa">Empresa</param>
    ''' <param name="obra">Obra</param>
    ''' <param name="numPedRequisicao">Número do pedido da requisição</param>
    ''' <param name="dataPrevEntrega">Data previsão de entrega</param>
    Public Sub AtualizarDataPrevEntregaRequisicaoCompra(empresa As Short, obra As String, numPedRequisicao As Integer, dataPrevEntrega As String)

        'Cria objetos
        Dim dalRet As New DAL.SqlClientEntity
        Dim s As New StringBuilder

        Try
            ' The record is read before the UPDATE so that the delivery date as it was before the
            ' change can be captured for the comment; reading it afterwards would return the new
            ' date.
            Dim requisicaoCompra As Repositorio.RequisicaoCompra = ConsultarRequisicaoPorChave(empresa, numPedRequisicao, obra)
            Dim dataPrevEntregaAnterior As Date = requisicaoCompra.DtPrevisaoEnt_ReqComp
            'Monta o Script para atualizar a data de previsão de entrega da requisição

            s.Append(String.Format("UPDATE RequisicaoCompra 
                            SET DtPrevisaoEnt_ReqComp = {0} 
                            WHERE Empresa_ReqComp = {1}
                            AND Obra_ReqComp = '{2}'
                            AND NumPed_ReqComp = {3}", MetodosGerais.FormatarDataBD(CDate(dataPrevEntrega), False), empresa, Replace(obra, "'", "''"), numPedRequisicao))

            ' CDate converts dataPrevEntrega with the current culture while the statement above is
            ' being formatted, so an unparsable string throws InvalidCastException before anything
            ' is written. The date then goes through FormatarDataBD, and quotes in obra are
            ' doubled.
            dalRet.ExecuteSql(s.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
            ' The comment receives the date captured before the update and the raw string, which
            ' VB converts implicitly to the Date parameter. If ExecuteSql throws, this point is
            ' never reached and no comment is written.
            s.Clear()

            'chamar o método que grava comentário das alterações
            GravaComentarioAlteracaoDataPrevEntregaReqCompra(empresa, obra, numPedRequisicao, dataPrevEntregaAnterior, dataPrevEntrega)
        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Grava comentário de alteração da previsão de entrega da requisição de compra de assistência de faturamento direto.
    ''' </summary>
    ''' <param name="empresa">Empresa</param>
    ''' <param name="obra">Obra</param>
    ''' <param name="numPedido">Número do pedido</param>
    ''' <param name="dataVencAnterior">Data anterior</param>
    ''' <param name="dataVencAtual">Data Atual</param>
    Public Sub GravaComentarioAlteracaoDataPrevEntregaReqCompra(empresa As Integer, obra As String, numPedido As Integer, dataVencAnterior As Date, dataVencAtual As Date)
        'Tratar os parâmetros e preparar o texto a ser inserido no comentário
        Dim GerAnexo As New GerAnexo

        Try

            Dim TituloComentario As String = "PEDIDO " & numPedido & "-" & obra
            ' Uses the same layout as the due-date comment but has no justification option; the
            ' parameters named for due dates carry the delivery-forecast dates here.
            Dim DescricaoComentario As String = "Alteração da data de previsão de entrega de requisição de assist. de faturamento direto" & vbCrLf &
                                                "Local da alteração  : Requisições de Compra / Faturamento direto " & vbCrLf &
                                                "Data anterior       : " & dataVencAnterior & vbCrLf &
                                                "Nova data           : " & dataVencAtual

            'Salvar o comentário nos vínculos apropriados
            GerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, TituloComentario, DescricaoComentario, Date.Now, UAUInfra.ContextoSeguranca.UsuarioUAU, empresa, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
            GerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, TituloComentario, empresa, True)
            GerAnexo = Nothing

        Catch ex As Exception

            Throw ex

        End Try

    End Sub

    ''' <summary>
    ''' Atualiza as datas da requisição de compra da assistência de faturamento direto
    ''' geradas pela tela "Notas da Conta da Obra".
    ''' </summary>
    Public Sub AtualizarDatasReqCompraFatDireto(empresa As Integer, obra As String, numReqCompra As Integer, dataPrevisaoEntrega As String, dataVencimento As String)
        'Atualiza as datas das requisições geradas para notas de assistência de faturamento direto

        Dim infRequisicaoCompra As New RequisicaoCompra

        Try

            ' The updates below use NumPed_ReqComp from this record, not the numReqCompra passed
            ' in, as the order number.
            infRequisicaoCompra = Me.ConsultarDadosRequisicaoCompra(empresa, obra, numReqCompra)

            Dim nPedido As Integer = infRequisicaoCompra.NumPed_ReqComp

            ' The update runs only when the parsed date differs from the stored one, so an
            ' unchanged date causes no UPDATE and no comment. An unparsable string throws here
            ' before either update.
            If CDate(dataPrevisaoEntrega) <> infRequisicaoCompra.DtPrevisaoEnt_ReqComp Then
                ' That method reads the requisition again by key and records its own comment after
                ' updating.
                AtualizarDataPrevEntregaRequisicaoCompra(empresa, obra, nPedido, dataPrevisaoEntrega)
            End If

            ' This check is independent of the one above, so one call can update both dates,
            ' either one or neither.
            If CDate(dataVencimento) <> infRequisicaoCompra.DtVencimento_ReqComp Then
                'Na tela "Notas da Conta da Obra" não deve ser feito os ajustes automaticamente e também não deve ser
                'gravada motivação
                AtualizarDataVencRequisicaoCompra(empresa, obra, nPedido, dataVencimento, False)
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds comment text for the alteration kind: only Fornecedor and Estagio produce text. For
    ''' any other value the description stays empty, and a comment with that empty text is still
    ''' inserted and linked.
    ''' </summary>
    Public Sub GravaComentarioAlteracaoRequisicao(alteracao As EnumAlteracaoRequisicao, valorAnterior As String, valorPosterior As String, empresa As Short, obra As String, numPedido As Integer, localAlteracao As String)
        Dim GerAnexo As New GerAnexo
        Dim TituloComentario As String
        Dim DescricaoComentario As String = ""
        ' Values are compared after Trim, so "  12" and "12" count as equal and the method exits
        ' without writing anything.
        Try

            'Verifica se é a mesma informação
            If Trim(valorAnterior) = Trim(valorPosterior) Then Exit Sub

            TituloComentario = numPedido & "-" & obra
            ' Uses the same "PEDIDO n-obra" title form as the other comment writers, so
            ' AtualizarVinculos below is keyed on it.
            TituloComentario = "PEDIDO " & numPedido & "-" & obra

            Select Case alteracao
                Case EnumAlteracaoRequisicao.Fornecedor
                    DescricaoComentario = "Alteração do Fornecedor" & vbCrLf &
                                          "Local da alteração  : " & localAlteracao & vbCrLf &
                                          "Fornecedor anterior : " & valorAnterior & vbCrLf &
                                          "Novo Fornecedor     : " & valorPosterior

                Case EnumAlteracaoRequisicao.Estagio
                    ' Only the first character of the trimmed value is read. "0" gives "0 -
                    ' Criada", "1" gives "1 - Fechada", and any other character, including an
                    ' empty value, gives "2 - Cancelada". For example, "1 - Aberta" is shown as "1
                    ' - Fechada".
                    DescricaoComentario = "Alteração do Estágio" & vbCrLf &
                                   "Local da alteração  : " & localAlteracao & vbCrLf &
                                   "Estágio anterior    : " & IIf(Mid(Trim(valorAnterior), 1, 1) = "0", "0 - Criada", IIf(Mid(Trim(valorAnterior), 1, 1) = "1", "1 - Fechada", "2 - Cancelada")) & vbCrLf &
                                   "Novo Estágio        : " & IIf(Mid(Trim(valorPosterior), 1, 1) = "0", "0 - Criada", IIf(Mid(Trim(valorPosterior), 1, 1) = "1", "1 - Fechada", "2 - Cancelada"))

                    ' CDbl needs a digit here. An empty value or one starting with a letter
                    ' throws, and the Catch rethrows it, so no comment is saved. Only a new stage
                    ' starting with "2" triggers the freight lookup.
                    If CDbl(Mid(Trim(valorPosterior), 1, 1)) = 2 Then
                        Dim pedidosFrete As RequisicaoCompra

                        pedidosFrete = Me.ConsultarRequisicoesPorPedidosFrete(empresa, obra, numPedido)
                        If pedidosFrete.RowCount > 0 Then
                            ' Only the current row of the freight result is used. Tipo_ReqComp 1
                            ' selects the material label and any other type selects the service
                            ' label; vbCr & vbLf gives the same line break as vbCrLf.
                            DescricaoComentario = DescricaoComentario & vbCr & vbLf & If(pedidosFrete.Tipo_ReqComp = 1, "Nº requisição do material: ", "Nº requisição do serviço: ") & pedidosFrete.Num_ReqComp
                        End If
                    End If

            End Select


            'Salvar o comentário nos vínculos apropriados
            GerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, TituloComentario, DescricaoComentario, Date.Now, UAUInfra.ContextoSeguranca.UsuarioUAU, empresa, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
            GerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, TituloComentario, empresa, True)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' For each specification row found for the purchase order, it looks up the order item by input
    ''' and item number, then appends a space and the specification to ObsInsumo_Ioc. For example,
    ''' "Obs" plus "Azul" becomes "Obs Azul". Running it twice appends the text twice.
    ''' </summary>
    Public Sub AtualizaEspecificacaoRequisicaoNosItensOC(empresa As Short, obra As String, ordemCompra As Integer)
        Dim itensReq As New ItensCot_temp
        Dim itemOC As ItensOrdemCompra
        Dim GerOC As New GerOrdemCompra

        Try

            itensReq = ConsultarEspecificacaoRequisicaoPorOrdemCompra(empresa, ordemCompra, obra)
            ' The loop depends on MoveNext at its end; every row advances whether or not a
            ' matching order item exists.
            While itensReq.DefaultView.EOF = False
                itemOC = GerOC.ConsultarItemOrdemCompraPorChave(itensReq.GetColumn("CodInsumo_Ioc"), empresa, itensReq.GetColumn("Item_Ioc"), ordemCompra, obra)
                ' Rows without a matching purchase-order item are skipped without error.
                If itemOC.RowCount > 0 Then
                    Dim InfItemOC As ItensOrdemCompraInfo = New ItensOrdemCompraInfo

                    InfItemOC = itemOC.GetInfoData
                    InfItemOC.ObsInsumo_Ioc = InfItemOC.ObsInsumo_Ioc & " " & itensReq.Especificacao_temp
                    GerOC.AlterarItensOrdemCompra(InfItemOC)
                End If

                itensReq.MoveNext()
            End While

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' byTipoAlteracao 0 changes every item of requisition numRequisicao. Any other value changes
    ''' only the item identified by insumo, itemPed and numPedido. In both modes, items with
    ''' Excluido_temp other than 0 keep their stage.
    ''' </summary>
    Public Sub AtualizaEstagioItensRequisicaoMaterial(byTipoAlteracao As Byte, empresa As Integer, obra As String, numRequisicao As Integer, estagio As Integer, Optional insumo As String = "", Optional itemPed As Integer = -1, Optional numPedido As Integer = -1)

        Dim GerCot As New GerCotacao
        Dim GerItensPed As New GerItensPedidos
        Try

            Dim ItensReq As ItensCot_temp
            Dim ItensReqInfo As ItensCot_tempInfo

            If byTipoAlteracao = 0 Then
                ' The first argument combines company and obra with a pipe, e.g. 1 and "A01" give
                ' "1|A01".
                Dim Rs = ConsultarItensRequisicoesGeral(empresa & "|" & obra, numRequisicao, "", "", False, True, "", "", "").DefaultView
                While Rs.EOF = False
                    If Rs.Fields("Excluido_temp").Value = 0 Then
                        ' Each listed row is loaded again by its full key, and that entity is what
                        ' gets changed and saved through GerCotacao.
                        ItensReq = GerItensPed.ConsultarItemPedidoPorChave(Rs.Fields("Empresa_temp").Value, Rs.Fields("Insumo_temp").Value, Rs.Fields("ItemPed_temp").Value, Rs.Fields("NumPedido_temp").Value, Rs.Fields("Obra_temp").Value)
                        If ItensReq.RowCount > 0 Then
                            ItensReqInfo = ItensReq.GetInfoData
                            ItensReqInfo.Estagio_temp = estagio

                            GerCot.AlterarItemPedido(ItensReqInfo)
                        End If
                    End If

                    Rs.MoveNext()
                End While
            Else
                ItensReq = GerItensPed.ConsultarItemPedidoPorChave(empresa, insumo, itemPed, numPedido, obra)
                Dim Rs = ItensReq.DefaultView
                ' RowCount is checked before Fields is read, so a key with no match leaves
                ' everything unchanged.
                If ItensReq.RowCount > 0 Then
                    If Rs.Fields("Excluido_temp").Value = 0 Then
                        ItensReqInfo = ItensReq.GetInfoData
                        ItensReqInfo.Estagio_temp = estagio

                        GerCot.AlterarItemPedido(ItensReqInfo)
                    End If
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Service version of the stage update. Here the item key is company, order number, obra and
    ''' service code, with no item number. The exclusion flag is checked the same way.
    ''' </summary>
    Public Sub AtualizaEstagioItensRequisicaoServico(byTipoAlteracao As Byte, empresa As Integer, obra As String, numRequisicao As Integer, estagio As Integer, Optional servico As String = "", Optional numPedido As Integer = -1)

        Dim GerCot As New GerCotacao
        Dim GerItensPed As New GerItensPedidos

        Try

            Dim iteReq As ItensCotServ_temp
            Dim itemReqInfo As ItensCotServ_tempInfo

            If byTipoAlteracao = 0 Then

                Dim Rs = ConsultarItensServicoRequisicoesGeral(empresa & "|" & obra, numRequisicao, "", "", False, True, "", "", "").DefaultView
                While Rs.EOF = False
                    If Rs.Fields("Excluido_Servtemp").Value = 0 Then
                        ' Keys come from the listing row, with the column names spelled as that
                        ' result returns them.
                        iteReq = GerItensPed.ConsultarItemPedidoDeServicoPorChave(Rs.Fields("Empresa_Servtemp").Value, Rs.Fields("NumPedido_ServTemp").Value, Rs.Fields("Obra_ServTemp").Value, Rs.Fields("Serv_ServTemp").Value)
                        If iteReq.RowCount > 0 Then
                            itemReqInfo = iteReq.GetInfoData
                            itemReqInfo.Estagio_ServTemp = estagio

                            GerCot.AlterarItemPedidoDeServico(itemReqInfo)
                        End If
                    End If
                    Rs.MoveNext()
                End While
            Else
                iteReq = GerItensPed.ConsultarItemPedidoDeServicoPorChave(empresa, numPedido, obra, servico)
                Dim Rs = iteReq.DefaultView
                If iteReq.RowCount > 0 Then
                    If Rs.Fields("Excluido_Servtemp").Value = 0 Then
                        itemReqInfo = iteReq.GetInfoData
                        itemReqInfo.Estagio_ServTemp = estagio

                        GerCot.AlterarItemPedidoDeServico(itemReqInfo)
                    End If
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the UPDATE text without running it. tipoReq 2 targets the service items table and
    ''' any other value targets the material items table; rows with the exclusion flag set are left
    ''' out in both cases.
    ''' </summary>
    Private Function MontarUpdateAtualizaEstagioItemReq(empresa As Integer, obra As String, numReq As Integer, tipoReq As Integer, estagio As Integer) As String
        Dim update As String

        Try

            If tipoReq = 2 Then
                update = String.Format("UPDATE ItensCotServ_temp SET Estagio_ServTemp = {0} WHERE Excluido_Servtemp = 0 AND Empresa_Servtemp = {1} AND Obra_Servtemp = '{2}' AND NumPedido_Servtemp = {3}", estagio, empresa, Replace(obra, "'", "''"), numReq)
            Else
                update = String.Format("UPDATE ItensCot_temp SET Estagio_temp = {0} WHERE Excluido_temp = 0 AND Empresa_temp = {1} AND Obra_temp = '{2}' AND NumPedido_temp = {3}", estagio, empresa, Replace(obra, "'", "''"), numReq)
            End If

        Catch ex As Exception
            Throw
        End Try

        Return update
    End Function

    ''' <summary>
    ''' Compartilha o número geral para requisições 
    ''' geradas através de acordo. 
    ''' Requisições geradas através de acordo podem ser
    ''' geradas com divergências de datas de previsão de entrega.
    ''' Para este caso, é necessário para unificação do número geral.
    ''' </summary>
    ''' <param name="empresa">Empresa.</param>
    ''' <param name="obra">Obra.</param>
    ''' <param name="pedidosRequsicoes">String contendo valores dos números de pedidos.</param>
    ''' <remarks>Agrupa os valores numRequisicao e seleciona
    ''' os números de grupos diferentes é requisições.</remarks>
    Public Sub AtualizaNumeroGeralRequisicoesCompraAcordo(empresa As Short, obra As String, pedidosRequsicoes As String)
        Dim dalRet As New DAL.SqlClientEntity
        Dim entRequisicao As New RequisicaoCompra
        Try
            ' The order list is reduced to plain integers first, e.g. "'12', 7" becomes "12,7". A
            ' non-numeric entry throws FormatException before any SQL runs.
            pedidosRequsicoes = NormalizarListaNumeros(pedidosRequsicoes)
            ' Among the listed orders with an agreement number above 0, groups by agreement and
            ' keeps only agreements with more than one requisition. Each group gets the table-wide
            ' maximum general number plus its row number by agreement. Example: a maximum of 40
            ' and agreements 3 and 8 give 41 and 42. Agreements with a single requisition keep
            ' their numbers.
            entRequisicao.loadDefaultView(String.Format("SELECT NumAc_ReqComp
                                        ,req.NumReqG_ReqComp + ROW_NUMBER() OVER (ORDER BY NumAc_ReqComp) AS NumGeral
                                    FROM RequisicaoCompra
                                    OUTER APPLY(SELECT ISNULL(MAX(rq.NumReqG_ReqComp),0) AS NumReqG_ReqComp FROM RequisicaoCompra AS rq) AS Req
                                   WHERE Empresa_ReqComp = {0}
                                     AND Obra_ReqComp = '{1}'
                                     AND NumAc_ReqComp > 0
                                     AND NumPed_ReqComp IN({2})
                                GROUP BY NumAc_ReqComp, req.NumReqG_ReqComp
                                      HAVING COUNT(NumAc_ReqComp) > 1", empresa, Replace(obra, "'", "''"), pedidosRequsicoes))

            ' The numbers were computed once in the SELECT above, so later UPDATEs do not shift
            ' them. Each row updates only the listed orders that share its agreement number.
            While entRequisicao.DefaultView.EOF = False
                dalRet.ExecuteSql(String.Format(" UPDATE RequisicaoCompra 
                                     SET NumReqG_ReqComp = {0}
                                   WHERE Empresa_ReqComp = {1}
                                     AND Obra_ReqComp = '{2}'
                                     AND NumAc_ReqComp = {3}
                                     AND NumPed_ReqComp IN({4})",
                                                entRequisicao.GetColumn("NumGeral"),
                                                empresa,
                                                Replace(obra, "'", "''"),
                                                entRequisicao.GetColumn("NumAc_ReqComp"),
                                                pedidosRequsicoes), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                entRequisicao.MoveNext()
            End While
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Compartilha o número geral para requisições de assistência
    ''' geradas através de faturamento direto. Estas requisições são
    ''' geradas separadamente dos pedidos de fornecimento.
    ''' </summary>
    ''' <param name="empresa">Empresa.</param>
    ''' <param name="obra">Obra.</param>
    ''' <param name="numRequsicoes">String contendo valores dos números de requisiçoes.</param>
    ''' <remarks>Agrupa os valores numRequisicao e seleciona
    ''' os números de grupos diferentes é requisições.</remarks>
    Public Sub AtualizaNumeroGeralRequisicoesFaturamento(empresa As Short, obra As String, numRequsicoes As String)
        Dim dalRet As New DAL.SqlClientEntity
        Dim entRequisicao As New RequisicaoCompra
        Try
            numRequsicoes = NormalizarListaNumeros(numRequsicoes)
            ' Groups the listed requisitions by their direct-billing request and keeps only groups
            ' with more than one. If any member already has a general number above 0, the largest
            ' one is reused; otherwise the number is the table maximum plus the group's row
            ' number. Row numbers count all groups, so with groups 5 (already 17) and 9, and a
            ' maximum of 40, the results are 17 and 42.
            entRequisicao.loadDefaultView(String.Format("SELECT Num_rfd,
                                        CASE
                                            WHEN ISNULL(MAX(RequisicaoCompra.NumReqG_ReqComp),0) > 0 THEN MAX(RequisicaoCompra.NumReqG_ReqComp)
                                            ELSE
                                        req.NumReqG_ReqComp + + ROW_NUMBER() OVER (ORDER BY Num_rfd) END AS NumGeral
                                    FROM RequisicaoCompra
									INNER JOIN RequisicoesFaturamentoDireto
									ON ReqFatDireto_ReqComp = Num_rfd
                                    OUTER APPLY(SELECT ISNULL(MAX(rq.NumReqG_ReqComp),0) AS NumReqG_ReqComp FROM RequisicaoCompra AS rq) AS Req
                                   WHERE Empresa_ReqComp = {0}
                                     AND Obra_ReqComp = '{1}'
                                     AND Num_ReqComp IN({2})
                                GROUP BY Num_rfd, req.NumReqG_ReqComp
                                      HAVING COUNT(Num_rfd) > 1", empresa, Replace(obra, "'", "''"), numRequsicoes))

            While entRequisicao.DefaultView.EOF = False
                ' Each row's number is written only to the listed requisitions linked to that
                ' direct-billing request.
                dalRet.ExecuteSql(String.Format(" UPDATE RequisicaoCompra 
                                     SET NumReqG_ReqComp = {0}
                                   WHERE Empresa_ReqComp = {1}
                                     AND Obra_ReqComp = '{2}'
                                     AND ReqFatDireto_ReqComp = {3} 
                                     AND Num_ReqComp IN({4})",
                                                entRequisicao.GetColumn("NumGeral"),
                                                empresa,
                                                Replace(obra, "'", "''"),
                                                entRequisicao.GetColumn("Num_rfd"),
                                                numRequsicoes), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                entRequisicao.MoveNext()
            End While
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Splits on commas, trims spaces and single quotes from each part, parses it as an
    ''' invariant-culture integer and rejoins the parts with commas, so the IN lists receive only
    ''' integer literals. An empty string yields one empty part and throws FormatException; a
    ''' leading sign such as "-3" is accepted.
    ''' </summary>
    Private Function NormalizarListaNumeros(lista As String) As String
        Dim numeros As New List(Of String)
        For Each parte As String In lista.Split(","c)
            Dim numero As Integer = Integer.Parse(parte.Trim().Trim("'"c).Trim(), NumberStyles.Integer, CultureInfo.InvariantCulture)
            numeros.Add(numero.ToString(CultureInfo.InvariantCulture))
        Next
        Return String.Join(",", numeros)
    End Function

End Class
