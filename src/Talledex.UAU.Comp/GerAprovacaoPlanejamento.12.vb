' Saves planning changes as approval requests and moves pending request items into an open
' planning month. The GravarPlanejamento overloads that take item lists rebuild the class-level
' listaAlteradaCompPl and listaOriginalCompPl from each item's current and previous values. They
' then hand off to the five-argument overload. The overload that takes a list of works splits
' records by company and work and calls GravarSolicitacaoAprovacao once per pair.
' AtualizarItensSolicitacaoPl is reached directly or through TransferirItensSolicitacaoPl; it
' recomputes each item's requested coefficient or price against the target month and asks
' MontaMensagemTransferenciaItensSolicitacao whether the item may be saved.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.SolicitacaoPlanejamento.Classes
Partial Public Class GerAprovacaoPlanejamento



    ''' <summary>
    ''' Succeeds only when CompararListaOriginalComListaAlterada returns at least one record. Those
    ''' records are sent as a single request with no justification, and with the quote, supplier,
    ''' simulation, contract, process and installment positions set to zero. Exceptions are rethrown
    ''' unchanged.
    ''' </summary>
    Public Function GravarGantt(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal codUsuario As String, ByVal OrigemSolicitacao As Integer) As ResultadoExecucao


        Try

            Dim res As New ResultadoExecucao
            Dim planejamento As New List(Of PlanejamentoModelo)
            res.Sucesso = False
            planejamento = CompararListaOriginalComListaAlterada()
            ' An empty comparison means there is nothing to save, so the failure message is
            ' returned without calling GravarSolicitacaoAprovacao.
            If planejamento.Count = 0 Then
                res.AddMensagem("Não foi possivel gravar as alterações feitas no planejamento.")
                Return res
            End If
            res = GravarSolicitacaoAprovacao(codEmpresa, codObra, codUsuario, planejamento.ToArray, OrigemSolicitacao, 0, 0, 0, "", 0, 0, 0)
            Return res

        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Keeps the last seven characters of each comma-separated piece and rejoins them with commas.
    ''' For a piece shaped like dd/mm/yyyy, that leaves mm/yyyy. Pieces shorter than seven
    ''' characters are kept whole, and repeated values are not merged.
    ''' </summary>
    Public Function RemoverDia(ByVal ListaData As String) As String

        Dim ListaAgrupada As String = ""
        Try

            Dim partes() As String = ListaData.Split(",")
            For Each datasep As String In partes

                ' The comma is added only once something non-blank has been collected. Blank
                ' leading pieces therefore add no separator, while an empty piece later in the
                ' list still leaves an empty slot between two commas.
                If Trim(ListaAgrupada) <> "" Then
                    ListaAgrupada = ListaAgrupada & ","
                End If

                ListaAgrupada = ListaAgrupada & Right(datasep, 7)

            Next

            Return ListaAgrupada

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Saves one request per company and work listed. Records are filtered by company and work, so
    ''' each work receives only its own records.
    ''' </summary>
    Public Function GravarPlanejamento(ByVal listaEmpresasObras As String, ByVal codUsuario As String, ByVal listAprovacao As ValidacaoPlanejamento, Optional ByVal justificativa As String = "") As ResultadoExecucao

        ' bsv holds the company and work rows. The Finally block closes it only when its State
        ' shows it is open.
        Dim bsv As New UAUADODB.Recordset, obras As New Empresas


        Try

            Dim res As New ResultadoExecucao
            Dim RegistrosPlanejamento As New List(Of PlanejamentoModelo)
            Dim RegistrosPlanejamentoAgrupado As New List(Of PlanejamentoModelo)
            Dim ItensBusca As New Object
            Dim falhou As Boolean = False

            ItensBusca = String.Empty

            res.Sucesso = False

            ' When there is no approval data, the result stays unsuccessful and no save is
            ' attempted.
            If Not IsNothing(listAprovacao) Then
                RegistrosPlanejamento = listAprovacao.ListaAprovacaoPlanej

                ' fn_listempobr is queried with the list and ',' as separator and must return
                ' Empresa and Obra columns. Single quotes are doubled so the list stays inside its
                ' SQL string literal.
                ItensBusca += String.Format("SELECT * FROM fn_listempobr('" & Replace(listaEmpresasObras, "'", "''") & "', ',' ) AS EmpObr")

                bsv = obras.LoadSqlRecordset(ItensBusca)

                While Not bsv.EOF
                    ' A listed pair with no matching records still gets a save call, with an empty
                    ' array.
                    RegistrosPlanejamentoAgrupado = RegistrosPlanejamento.FindAll(Function(x) x.EmpresaPl = bsv.Fields("Empresa").Value AndAlso x.ObraPl = bsv.Fields("Obra").Value)

                    ' The first failed company and work's result is kept; otherwise the last
                    ' one is returned.
                    Dim resObra As ResultadoExecucao = GravarSolicitacaoAprovacao(bsv.Fields("Empresa").Value, bsv.Fields("Obra").Value, codUsuario, RegistrosPlanejamentoAgrupado.ToArray, listAprovacao.Origem, listAprovacao.Cotacao, listAprovacao.Fornecedor, listAprovacao.Simulacao, justificativa, listAprovacao.Contrato, listAprovacao.Processo, listAprovacao.Parcela)
                    If Not falhou Then res = resObra
                    falhou = falhou OrElse Not resObra.Sucesso

                    bsv.MoveNext()
                End While

                ' The no-records message is added only when no save left a message and the
                ' approval list itself was empty. And evaluates both sides here.
                If res.Mensagem = "" And RegistrosPlanejamento.Count = 0 Then
                    res.Mensagem = "Não existe registro controlado."
                End If

            End If


            Return res

        Catch ex As Exception
            Throw
        Finally
            If Not IsNothing(bsv) AndAlso bsv.State <> 0 Then bsv.Close()
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the two class-level comparison lists from validacao. The altered copy takes each
    ''' item's current coefficient, price and service quantity. The original copy takes CoefAnterior
    ''' and PrecoAnterior but keeps the current service quantity. Saving is then delegated with an
    ''' empty justification, using origemSolicitacao rather than validacao.Origem.
    ''' </summary>
    Public Function GravarPlanejamento(ByVal empresa As Integer, ByVal obra As String, ByVal usuario As String, ByVal origemSolicitacao As Integer, ByVal validacao As ValidacaoPlanejamento) As ResultadoExecucao


        Dim Item As PlanejamentoModelo
        Try

            Dim res As New ResultadoExecucao
            Dim resultadovalidacao As New List(Of PlanejamentoModelo)
            Dim origemAprovPlanj As New List(Of PlanejamentoModelo)
            Dim listaCoefOriginalAltera As New List(Of PlanejamentoModelo)


            res.Sucesso = False


            ' The lists are replaced, not appended to, so items from an earlier call do not stay
            ' in them.
            listaAlteradaCompPl = New List(Of PlanejamentoModelo)
            listaOriginalCompPl = New List(Of PlanejamentoModelo)

            For Each itemOrigem As PlanejamentoModelo In validacao.ListaAprovacaoPlanej

                ' Each list gets its own new object, so the two copies of an item are separate
                ' instances built field by field.
                Item = New PlanejamentoModelo
                Item.EmpresaPl = itemOrigem.EmpresaPl
                Item.ObraPl = itemOrigem.ObraPl
                Item.ContratoPl = itemOrigem.ContratoPl
                Item.ProdutoPl = itemOrigem.ProdutoPl
                Item.ItemPl = itemOrigem.ItemPl
                Item.CompPl = itemOrigem.CompPl
                Item.MesPl = itemOrigem.MesPl
                Item.InsumoPl = itemOrigem.InsumoPl
                Item.ControleItemServPL = itemOrigem.ControleItemServPL
                Item.QtdeInsumoPL = itemOrigem.QtdeInsumoPL
                Item.PrecoInsumoPL = itemOrigem.PrecoInsumoPL
                Item.QuantidadeServPL = itemOrigem.QuantidadeServPL
                listaAlteradaCompPl.Add(Item)
                Item = Nothing

                Item = New PlanejamentoModelo
                Item.EmpresaPl = itemOrigem.EmpresaPl
                Item.ObraPl = itemOrigem.ObraPl
                Item.ContratoPl = itemOrigem.ContratoPl
                Item.ProdutoPl = itemOrigem.ProdutoPl
                Item.ItemPl = itemOrigem.ItemPl
                Item.CompPl = itemOrigem.CompPl
                Item.MesPl = itemOrigem.MesPl
                Item.InsumoPl = itemOrigem.InsumoPl
                Item.ControleItemServPL = itemOrigem.ControleItemServPL
                Item.QtdeInsumoPL = itemOrigem.CoefAnterior
                Item.PrecoInsumoPL = itemOrigem.PrecoAnterior
                Item.QuantidadeServPL = itemOrigem.QuantidadeServPL

                listaOriginalCompPl.Add(Item)
                Item = Nothing

            Next

            res = GravarPlanejamento(empresa, obra, usuario, origemSolicitacao, "")

            Return res

        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Does the same rebuild as the ValidacaoPlanejamento overload, with two differences. The
    ''' original copy also takes QtdeServAnterior, so the two copies can differ in service quantity
    ''' too. The given justification is passed on.
    ''' </summary>
    Public Function GravarPlanejamento(ByVal empresa As Integer, ByVal obra As String, ByVal usuario As String, ByVal origemSolicitacao As Integer, ByVal ListaAprovacaoPlanej As List(Of PlanejamentoModelo), ByVal justificativa As String) As ResultadoExecucao


        Dim Item As PlanejamentoModelo
        Try

            Dim res As New ResultadoExecucao

            res.Sucesso = False


            listaAlteradaCompPl = New List(Of PlanejamentoModelo)
            listaOriginalCompPl = New List(Of PlanejamentoModelo)

            For Each itemOrigem As PlanejamentoModelo In ListaAprovacaoPlanej

                Item = New PlanejamentoModelo
                Item.EmpresaPl = itemOrigem.EmpresaPl
                Item.ObraPl = itemOrigem.ObraPl
                Item.ContratoPl = itemOrigem.ContratoPl
                Item.ProdutoPl = itemOrigem.ProdutoPl
                Item.ItemPl = itemOrigem.ItemPl
                Item.CompPl = itemOrigem.CompPl
                Item.MesPl = itemOrigem.MesPl
                Item.InsumoPl = itemOrigem.InsumoPl
                Item.ControleItemServPL = itemOrigem.ControleItemServPL
                Item.QtdeInsumoPL = itemOrigem.QtdeInsumoPL
                Item.PrecoInsumoPL = itemOrigem.PrecoInsumoPL
                Item.QuantidadeServPL = itemOrigem.QuantidadeServPL
                listaAlteradaCompPl.Add(Item)
                Item = Nothing

                Item = New PlanejamentoModelo
                Item.EmpresaPl = itemOrigem.EmpresaPl
                Item.ObraPl = itemOrigem.ObraPl
                Item.ContratoPl = itemOrigem.ContratoPl
                Item.ProdutoPl = itemOrigem.ProdutoPl
                Item.ItemPl = itemOrigem.ItemPl
                Item.CompPl = itemOrigem.CompPl
                Item.MesPl = itemOrigem.MesPl
                Item.InsumoPl = itemOrigem.InsumoPl
                Item.ControleItemServPL = itemOrigem.ControleItemServPL
                Item.QtdeInsumoPL = itemOrigem.CoefAnterior
                Item.PrecoInsumoPL = itemOrigem.PrecoAnterior
                Item.QuantidadeServPL = itemOrigem.QtdeServAnterior

                listaOriginalCompPl.Add(Item)
                Item = Nothing

            Next

            res = GravarPlanejamento(empresa, obra, usuario, origemSolicitacao, justificativa)

            Return res

        Catch ex As Exception
            Throw
        End Try


    End Function
    ''' <summary>
    ''' Moves the pending items of the given month into open months. It does this by running
    ''' AtualizarItensSolicitacaoPl in transfer mode with no request number.
    ''' </summary>
    Public Function TransferirItensSolicitacaoPl(ByVal empresa As Integer, ByVal obra As String, ByVal mesPlFechado As String, ByVal UsuarioLogado As String) As ResultadoExecucao



        Dim res As New ResultadoExecucao
        Try

            res = AtualizarItensSolicitacaoPl(0, True, empresa, obra, mesPlFechado, UsuarioLogado)

            Return res

        Catch ex As Exception
            res.Sucesso = False
            res.Mensagem = "Não foi possível transferir os itens de solicitação de planejamento, verifique!"
            Throw
        End Try


    End Function


    ''' <summary>
    ''' When transferir is True, the items come from the pending requests of mesSolicitacao, and
    ''' each one is moved to the open month found for its planning line. Otherwise, the items of
    ''' request numSolicitacao are recalculated in their own month. Items are saved one at a time,
    ''' so a later failure leaves earlier items saved.
    ''' </summary>
    Public Function AtualizarItensSolicitacaoPl(ByVal numSolicitacao As Integer, ByVal transferir As Boolean, ByVal empresa As Integer, ByVal obra As String, ByVal mesSolicitacao As String, ByVal UsuarioLogado As String) As ResultadoExecucao


        Dim res As New ResultadoExecucao
        Dim ItensSolicitacoes As ItensSolicitacaoAprovacaoPlanejamento
        Dim itemSolicPl As ItensSolicitacaoAprovacaoPlanejamentoInfo
        Dim gerPlanej As New GerPlanejamento
        Dim valida As New ValidacaoPlanejamento
        Dim ListaValorCalculado As New List(Of Double)
        Dim MesTransferencia As String = ""
        Dim mesOrigem As String = ""
        Dim MsgTransferencia As String = ""
        Dim totatualserv As Double = 0



        Try
            If transferir Then
                ' mesSolicitacao is converted with CType, so the month text must parse as a Date
                ' under the current culture.
                ItensSolicitacoes = ConsultarItensSolicitacoesPendentesPorMes(CType(empresa, Short), obra, CType(mesSolicitacao, Date), 0, True)
            Else
                ItensSolicitacoes = ConsultarItensSolicitacaoPlPorSolicitacao(numSolicitacao)
            End If

            ' Starts as a success so that the first failed save can replace it; the message text
            ' gathered later decides the final outcome.
            res.Sucesso = True
            res.LimparMensagem()


            While Not ItensSolicitacoes.DefaultView.EOF

                itemSolicPl = ItensSolicitacoes.GetInfoData
                If transferir Then
                    ' The item's month is passed as MM/dd/yyyy text. An empty return means no open
                    ' month was found, which ends the loop below.
                    MesTransferencia = gerPlanej.ConsultarMesAbertoPlanejado(empresa, obra, itemSolicPl.Prod_isap, itemSolicPl.Contrato_isap, itemSolicPl.Item_isap, itemSolicPl.Comp_isap, itemSolicPl.PLMes_isap.ToString("MM/dd/yyyy"))
                Else
                    MesTransferencia = itemSolicPl.PLMes_isap
                End If
                ' From the returned list, entry 0 is used as the month's coefficient, 1 as its
                ' price and 2 as its service quantity. Entries 3 and 4 are the coefficient and
                ' price to fall back on when entries 0 or 1 are zero.
                ListaValorCalculado = valida.CalcularValores(empresa, obra, itemSolicPl.Ins_isap, MesTransferencia, itemSolicPl.Comp_isap, itemSolicPl.Item_isap, itemSolicPl.Contrato_isap, itemSolicPl.Prod_isap, itemSolicPl.ValorSolicitado_isap)
                gerPlanej = New GerPlanejamento
                Dim infoInsumo As New InsumosInfo


                infoInsumo = gerPlanej.ConsultarTipoSi(empresa, obra, itemSolicPl.Ins_isap)

                Dim coefAnterior As Double = 0
                Dim precoAnterior As Double = 0

                ' A G1G2_ins of 2 turns the requested value into a price change, and any other
                ' value turns it into a coefficient change. This matches the checks in
                ' MontaMensagemTransferenciaItensSolicitacao.
                If infoInsumo.G1G2_ins = 2 Then
                    itemSolicPl.CoefAnterior_isap = ListaValorCalculado.Item(0)
                    ' A requested coefficient is kept only when the month has none, taking entry
                    ' 3; otherwise it is set to zero.
                    itemSolicPl.CoefSolicitado_isap = If(itemSolicPl.CoefAnterior_isap = 0, ListaValorCalculado.Item(3), 0)
                    itemSolicPl.PrecoAnterior_isap = ListaValorCalculado.Item(1)
                    itemSolicPl.QdadeAnterior_isap = ListaValorCalculado.Item(2)
                    ' Finds the price change at which the previous value plus ValorSolicitado,
                    ' spread over the new quantity, equals the new unit price. In the numerator, a
                    ' zero quantity or coefficient counts as 1. Example: value 100, quantity 10
                    ' plus 0 requested, coefficient 2 and price 5 give (100 + 10*2*5)/(10*2) - 5 =
                    ' 5.
                    totatualserv = (itemSolicPl.ValorSolicitado_isap + (If(itemSolicPl.QdadeAnterior_isap = 0, 1, itemSolicPl.QdadeAnterior_isap) * If(itemSolicPl.CoefAnterior_isap = 0, 1, itemSolicPl.CoefAnterior_isap) * itemSolicPl.PrecoAnterior_isap)) / ((itemSolicPl.QdadeAnterior_isap + itemSolicPl.QdadeSolicitada_isap) * If(itemSolicPl.CoefAnterior_isap = 0, 1, itemSolicPl.CoefAnterior_isap)) - itemSolicPl.PrecoAnterior_isap
                    itemSolicPl.PrecoSolicitado_isap = totatualserv

                    ' These fallback values feed only the message checks, not the saved item.
                    coefAnterior = IIf(ListaValorCalculado.Item(0) > 0, ListaValorCalculado.Item(0), ListaValorCalculado.Item(3))
                    precoAnterior = ListaValorCalculado.Item(1)

                Else
                    ' This is computed from the item's stored values before they are overwritten,
                    ' and it gives the quantity-times-coefficient amount the request added. Moving
                    ' the next two lines above it would change the result.
                    Dim totaltransservico As Double = (itemSolicPl.QdadeAnterior_isap + itemSolicPl.QdadeSolicitada_isap) * (itemSolicPl.CoefAnterior_isap + itemSolicPl.CoefSolicitado_isap) - (itemSolicPl.QdadeAnterior_isap * itemSolicPl.CoefAnterior_isap)
                    itemSolicPl.QdadeAnterior_isap = ListaValorCalculado.Item(2)
                    itemSolicPl.CoefAnterior_isap = ListaValorCalculado.Item(0)
                    ' Solves for the coefficient change that keeps that added amount in the target
                    ' month. Example: stored quantity 10, requested 0, coefficient 2 plus 1 gives
                    ' an added 10. With a month quantity of 20 and coefficient 1.5, the result is
                    ' (20*1.5 + 10)/20 - 1.5 = 0.5.
                    itemSolicPl.CoefSolicitado_isap = ((itemSolicPl.QdadeAnterior_isap * itemSolicPl.CoefAnterior_isap) + totaltransservico) / (itemSolicPl.QdadeAnterior_isap + itemSolicPl.QdadeSolicitada_isap) - itemSolicPl.CoefAnterior_isap
                    itemSolicPl.PrecoAnterior_isap = ListaValorCalculado.Item(1)

                    ' When the month has no price, a requested non-zero price is replaced by entry
                    ' 4; a requested zero stays zero.
                    If ListaValorCalculado.Item(1) = 0 AndAlso itemSolicPl.PrecoSolicitado_isap <> 0 Then
                        itemSolicPl.PrecoSolicitado_isap = ListaValorCalculado.Item(4)
                    End If

                    coefAnterior = ListaValorCalculado.Item(0)
                    precoAnterior = IIf(ListaValorCalculado.Item(1) > 0, ListaValorCalculado.Item(1), ListaValorCalculado.Item(4))

                End If
                ' Appended for every item; an item with a message is not altered below. Any
                ' non-empty text makes the whole result a failure at 341, even though earlier
                ' items were saved.
                Dim msgItem As String = MontaMensagemTransferenciaItensSolicitacao(itemSolicPl.QdadeAnterior_isap, coefAnterior, precoAnterior, infoInsumo.G1G2_ins, itemSolicPl.Empresa_isap, itemSolicPl.Obra_isap,
                                                                               itemSolicPl.Ins_isap, itemSolicPl.PLMes_isap, itemSolicPl.Comp_isap, itemSolicPl.Item_isap, itemSolicPl.Contrato_isap, itemSolicPl.Prod_isap)
                MsgTransferencia += msgItem

                ' An empty month means no open month was found. The loop stops at this item, and
                ' items handled in earlier iterations without a message have already been passed to
                ' AlterarItensSolicitacaoAprovacaoPlanejamento.
                If Not String.IsNullOrEmpty(MesTransferencia) Then
                    If msgItem = "" Then
                        ' The original month is captured before PLMes_isap is overwritten, so the
                        ' transfer comment can record where the item came from.
                        mesOrigem = itemSolicPl.PLMes_isap
                        itemSolicPl.PLMes_isap = MesTransferencia
                        ' The first failed item's result is kept.
                        Dim resItem As ResultadoExecucao = AlterarItensSolicitacaoAprovacaoPlanejamento(itemSolicPl)
                        If res.Sucesso Then res = resItem
                        ' Comments are written only in transfer mode, whatever resItem reports.
                        If transferir Then GerarComentarioTransferenciaItemSolicitacao(itemSolicPl, UsuarioLogado, CType(mesOrigem, Date))
                    End If
                Else
                    ' This stop notice is appended after every message already gathered, including
                    ' this item's own.
                    MsgTransferencia = MsgTransferencia & "   " & Chr(7) & "   " & "Item:       " & itemSolicPl.Item_isap & vbNewLine & "   " & Chr(7) & "   " & "Serviço:    " & itemSolicPl.Comp_isap & vbNewLine & vbNewLine & "No momento do fechamento do mês, o planejamento pode ter sido alterado por outro usuário." & vbNewLine & "Reinicie o fechamento de mês e tente novamente!"

                    Exit While
                End If

                ItensSolicitacoes.MoveNext()
            End While


            ' Any gathered message overrides a successful save result, and the fixed prefix is
            ' placed before the gathered text.
            If MsgTransferencia <> "" Then
                res.Sucesso = False
                res.Mensagem = "Não foi possível transferir o item de solicitação de planejamento: " & vbNewLine & vbNewLine & MsgTransferencia
            End If

            Return res

        Catch ex As Exception

            res.Sucesso = False
            res.Mensagem = "Não foi possível transferir os itens de solicitação de planejamento, verifique!"
            Throw

        End Try


    End Function

    ''' <summary>
    ''' Returns an empty string when the item may be transferred; otherwise it returns the reasons
    ''' followed by a block of planning details. Type 2 needs a coefficient, every other type needs
    ''' a price, and all types need a service quantity.
    ''' </summary>
    Public Function MontaMensagemTransferenciaItensSolicitacao(ByVal quantidadeserv As Double, ByVal coeficiente As Double, ByVal preco As Double, ByVal tipoSi As Byte, ByVal empresa As Integer, ByVal obra As String,
                                                              ByVal insumo As String, ByVal mes As String, ByVal servico As String, ByVal item As String, ByVal contrato As Integer, ByVal produto As Integer) As String
        Dim msgTransferencia As String = ""
        Dim planejamento As New GerPlanejamento
        Dim insumos As New GerInsumosGeral
        Dim servicoPlanej As New GerPlanTotal


        Try

            'Verifica todas as condicoes nas quais a transferencia gera erro.
            If tipoSi = 2 Then
                If coeficiente = 0 Then msgTransferencia = "Não existe coeficiente definido para o insumo no mês de transferência." & vbNewLine & vbNewLine
            Else
                If preco = 0 Then msgTransferencia = "Não existe preço definido para o insumo no mês de transferência." & vbNewLine & vbNewLine
            End If

            If quantidadeserv = 0 Then msgTransferencia = msgTransferencia & "Não existe quantidade de serviço definida para o insumo no mês de transferência." & vbNewLine & vbNewLine

            ' Descriptions are looked up only when there is a problem to report. IIf evaluates
            ' both of its arguments, so the product and client lookups still run for -3, where
            ' their text is replaced by Indireto.
            If msgTransferencia <> "" Then
                msgTransferencia = msgTransferencia & "Dados do planejamento: " & vbNewLine & "   " & Chr(7) & "   " & "Produto:  " & produto & " - " & IIf(produto = -3, "Indireto", planejamento.BuscarDescrProdutoObra(empresa, obra, produto, contrato)) & vbNewLine & "   " & Chr(7) & "   " & "Contrato: " & contrato & " - " & IIf(contrato = -3, "Indireto", planejamento.BuscarClienteProdutoObra(empresa, obra, produto, contrato)) & vbNewLine & "   " & Chr(7) & "   " & "Item:     " & item & vbNewLine & "   " & Chr(7) & "   " & "Serviço:  " & servico & " - " & servicoPlanej.BuscarDescrServicoObra(empresa, obra, contrato, produto, item, servico) & vbNewLine & "   " & Chr(7) & "   " & "Insumo:   " & insumo & " - " & planejamento.BuscarDescrInsumosDaObra(empresa, obra, insumo) & vbNewLine & vbNewLine

            End If

            Return msgTransferencia
        Catch ex As Exception
            Throw
        End Try

    End Function


End Class
