' Validates quotation data sent in by a supplier against the database, and records a supplier's
' reply to a purchase order. In the item validators, each check runs only while MsgErro is empty,
' so an item gets at most its first error message. The quotation validators check the company, the
' quotation status, the supplier and whether the supplier's quotation is still open. On success
' they store the quotation type in the shared field _tipoCotacao, and a failure leaves that field
' unchanged. In every validator, Sucesso is True when the final Mensagem trims to blank.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Seguranca
Imports System.Text

Partial Public Class GerCotacao
    ''' <summary>
    ''' Checks each product item against the input catalogue and against the items already stored
    ''' for its company, quotation and supplier. A CasasDecQtdeCot of 0 turns off the rounding
    ''' check.
    ''' </summary>
    Public Function ValidarExistenciaDadostemPedido(ByVal itens As List(Of ItensCotacaoInfo), ByVal numCotacaoGeral As Integer, Optional ByVal CasasDecQtdeCot As Byte = 0) As ResultadoExecucao
        Try
            Dim BusInsumosGeral As New GerInsumosGeral
            Dim BusItensCotacao As New GerItensCotacao
            Dim RsItensCot As ItensCotacao
            Dim Resultado As New ResultadoExecucao
            Dim MsgErro As New StringBuilder
            Dim InsumosGeral As List(Of InsumosGeralInfo) = BusInsumosGeral.ConsultarInsumosGeralPorChaves((From x In itens Select x.CodIns_item).ToList).GetToList(Of InsumosGeralInfo)()
            Dim ItensCotAgrupado = itens.GroupBy(Function(x) (x.Empresa_item, x.NumCot_item, x.CodForn_item))
            Dim ItensCot As List(Of ItensCotacaoInfo)
            Dim indexItemCotacao As Integer
            For Each item As IGrouping(Of (Short, Integer, Integer), ItensCotacaoInfo) In ItensCotAgrupado
                RsItensCot = New ItensCotacao
                ' Every item in a group shares the key, so the first item's company, quotation and
                ' supplier are the group's values.
                RsItensCot.loadDefaultView(BusItensCotacao.RetornarConsultaItemCot(item.FirstOrDefault().NumCot_item, item.FirstOrDefault().Empresa_item, 1, item.FirstOrDefault.CodForn_item))
                ItensCot = (From Item1 In RsItensCot.GetDataTable() Select New ItensCotacaoInfo() With {.CodIns_item = Item1.Item("InsServ"), .QtdeSolicit_item = Item1.Item("Qtde_sol")}).ToList()
                For Each rItensCotDB In item.ToList
                    ' MsgErro is reused for every item, so it is cleared before each one; earlier
                    ' items' messages have already been passed to Resultado.
                    MsgErro.Clear()
                    If InsumosGeral.FindIndex(AddressOf rItensCotDB.FindByIns) = -1 Then
                        MsgErro.AppendLine(String.Format("O insumo {0} não existe na base de dados.", rItensCotDB.CodIns_item))
                    End If
                    ' This one index serves both the "not in this quotation" check and the
                    ' quantity check, and -1 means the input is not among the quotation's stored
                    ' items.
                    indexItemCotacao = ItensCot.FindIndex(AddressOf rItensCotDB.FindByItem)
                    If MsgErro.Length = 0 AndAlso rItensCotDB.Empresa_item <> 0 AndAlso indexItemCotacao = -1 Then
                        MsgErro.AppendLine(String.Format("O insumo {0} não existe para a cotação {1}.", rItensCotDB.CodIns_item, rItensCotDB.NumCot_item))
                    End If
                    ' The comparison is strict: with 10 requested, a quoted 10 passes and 12
                    ' fails.
                    If MsgErro.Length = 0 AndAlso indexItemCotacao > -1 AndAlso rItensCotDB.QtdeCot_item > ItensCot.Item(indexItemCotacao).QtdeSolicit_item Then
                        MsgErro.AppendLine(String.Format("A quantidade informada para o item {0} não pode ser maior que a solicitada.", rItensCotDB.CodIns_item))
                    End If
                    ' With CasasDecQtdeCot = 2, a quantity of 0.004 rounds to 0.00 and is
                    ' rejected, while 0.005 rounds away from zero to 0.01 and passes.
                    If MsgErro.Length = 0 And CasasDecQtdeCot <> 0 AndAlso Math.Round(MetodosGerais.Dec(rItensCotDB.QtdeCot_item), CasasDecQtdeCot, MidpointRounding.AwayFromZero) = 0 Then
                        MsgErro.AppendLine(String.Format("A quantidade informada para o item {0} ficou zerada após formatação para o número de casas decimais de quantidade({1}) da cotação {2} .", rItensCotDB.CodIns_item, CasasDecQtdeCot, rItensCotDB.NumCot_item))
                    End If

                    ' The IPI checks run only when the item has a value in its Ipi_item column.
                    If MsgErro.Length = 0 AndAlso Not rItensCotDB.IsColumnNull("Ipi_item") Then
                        If rItensCotDB.Ipi_item > 0 Then
                            ' A positive IPI must be strictly below the price, so a price of 100
                            ' with an IPI of 100 is rejected.
                            If rItensCotDB.Ipi_item >= rItensCotDB.Preco_item Then
                                MsgErro.AppendLine("O valor informado para o IPI deve ser inferior ao preço do item.")
                            End If
                        End If
                        ' Runs only when both the value and the percentage are nonzero, and allows
                        ' a difference of up to 0.01. With a price of 200 and 5%, the expected IPI
                        ' is 10, so 10 passes and 10.5 fails.
                        If MsgErro.Length = 0 AndAlso rItensCotDB.Ipi_item <> 0 And rItensCotDB.PorcIpi_Item <> 0 _
                       AndAlso Math.Abs(rItensCotDB.Ipi_item - (rItensCotDB.Preco_item * (rItensCotDB.PorcIpi_Item / 100))) > 0.01 Then
                            MsgErro.AppendLine("Os valores e percentuais de IPI informados não estão coerentes com o preço do item.")
                        End If
                    End If

                    ' Unlike IPI, the ICMS checks have no null-column guard, and a zero or
                    ' negative ICMS value skips the upper-bound test.
                    If MsgErro.Length = 0 Then
                        If rItensCotDB.ValorIcms_Item > 0 Then
                            If rItensCotDB.ValorIcms_Item >= rItensCotDB.Preco_item Then
                                MsgErro.AppendLine("O valor informado para o ICMS deve ser inferior ao preço do item.")
                            End If
                        End If
                    End If

                    ' Same tolerance as IPI: with a price of 100 and 18%, the expected ICMS is 18,
                    ' so 18 passes and 18.5 fails.
                    If MsgErro.Length = 0 AndAlso rItensCotDB.ValorIcms_Item <> 0 And rItensCotDB.PorcIcms_Item <> 0 _
                       AndAlso Math.Abs(rItensCotDB.ValorIcms_Item - (rItensCotDB.Preco_item * (rItensCotDB.PorcIcms_Item / 100))) > 0.01 Then
                        MsgErro.AppendLine("Os valores e percentuais de ICMS informados não estão coerentes com o preço do item.")
                    End If

                    ' A nonzero MsgErro length counts as True. The context lines are assigned
                    ' first, with company and general quotation only when nonzero, and the item's
                    ' error text is assigned last.
                    If MsgErro.Length Then
                        If rItensCotDB.Empresa_item <> 0 Then Resultado.Mensagem = String.Format("Empresa: {0}", rItensCotDB.Empresa_item)
                        Resultado.Mensagem = String.Format("Fornecedor: {0}", rItensCotDB.CodForn_item)
                        Resultado.Mensagem = String.Format("Item: {0}", rItensCotDB.CodIns_item)
                        Resultado.Mensagem = String.Format("Cotação: {0}", rItensCotDB.NumCot_item)
                        If numCotacaoGeral <> 0 Then Resultado.Mensagem = String.Format("Cotação geral: {0}", numCotacaoGeral)
                        Resultado.Mensagem = MsgErro.ToString
                    End If
                Next

            Next
            ' Items that pass add nothing to Mensagem, so the overall result is decided only by
            ' whether any item wrote an error.
            Resultado.Sucesso = (Resultado.Mensagem.Trim = "")
            Return Resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Service counterpart of the product validator. It does not group items, so it runs one
    ''' composition query and one quotation-item query per item, and it has no tax checks.
    ''' </summary>
    Public Function ValidarExistenciaDadostemPedidoDeServico(ByVal itens As List(Of ItensCotacaoServInfo), ByVal numCotacaoGeral As Integer, Optional ByVal CasasDecQtdeCot As Byte = 0) As ResultadoExecucao
        Try
            Dim BusComposicoes As New GerComposicoes
            Dim BusItensCotacao As New GerItensCotacaoServ
            Dim RsItensCot As ItensCotacaoServ

            Dim Resultado As New ResultadoExecucao
            Dim MsgErro As New StringBuilder
            For Each itensCot In itens
                MsgErro.Clear()
                If BusComposicoes.ConsultarComposicoesPorChave(itensCot.Serv_ItemServ).RowCount = 0 Then
                    MsgErro.AppendLine(String.Format("A composição {0} não existe na base de dados.", itensCot.Serv_ItemServ))
                End If
                ' This query runs even when the composition is missing, but its rows are read only
                ' after the earlier checks leave MsgErro empty.
                RsItensCot = BusItensCotacao.ConsultarItemCotServPorChave(itensCot.Empresa_ItemServ, itensCot.NumCot_ItemServ, itensCot.CodForn_ItemServ, 1, itensCot.Serv_ItemServ)

                If MsgErro.Length = 0 AndAlso itensCot.Empresa_ItemServ <> 0 AndAlso RsItensCot.RowCount = 0 Then
                    MsgErro.AppendLine(String.Format("O serviço {0} não existe para a cotação {1}.", itensCot.Serv_ItemServ, itensCot.NumCot_ItemServ))
                End If

                ' A nonzero RowCount counts as True; the requested quantity is read from the
                ' current row of the result, and the comparison is strict as in the product
                ' version.
                If MsgErro.Length = 0 AndAlso RsItensCot.RowCount Then
                    If itensCot.QtdeCot_ItemServ > RsItensCot.QtdeSolicit_ItemServ Then
                        MsgErro.AppendLine(String.Format("A quantidade informada para o serviço {0} não pode ser maior que a solicitada.", itensCot.Serv_ItemServ))
                    End If
                End If

                ' Same rounding rule as the product version, applied to the service quantity.
                If MsgErro.Length = 0 And CasasDecQtdeCot <> 0 AndAlso Math.Round(MetodosGerais.Dec(itensCot.QtdeCot_ItemServ), CasasDecQtdeCot, MidpointRounding.AwayFromZero) = 0 Then
                    MsgErro.AppendLine(String.Format("A quantidade informada para o serviço {0} ficou zerada após formatação para o número de casas decimais de quantidade({1}) da cotação {2} .", itensCot.Serv_ItemServ, CasasDecQtdeCot, itensCot.NumCot_ItemServ))
                End If

                ' Same context-then-error pattern as the product version, using the service's
                ' fields.
                If MsgErro.Length Then
                    If itensCot.Empresa_ItemServ <> 0 Then Resultado.Mensagem = String.Format("Empresa: {0}", itensCot.Empresa_ItemServ)
                    Resultado.Mensagem = String.Format("Fornecedor: {0}", itensCot.CodForn_ItemServ)
                    Resultado.Mensagem = String.Format("Item: {0}", itensCot.Serv_ItemServ)
                    Resultado.Mensagem = String.Format("Cotação: {0}", itensCot.NumCot_ItemServ)
                    If numCotacaoGeral <> 0 Then Resultado.Mensagem = String.Format("Cotação geral: {0}", numCotacaoGeral)
                    Resultado.Mensagem = MsgErro.ToString
                End If
            Next
            Resultado.Sucesso = (Resultado.Mensagem.Trim = "")
            Return Resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates one specific quotation for one supplier. With Atualizacao, the supplier's
    ''' quotation record must already exist; with any other tipoValidacao a missing record is
    ''' accepted, but an existing one must still be open.
    ''' </summary>
    Public Function ValidarExistenciaDadosParaCotacao(ByVal empresa As Short, ByVal codigoCotacao As Integer, ByVal fornecedor As Integer,
                                                      Optional tipoValidacao As TipoValicacaoCotacao = TipoValicacaoCotacao.Atualizacao) As ResultadoExecucao
        Try
            Dim Resultado As New ResultadoExecucao
            Dim MsgErro As New StringBuilder
            Dim BusEmpresas As New GerEmpresas
            Dim BusPessoas As New GerPessoas
            ' A Short is used as a Boolean here, so company 0 skips the company existence check
            ' while the quotation lookup below still runs with 0.
            If empresa Then
                If BusEmpresas.ConsultarEmpresaChave(empresa).RowCount = 0 Then
                    MsgErro.AppendLine(String.Format("A empresa {0} não existe na base de dados.", empresa))
                End If
            End If

            Dim RsCotacao As Cotacao = ConsultarCotacaoPorChave(empresa, codigoCotacao)
            If MsgErro.Length = 0 AndAlso RsCotacao.RowCount = 0 Then
                MsgErro.AppendLine(String.Format("Para os dados informados, a cotação {0} não existe na base de dados.", codigoCotacao))
            End If
            ' Only quotations whose status is still CotacaoCriada may receive prices.
            If MsgErro.Length = 0 AndAlso RsCotacao.Status_cot <> StatusCotacao.CotacaoCriada Then
                MsgErro.AppendLine(String.Format("A cotação {0} informada está com o status diferente de '0 - Cotação criada'.", codigoCotacao))
            End If
            ' A quotation that has a NumCotG_cot belongs to a general quotation and is rejected
            ' here. Such quotations are checked by ValidarExistenciaDadosParaCotacaoAgrupada
            ' instead.
            If MsgErro.Length = 0 AndAlso Not RsCotacao.IsColumnNull("NumCotG_cot") Then
                MsgErro.AppendLine(String.Format("A cotação {0} faz parte da cotação geral {1}, neste caso não poderão ser informados o código da empresa nem o código da cotação específica, devendo ser informado somente o código da cotação geral.", codigoCotacao, RsCotacao.NumCotG_cot))
            End If
            If MsgErro.Length = 0 AndAlso BusPessoas.ConsultarPessoasPorChave(fornecedor).RowCount = 0 Then
                MsgErro.AppendLine(String.Format("O fornecedor {0} não existe na base de dados.", fornecedor))
            End If
            If MsgErro.Length = 0 Then
                Dim RsCotacaoForn As CotacaoForn = ConsultarCotacaoFornPorChave(fornecedor, empresa, codigoCotacao)

                If (tipoValidacao = TipoValicacaoCotacao.Atualizacao) AndAlso RsCotacaoForn.DefaultView.RecordCount = 0 Then
                    MsgErro.AppendLine(String.Format("Cotação {0} não existente para o fornecedor informado.", codigoCotacao))
                End If

                RsCotacaoForn.DefaultView.Filter = "statusweb_cotforn <> 0"
                If RsCotacaoForn.DefaultView.RecordCount <> 0 Then
                    MsgErro.AppendLine(String.Format("a cotação de número {0} da empresa {1} para o fornecedor {2} não está mais aberta.", codigoCotacao, empresa, fornecedor))
                End If
            End If

            ' Unlike the item validators, Mensagem is assigned once, from the full MsgErro text.
            Resultado.Mensagem = MsgErro.ToString
            Resultado.Sucesso = (Resultado.Mensagem.Trim = "")
            If Resultado.Sucesso Then
                _tipoCotacao = RsCotacao.Tipo_cot
            End If
            Return Resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Validates a general quotation for a supplier by checking the general quotation and supplier,
    ''' then each specific quotation linked to it.
    ''' </summary>
    Public Function ValidarExistenciaDadosParaCotacaoAgrupada(ByVal codigoCotacaoGeral As Integer, ByVal fornecedor As Integer,
                                                              Optional tipoValidacao As TipoValicacaoCotacao = TipoValicacaoCotacao.Atualizacao) As ResultadoExecucao
        Try
            Dim Resultado As New ResultadoExecucao
            Dim MsgErro As New StringBuilder
            Dim BusEmpresas As New GerEmpresas
            Dim BusPessoas As New GerPessoas

            ' This check and the supplier check below do not depend on MsgErro, so both failures
            ' can be reported together.
            If ConsultarCotacaoGeral(True, codigoCotacaoGeral).RowCount = 0 Then
                MsgErro.AppendLine(String.Format("Para os dados informados, a cotação {0} não existe na base de dados.", codigoCotacaoGeral))
            End If

            If BusPessoas.ConsultarPessoasPorChave(fornecedor).RowCount = 0 Then
                MsgErro.AppendLine(String.Format("O fornecedor {0} não existe na base de dados.", fornecedor))
            End If

            Dim RsCotacao As Cotacao = ConsultarCotacao(True, 0, 0, codigoCotacaoGeral)

            ' Returns at once when there are no specific quotations; Sucesso is not assigned on
            ' this path.
            If RsCotacao.RowCount = 0 Then
                MsgErro.AppendLine(String.Format("Não existe cotação específica para o número de cotação geral informado <{0}>.", codigoCotacaoGeral))
                Resultado.Mensagem = MsgErro.ToString
                Return Resultado
            End If

            ' The existence of a record for the supplier is judged only from the first specific
            ' quotation's company and number.
            Dim possuiCotacaoGeralParaOFornecedor As Boolean = ConsultarCotacaoFornPorChave(fornecedor, RsCotacao.Empresa_cot, RsCotacao.Num_cot).RowCount <> 0

            If tipoValidacao = TipoValicacaoCotacao.Atualizacao AndAlso Not possuiCotacaoGeralParaOFornecedor Then
                MsgErro.AppendLine(String.Format("Não foi encontrada cotação geral para o fornecedor informado <{0}>.", fornecedor))
            End If

            Dim RsCotacaoForn As CotacaoForn
            ' Walks the specific quotations with the DefaultView cursor. The status check runs for
            ' every row regardless of MsgErro, while the supplier-record checks stop once any
            ' message exists.
            While RsCotacao.DefaultView.EOF = False
                If RsCotacao.Status_cot <> StatusCotacao.CotacaoCriada Then
                    MsgErro.AppendLine("A cotação informada está com o status diferente de '0 - Cotação criada'.")
                End If

                If MsgErro.Length = 0 Then
                    RsCotacaoForn = ConsultarCotacaoFornPorChave(fornecedor, RsCotacao.Empresa_cot, RsCotacao.Num_cot)

                    If (tipoValidacao = TipoValicacaoCotacao.Atualizacao) AndAlso RsCotacaoForn.DefaultView.RecordCount = 0 Then
                        MsgErro.AppendLine(String.Format("Cotação {0} não existente para o fornecedor informado.", RsCotacao.Num_cot))
                    End If

                    RsCotacaoForn.DefaultView.Filter = "statusweb_cotforn <> 0"
                    If RsCotacaoForn.DefaultView.RecordCount <> 0 Then
                        MsgErro.AppendLine(String.Format("A cotação de número {0} da empresa {1} para o fornecedor {2} não está mais aberta.", RsCotacao.Num_cot, RsCotacao.Empresa_cot, fornecedor))
                    End If
                End If
                RsCotacao.DefaultView.MoveNext()
            End While
            RsCotacao.DefaultView.MoveFirst()

            Resultado.Mensagem = MsgErro.ToString
            Resultado.Sucesso = (Resultado.Mensagem.Trim = "")
            If Resultado.Sucesso Then
                _tipoCotacao = RsCotacao.Tipo_cot
            End If
            Return Resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the quotation's temporary service items are linked to a purchase
    ''' requisition through the requisition's freight order number, with company and works matched
    ''' in the join.
    ''' </summary>
    Public Function CotacaoServicoFreteAcordoCorp(empresa As Short, cotacao As Integer) As Boolean
        Dim rsItensCot As New Cotacao

        Try

            ' empresa and cotacao are numeric parameters formatted directly into the SQL text.
            rsItensCot.loadDefaultView(String.Format("SELECT Serv_ServTemp, NumPedido_ServTemp, Num_ReqComp 
                                    FROM ItensCotServ_temp
                              INNER JOIN RequisicaoCompra AS rc 
                                      ON ItensCotServ_temp.Empresa_ServTemp = rc.Empresa_ReqComp 
                                     AND ItensCotServ_temp.Obra_ServTemp = rc.Obra_ReqComp 
                                     AND ItensCotServ_temp.NumPedido_ServTemp = rc.NumPedFrete_ReqComp 
                                   WHERE Empresa_ServTemp = {0}
                                     AND Cotacao_ServTemp = {1}", empresa, cotacao))

            Return rsItensCot.RowCount > 0

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Records a supplier's accept or refuse reply on a purchase order. The checks run in order:
    ''' the order exists, a payment process exists, the link has not expired and no earlier reply
    ''' exists. Only then are the history row and the order written.
    ''' </summary>
    Public Function AtualizarOrdemDeCompra(empresa As Short, obra As String, numeroOrdemCompra As Integer,
                                           Optional fornecedor As String = "", Optional Usuario As String = "",
                                           Optional tipoResposta As Byte = TRConfirmacaoFornecedor.Aceita,
                                           Optional observacao As String = "") As ResultadoExecucao
        Try
            Dim Resultado As New ResultadoExecucao

            Dim BusOrdemCompra As New GerOrdemCompra
            Dim BusTipoVencimento As New GerTipoVencimento
            Dim BusProcPagto As New GerProcessoPagamento
            Dim BusEstoque As New GerEstoque
            Dim BusConfigUAU As New GerConfiguracoesUAU

            Dim RsOrdemCompra As OrdemCompra
            Dim RsProcessosPagamento As Dados_Proc = New Dados_Proc
            Dim rProcessoPagamento As Dados_ProcInfo = New Dados_ProcInfo

            Dim rOrdemCompra As OrdemCompraInfo = New OrdemCompraInfo
            Dim rHistorico As HistoricoDtEntregaInfo = New HistoricoDtEntregaInfo

            ' Sucesso starts True, and each failed check sets it to False and returns at once, so
            ' a failure carries exactly one message.
            Resultado.Sucesso = True

            RsOrdemCompra = BusOrdemCompra.ConsultarOrdemCompra(empresa, obra, numeroOrdemCompra)

            If RsOrdemCompra.RowCount = 0 Then
                Resultado.Sucesso = False
                Resultado.AddMensagem("Ordem de compra não encontrada. ")
                Return Resultado
            End If

            rOrdemCompra = RsOrdemCompra.GetInfoData

            RsProcessosPagamento = BusProcPagto.ConsultarProcessosPagamentoPorOrdemCompra(empresa, obra, numeroOrdemCompra)

            If RsProcessosPagamento.RowCount = 0 Then
                Resultado.Sucesso = False
                Resultado.AddMensagem("Processo de pagamento não encontrado. ")
                Return Resultado
            End If

            Dim lastNumHDT = BusEstoque.BuscarUltimoHistoricoDTEntrega(empresa, obra, numeroOrdemCompra, RsProcessosPagamento.Num_Proc)
            Dim hdtList = BusEstoque.ConsultarHistoricoDTEntregaPorOC(empresa, obra, RsProcessosPagamento.Num_Proc, numeroOrdemCompra).GetToList(Of HistoricoDtEntregaInfo)
            ' Takes the delivery date of the history row with the highest Num_HDt as the base for
            ' the new date.
            Dim lastDateHDT = hdtList.OrderByDescending(Function(x) x.Num_HDt).ToList().FirstOrDefault().DataEntrega_HDt
            'Valida Data expiração do Link
            Dim dataLimiteConfirmado As DateTime
            ' The setting defaults to -1, and any interval of 0 or less turns the expiry check
            ' off.
            Dim intervalo As Integer = BusConfigUAU.ConsultarConfigGerais("confgeral", "WDiasConfirmarRecebimento", "-1")
            If intervalo > 0 Then
                ' The deadline is computed by CalculaDataUtil from the date the email was sent,
                ' the interval, the company and the works.
                dataLimiteConfirmado = BusTipoVencimento.CalculaDataUtil(rOrdemCompra.DataEnvioEmail_Ocp, intervalo, empresa, obra)
                If Now > dataLimiteConfirmado Then
                    Resultado.Sucesso = False
                    Resultado.AddMensagem("Link de confirmação expirado. ")
                    Return Resultado
                End If
            End If

            'Valida confirmacao previa
            Dim QteRes As Byte = BusOrdemCompra.VerificaStatusConfFornFollowUP(empresa, obra, numeroOrdemCompra)
            ' A value of 0 means no reply yet. A value of 1 is reported as accepted and any other
            ' nonzero value as refused.
            If Not QteRes = 0 Then
                Resultado.Sucesso = False
                Resultado.AddMensagem("Resposta já enviada anteriormente como " & IIf(QteRes = 1, "aceita", "recusada") & " para esta ordem de compra. ")
                Return Resultado
            End If

            ' An empty fornecedor keeps whatever QuemConfReceb_Ocp the order already holds.
            If Not fornecedor = "" Then rOrdemCompra.QuemConfReceb_Ocp = fornecedor
            rOrdemCompra.DataConfReceb_Ocp = Now
            rOrdemCompra.StatusConfForn_Ocp = tipoResposta

            ' A blank or whitespace-only observation is stored as an empty string; otherwise it is
            ' trimmed and passed through TrocarCaracteresEspeciais.
            If Not String.IsNullOrEmpty(observacao) AndAlso Not observacao.Trim = "" Then
                observacao = MetodosGerais.TrocarCaracteresEspeciais(observacao.Trim)
                rOrdemCompra.ObsConfForn_Ocp = observacao
            Else
                rOrdemCompra.ObsConfForn_Ocp = String.Empty
            End If

            Dim novaDataEntregaHistorico As Date = BusTipoVencimento.CalculaDataUtil(lastDateHDT, DateDiff(DateInterval.Day, rOrdemCompra.DataEnvioEmail_Ocp, rOrdemCompra.DataConfReceb_Ocp), empresa, obra)

            rHistorico.Empresa_HDt = empresa
            rHistorico.Obra_HDt = obra
            rHistorico.NumProc_HDt = RsProcessosPagamento.Num_Proc
            rHistorico.NumOC_HDt = numeroOrdemCompra
            rHistorico.Num_HDt = lastNumHDT + 1
            rHistorico.DataEntrega_HDt = novaDataEntregaHistorico
            rHistorico.Anexos_HDt = 0

            If Not Usuario = "" Then rHistorico.UsrAlt_HDt = Usuario
            rHistorico.DataAlt_HDt = Now

            ' The new delivery-date history row is written before the order row receives the reply
            ' fields.
            BusEstoque.GravarHistoricoDTEntrega(rHistorico)
            RsOrdemCompra.Alter(rOrdemCompra)

            Return Resultado

        Catch ex As Exception
            Throw
        End Try

    End Function
End Class
