' Checks whether a purchase-order item may be changed or linked, using planning services or direct
' SQL reads of order, supply and unit-conversion tables. Each public method builds its own query
' or service object, runs it once, and turns the outcome into a ResultadoExecucao, a Boolean or a
' conversion factor, keeping no state between calls. Text values placed inside quoted SQL literals
' pass through EscaparSql first, while numeric keys are interpolated directly. Exceptions are
' caught and thrown again, so database and conversion failures reach the caller.
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.GerAprovacoesPlanejamento.Services

Namespace IntegracaoMobileAPI.PedidoCompra.Validators
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class PedidoCompraValidator
        ''' <summary>
        ''' Starts from success and fails only when GerPlanejamento.VerificarPlAlterado, asked about
        ''' a planned-quantity change to valorAlterado, returns False; mensagem, as it stands after
        ''' that call, becomes the result's message.
        ''' </summary>
        Public Function ValidaQuantidadePlanejadaSuficiente(empresa As Integer, obra As String, mesPL As String, servico As String, insumo As String, item As String, contrato As Integer, produto As Integer, valorAlterado As Double) As ResultadoExecucao
            Dim resultadoExecucao As New ResultadoExecucao With {.Sucesso = True}
            Dim mensagem As String = ""
            Try
                Dim gerPlanejamento As New GerPlanejamento
                If Not gerPlanejamento.VerificarPlAlterado(empresa, obra, mesPL, servico, insumo, item, contrato, produto, valorAlterado, EnumTipoAlteracaoPlanejamento.QdadePlanejada, mensagem, False) Then
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.AddMensagem(mensagem)
                End If
            Catch ex As Exception
                Throw ex
            End Try
            Return resultadoExecucao
        End Function

        ''' <summary>
        ''' Returns the factor stored in ConversaoUnid for a row whose converted unit is the
        ''' supply's own unit Unid_ins and whose planning unit is unidadeInsVinc, and 1 in every
        ''' other case.
        ''' </summary>
        Public Function VerificaFatorConversaoUnidade(empresa As Integer, obra As String, insumoVinculado As String, unidadeInsVinc As String) As Double
            Try
                Dim itemPedSI As New Repositorio.ItemPedSI
                Dim fatorConversao As Object = New Object

                ' The join already restricts UnidPL_cu, so the CASE yields Fator_cu only when a
                ' conversion row matched; an unmatched left join leaves UnidPL_cu null and falls
                ' to 1, and a null Fator_cu also becomes 1.
                itemPedSI.LoadFromSqlRepository($"SELECT CASE 
                                    WHEN [UnidPL_cu] = '{EscaparSql(unidadeInsVinc)}' THEN COALESCE(Fator_cu, 1)
                                    ELSE 1
                                END AS Fator,
                                UnidConvertida_cu
                        FROM   Insumos
                                LEFT OUTER JOIN ConversaoUnid
                                    ON  Insumos.Unid_ins = ConversaoUnid.UnidConvertida_cu
                                    AND ConversaoUnid.UnidPL_cu = '{EscaparSql(unidadeInsVinc)}'
                        WHERE  Empresa_ins = {empresa}
                                AND Obra_ins = '{EscaparSql(obra)}'
                                AND Cod_ins = '{EscaparSql(insumoVinculado)}'", Nothing)

                ' A missing supply row gives 0 here, which the return then maps to 1, as it does a
                ' stored factor of 0; e.g. a factor of 12 returns 12, while no supply row returns
                ' 1.
                If itemPedSI.RowCount = 0 Then
                    fatorConversao = 0
                Else
                    fatorConversao = Dbl(itemPedSI.GetColumn("Fator"))
                End If
                Return IIf(fatorConversao = 0, 1, fatorConversao)
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Succeeds only when ItemPedSiTemp holds no row for the order, which, per the messages
        ''' below, means no item is waiting for month transfer in an unfinished month closing.
        ''' </summary>
        Public Function ValidarPedidoFechamentoMes(empresa As Integer, obra As String, pedido As Integer, tipoPedido As Byte, Optional insumo As String = "", Optional itemPedido As Integer = 0) As ResultadoExecucao
            Dim resultadoExecucao As New ResultadoExecucao With {.Sucesso = True}
            Dim sbQuery As New Text.StringBuilder
            Dim itemPedSiTemp As New Repositorio.ItemPedSiTemp()
            Dim clausulaInsumo = ""
            Try
                ' An empty insumo and an itemPedido of 0 widen the check to every pending row of
                ' the whole order; each filter that is given narrows it.
                If Not String.IsNullOrEmpty(insumo) Then clausulaInsumo = $"AND Insumo_tmp = '{EscaparSql(insumo)}'"
                If itemPedido > 0 Then clausulaInsumo &= $"AND ItemPed_tmp = {itemPedido}"
                Dim query As String = $"SELECT * FROM ItemPedSiTemp  WHERE Empresa_tmp  = {empresa} AND Obra_tmp = '{EscaparSql(obra)}' AND NumPedido_tmp = {pedido} {clausulaInsumo}"
                ' The rows are only counted, so any matching row, whatever its content, makes the
                ' check fail.
                resultadoExecucao.Sucesso = itemPedSiTemp.ToList(Of Repositorio.ItemPedSiTempInfo)(query).Count = 0
                If Not resultadoExecucao.Sucesso Then
                    ' A tipoPedido of 2 names the item a service ("serviço"), and any other value
                    ' names it a supply ("insumo"); the three texts are added as separate messages
                    ' in this order.
                    resultadoExecucao.AddMensagem("O vínculo deste " & IIf(tipoPedido <> 2, "insumo", "serviço") & " não pode ser alterado, pois trata-se de um item de pedido ")
                    resultadoExecucao.AddMensagem("que está pendente para transferência de mês, na conclusão do fechamento de mês.")
                    resultadoExecucao.AddMensagem("Para prosseguir, você deve concluir o fechamento de mês ou excluí-lo.")
                End If
            Catch ex As Exception
                Throw ex
            End Try
            Return resultadoExecucao
        End Function

        ''' <summary>
        ''' Copies the item's planning keys into pedSolid and pairs it with a blank pedSolidAltera,
        ''' then returns whatever ExcluirItensSolicitacaoAprovacaoPlanejamentoCotacao reports for
        ''' the given quotation and user.
        ''' </summary>
        Public Function VerificaSeItemPossuiCotacao(empresa As Integer, obra As String, produto As Integer, contrato As Integer, item As String, servico As String, insumo As String, mesPL As String, cotacao As Integer, usuarioLogado As String) As ResultadoExecucao
            Try
                Dim resultadoExecucao As New ResultadoExecucao() With {.Sucesso = True}
                Dim gerPlanejamento As New GerAprovacaoPlanejamento
                Dim pedSolid As New Repositorio.CompInsInfo
                Dim pedSolidAltera As New Repositorio.CompInsInfo

                pedSolid.Empresa_cins = empresa
                pedSolid.Obra_cins = obra
                pedSolid.Contrato_cins = contrato
                pedSolid.Prod_cins = produto
                pedSolid.Item_cins = item
                pedSolid.Comp_cins = servico
                pedSolid.Ins_cins = insumo
                ' CDate throws when mesPL cannot be read as a date, and that exception reaches the
                ' caller through the rethrow.
                pedSolid.Mes_cins = CDate(mesPL)

                'pedido de solicitação ao alterar vincular
                pedSolidAltera.Empresa_cins = 0
                ' Zero and empty keys describe no replacement link for the item.
                pedSolidAltera.Obra_cins = ""
                pedSolidAltera.Contrato_cins = 0
                pedSolidAltera.Prod_cins = 0
                pedSolidAltera.Item_cins = ""
                pedSolidAltera.Comp_cins = ""
                pedSolidAltera.Ins_cins = ""
                'Não há necessidade de solicitação de aprovação para o pedido de compra, já que ele excluirá a solicitação vinculada
                Return gerPlanejamento.ExcluirItensSolicitacaoAprovacaoPlanejamentoCotacao(pedSolid, pedSolidAltera, cotacao, usuarioLogado)
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Returns True when the matching ItemPedSI row has a Qtde_pedsi of zero or more, and False
        ''' when it is negative or no row matches; e.g. 5 gives True and -2 gives False.
        ''' </summary>
        Public Function VerificaQuantidadeNegativa(empresa As Integer, obra As String, contrato As Integer, produto As Integer, pedido As Long, insumo As String, servico As String, insumoVinculo As String, item As String, mesPL As Date, itemPedido As Integer) As Boolean
            Try
                ' The CONVERT pair turns PlMes_pedsi into dd/mm/yyyy text and back, dropping its
                ' time part so it is compared with mesPL by day only.
                Dim sql = $"
                            SELECT Qtde_pedsi
                            FROM   ItemPedSI
                            WHERE  Obra_pedsi              = '{EscaparSql(obra)}'
                                   AND Empresa_pedsi       = {empresa}
                                   AND Contrato_pedsi      = {contrato}
                                   AND Produto_pedsi       = {produto}
                                   AND NumPedido_pedsi     = {pedido}
                                   AND Insumo_pedsi        = '{EscaparSql(insumo)}'
                                   AND Servico_pedsi       = '{EscaparSql(servico)}'
                                   AND InsVinc_pedsi       = '{EscaparSql(insumoVinculo)}'
                                   AND Item_pedsi          = '{EscaparSql(item)}'
                                   AND CONVERT(DATETIME,CONVERT(VARCHAR(10), PlMes_pedsi, 103),103) = {FormatarDataBD(mesPL, False)}
                                   AND ItemPed_pedsi       = {itemPedido}"

                Dim itemPedSI As New Repositorio.ItemPedSI()
                itemPedSI.LoadFromSqlRepository(sql, Nothing)
                If itemPedSI.RowCount = 0 Then Return False

                Return itemPedSI.GetColumn("Qtde_pedsi") >= 0
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Doubles each single quote so the value stays inside its quoted SQL literal, e.g. d'agua
        ''' becomes d''agua; Nothing comes back unchanged, and interpolating Nothing yields an empty
        ''' literal.
        ''' </summary>
        Private Shared Function EscaparSql(valor As String) As String
            If valor Is Nothing Then Return valor
            Return valor.Replace("'", "''")
        End Function

    End Class
End Namespace
