' Maintains reference price lists at three levels: the items of the main list, each supplier's
' header row for a list, and each supplier's price rows per input item. There is also a query that
' lists the main lists. The single-field update methods read one row by key through the
' ConsultarPorChave helpers, change only the field that their enum argument selects, stamp the
' date and user, and save through the matching Gravar method. GravarItensPrecoReferenciaForn saves
' a batch by running AtualizarItemListaPrecoReferForn once per item and merging each
' ResultadoExecucao into one Sucesso/Continua/message result, and it can then confirm the supplier
' list. Throughout, a list status of 0 allows changes, a positive status is reported as blocked
' and a negative status as deleted.
#Region "IMPORTS"

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.Suprimentos.ListaPrecoReferencia

#End Region

Partial Public Class GerListaPrecoReferencia

#Region "MÉTODOS PRIVADOS"


    ''' <summary>
    ''' Sets the quotation date of the supplier item row identified by its number to the current
    ''' time. When no row matches, it returns without saving, so a missing row is not an error. Only
    ''' the item that GetToItem returns from the loaded rows is changed and saved through Alter.
    ''' </summary>
    Private Sub AtualizarDataCotItensLPR(numIlprf As Integer)
        Dim itensListaPrecoRefFornRep As New ItensListaPrecoReferForn
        Try
            itensListaPrecoRefFornRep.LoadFromSqlRepository($"SELECT * FROM ItensListaPrecoReferForn WHERE Num_ilprf = {numIlprf}")
            If itensListaPrecoRefFornRep.RowCount = 0 Then
                Exit Sub
            End If
            Dim itensListaPrecoRefForn As ItensListaPrecoReferFornInfo = itensListaPrecoRefFornRep.GetToItem(Of ItensListaPrecoReferFornInfo)()
            itensListaPrecoRefForn.DataCot_ilprf = DateTime.Now
            itensListaPrecoRefFornRep.Alter(itensListaPrecoRefForn)
        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "MÉTODOS PUBLICOS"

#Region "UPDATES"

    ''' <summary>
    ''' Changes exactly one field of a main-list item: quantity, price or observation, depending on
    ''' tipoAlteracao. The optional arguments for the other fields are ignored. The observation
    ''' passes through TrocarCaracteresEspeciais before it is stored. The user is stored
    ''' upper-cased. If tipoAlteracao matches no case, the row is still re-saved with only the user
    ''' stamp changed.
    ''' </summary>
    Public Sub AtualizaDadosInsumoListaPrecoRef(numLista As Integer, insumo As String, tipoAlteracao As EnumAltItemLista, usuarioAlteracao As String, Optional qtde As Double = 0, Optional preco As Double = 0, Optional observacao As String = "")
        Dim itensListaPrecoRefRep As New ItensListaPrecoReferencia
        Dim itensListaPrecoRefInfo As New ItensListaPrecoReferenciaInfo
        Try
            itensListaPrecoRefInfo = ConsultarItensListaPrecoReferenciaPorChave(insumo, numLista).GetInfoData
            Select Case tipoAlteracao
                Case EnumAltItemLista.Qtde
                    itensListaPrecoRefInfo.Qtde_ilpr = qtde
                Case EnumAltItemLista.Preco
                    itensListaPrecoRefInfo.Preco_ilpr = preco
                Case EnumAltItemLista.Observacao
                    itensListaPrecoRefInfo.Observacao_ilpr = TrocarCaracteresEspeciais(observacao)
            End Select
            itensListaPrecoRefInfo.UsrAlt_ilpr = UCase(usuarioAlteracao)
            GravarItensListaPrecoReferencia(itensListaPrecoRefInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Same single-field pattern for a supplier's list header. Email and the date strings are
    ''' stored as given, while contact and phone pass through TrocarCaracteresEspeciais. Unlike the
    ''' item update above, the user name is not upper-cased. DataAlt is stamped on every call, even
    ''' when no case matched.
    ''' </summary>
    Public Sub AtualizaDadosListaPrecoRefForn(numLista As Integer, codFornecedor As String, tipoAlteracao As EnumAltListaForn, usuarioAlteracao As String, Optional email As String = "", Optional status As Byte = 0, Optional valorMinFOB As Double = 0, Optional valorMinCIF As Double = 0, Optional dataInicial As String = "", Optional dataFinal As String = "", Optional contato As String = "", Optional foneContato As String = "")
        Dim listaPrecoRefFornRep As New ListaPrecoReferForn
        Dim listaPrecoRefFornInfo As New ListaPrecoReferFornInfo
        Try
            listaPrecoRefFornInfo = ConsultarListaPrecoReferenciaFornPorChave(codFornecedor, numLista).GetInfoData

            Select Case tipoAlteracao
                Case EnumAltListaForn.Email
                    listaPrecoRefFornInfo.Email_lprf = email
                Case EnumAltListaForn.Status
                    listaPrecoRefFornInfo.Status_lprf = status
                Case EnumAltListaForn.ValorMinFOB
                    listaPrecoRefFornInfo.ValorMinPedFOB_lprf = valorMinFOB
                Case EnumAltListaForn.ValorMinCIF
                    listaPrecoRefFornInfo.ValorMinPedCIF_lprf = valorMinCIF
                Case EnumAltListaForn.DataInicial
                    listaPrecoRefFornInfo.DataInicio_lprf = dataInicial
                Case EnumAltListaForn.DataFinal
                    listaPrecoRefFornInfo.DataTermino_lprf = dataFinal
                Case EnumAltListaForn.Contato
                    listaPrecoRefFornInfo.Contato_lprf = TrocarCaracteresEspeciais(contato)
                Case EnumAltListaForn.FoneContato
                    listaPrecoRefFornInfo.FoneContato_lprf = TrocarCaracteresEspeciais(foneContato)
            End Select
            listaPrecoRefFornInfo.DataAlt_lprf = DateTime.Now
            listaPrecoRefFornInfo.UsrAlt_lprf = usuarioAlteracao
            GravarListaPrecoReferenciaForn(listaPrecoRefFornInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Single-field update of a supplier item row. A price change also recalculates taxes and the
    ''' final price, and PrecoFinal takes a separate path that never saves this row.
    ''' </summary>
    Public Sub AtualizaDadosInsumoListaPrecoRefForn(numLista As Integer, codFornecedor As String, insumo As String, tipoAlteracao As EnumAltItemListaForn, usuarioAlteracao As String, Optional preco As Double = 0, Optional qtdeMinima As Double = 0, Optional multiplo As Double = 0, Optional diasEntrega As Integer = 0, Optional tipoFrete As Byte = 0, Optional observacao As String = "", Optional precoFinal As Double = 0)

        Dim itensListaPrecoRefFornRep As New ItensListaPrecoReferForn
        Dim itensListaPrecoRefFornInfo As New ItensListaPrecoReferFornInfo

        Dim itensListaPrecoRefFornOrig As New ItensListaPrecoReferFornInfo

        Try
            itensListaPrecoRefFornInfo = ConsultarItensListaPrecoReferFornPorChave(codFornecedor, insumo, numLista).GetInfoData

            Select Case tipoAlteracao
                Case EnumAltItemListaForn.Preco
                    itensListaPrecoRefFornInfo.Preco_ilprf = preco
                    ' A positive price is treated as a fresh quotation and dated now. A price of
                    ' zero or below clears the quotation date to NULL. For example, preco 12.5
                    ' sets the date to now, and preco 0 leaves the date empty.
                    If preco > 0 Then
                        itensListaPrecoRefFornInfo.DataCot_ilprf = DateTime.Now
                    Else
                        itensListaPrecoRefFornInfo.SetColumnNull("DataCot_ilprf")
                    End If
                    ' Tax values are recomputed from the new price and the row's current IPI, ICMS
                    ' and ICMS-difference values. The returned info only supplies the six tax
                    ' fields copied below, and any DBNull among them becomes 0.0.
                    itensListaPrecoRefFornOrig = RecalcularValoresImpostos(EnumTipoImpostoAlterado.IPIeICMS, EnumTipoValorImpostoAlterado.PercIPI, itensListaPrecoRefFornInfo.Preco_ilprf, itensListaPrecoRefFornInfo.PorcIPI_ilprf, itensListaPrecoRefFornInfo.ValorIPI_ilprf, itensListaPrecoRefFornInfo.PorcICMS_ilprf, itensListaPrecoRefFornInfo.ValorICMS_ilprf, itensListaPrecoRefFornInfo.PorcDifICMS_ilprf, itensListaPrecoRefFornInfo.ValorDifICMS_ilprf, 0.0)
                    itensListaPrecoRefFornInfo.PorcIPI_ilprf = If(IsDBNull(itensListaPrecoRefFornOrig.PorcIPI_ilprf), 0.0, itensListaPrecoRefFornOrig.PorcIPI_ilprf)
                    itensListaPrecoRefFornInfo.ValorIPI_ilprf = If(IsDBNull(itensListaPrecoRefFornOrig.ValorIPI_ilprf), 0.0, itensListaPrecoRefFornOrig.ValorIPI_ilprf)
                    itensListaPrecoRefFornInfo.PorcICMS_ilprf = If(IsDBNull(itensListaPrecoRefFornOrig.PorcICMS_ilprf), 0.0, itensListaPrecoRefFornOrig.PorcICMS_ilprf)
                    itensListaPrecoRefFornInfo.ValorICMS_ilprf = If(IsDBNull(itensListaPrecoRefFornOrig.ValorICMS_ilprf), 0.0, itensListaPrecoRefFornOrig.ValorICMS_ilprf)
                    itensListaPrecoRefFornInfo.PorcDifICMS_ilprf = If(IsDBNull(itensListaPrecoRefFornOrig.PorcDifICMS_ilprf), 0.0, itensListaPrecoRefFornOrig.PorcDifICMS_ilprf)
                    itensListaPrecoRefFornInfo.ValorDifICMS_ilprf = If(IsDBNull(itensListaPrecoRefFornOrig.ValorDifICMS_ilprf), 0.0, itensListaPrecoRefFornOrig.ValorDifICMS_ilprf)

                Case EnumAltItemListaForn.QtdeMin
                    itensListaPrecoRefFornInfo.QtdeMinima_ilprf = qtdeMinima
                Case EnumAltItemListaForn.Multiplo
                    itensListaPrecoRefFornInfo.Multiplo_ilprf = multiplo
                Case EnumAltItemListaForn.DiasEntrega
                    itensListaPrecoRefFornInfo.DiasEntrega_ilprf = diasEntrega
                Case EnumAltItemListaForn.Frete
                    itensListaPrecoRefFornInfo.TipoFrete_ilprf = tipoFrete
                Case EnumAltItemListaForn.Observacao
                    itensListaPrecoRefFornInfo.Observacao_ilprf = observacao
                ' Final-price changes are delegated entirely with False as the last argument. Exit
                ' Sub skips the date and user stamp and the save below, so this row's own columns
                ' stay as they were read.
                Case EnumAltItemListaForn.PrecoFinal
                    AtualizarPrecoFinalTabItensListasForn(numLista, insumo, codFornecedor, precoFinal, False)
                    Exit Sub
            End Select
            itensListaPrecoRefFornInfo.Data_ilprf = DateTime.Now
            itensListaPrecoRefFornInfo.UsrAlt_ilprf = usuarioAlteracao
            GravarItensListaPrecoReferForn(itensListaPrecoRefFornInfo)

            ' Runs only after the item row has been saved with its new price. It passes the plain
            ' price and True, unlike the PrecoFinal case above, which passes False.
            If tipoAlteracao = EnumAltItemListaForn.Preco Then
                AtualizarPrecoFinalTabItensListasForn(numLista, insumo, codFornecedor, preco, True)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' 19275 - atualiza o precoOrçado de um determinado insumo na lista de fornecedor
    ''' </summary>
    Public Function AtualizarItemListaPrecoReferForn(item As ItemAlteradoListaPrecoRefForn, Optional verificarStatusListaPrincipal As Boolean = False) As ResultadoExecucao

        ' Returns rather than throws for expected outcomes. Sucesso starts False and Continua
        ' True. Continua becomes False only when the unit no longer matches, and that is the
        ' signal the batch save uses to stop and to skip confirmation.
        Dim itensListaPrecoRefForn As New ItensListaPrecoReferForn
        Dim retorno As New ResultadoExecucao

        Try

            retorno.Sucesso = False
            retorno.Continua = True
            itensListaPrecoRefForn = ConsultarItensListaPrecoReferFornPorChave(item.CodFornecedor, item.CodIns, item.NumeroLista)

            ' A missing supplier row and a missing main-list item give the same "excluded"
            ' message. In both cases Continua stays True, so the batch only marks this item as
            ' failed.
            If itensListaPrecoRefForn.RowCount > 0 Then
                Dim itemListaPrecoRefForn As ItensListaPrecoReferFornInfo = itensListaPrecoRefForn.GetInfoData

                Dim _tbItensListaPrecoReferencia As ItensListaPrecoReferencia = ConsultarItensListaPrecoReferenciaPorChave(item.CodIns, item.NumeroLista)

                If _tbItensListaPrecoReferencia.RowCount > 0 Then

                    ' Units are compared after trimming both sides, with case-sensitive Equals.
                    ' For example, "UN " equals "UN", but "un" does not equal "UN".
                    If _tbItensListaPrecoReferencia.Unidade_ilpr.Trim.Equals(item.CodUnIns.Trim) Then

                        itemListaPrecoRefForn.Preco_ilprf = item.PrecoOrcadoIns
                        itemListaPrecoRefForn.Data_ilprf = DateTime.Now
                        ' The change is stamped with the item's user; an item sent without one keeps the
                        ' stored user, as the column is required.
                        itemListaPrecoRefForn.UsrAlt_ilprf = If(item.UsrAltIlprf, itemListaPrecoRefForn.UsrAlt_ilprf)
                        If item.PrecoOrcadoIns > 0 Then
                            itemListaPrecoRefForn.DataCot_ilprf = DateTime.Now
                        Else
                            itemListaPrecoRefForn.SetColumnNull("DataCot_ilprf")
                        End If

                        ' The batch caller passes True, so the list status is read again for each
                        ' item. A list that becomes blocked or deleted during a batch therefore
                        ' stops the later items individually.
                        If verificarStatusListaPrincipal Then
                            Dim statusListaPrecoRef As Integer = ConsultarStatusListaPrecoReferencia(item.NumeroLista)
                            If statusListaPrecoRef = 0 Then
                                ' Save errors are caught here and reported as a technical message
                                ' with Sucesso False and Continua True. They do not reach the
                                ' outer Catch, which only rethrows errors raised by the lookups.
                                Try
                                    itensListaPrecoRefForn.Alter(itemListaPrecoRefForn)
                                    retorno.Sucesso = True
                                Catch ex As Exception
                                    retorno.Mensagem = $"Item do insumo {item.CodIns} - {item.DescrIns} não atualizado por problemas técnicos.$"
                                End Try
                            Else
                                If statusListaPrecoRef = -1 Then
                                    retorno.Mensagem = $"Item do insumo {item.CodIns} - {item.DescrIns} não atualizado porque a lista do item resulta excluída.$"
                                Else
                                    retorno.Mensagem = $"Item do insumo {item.CodIns} - {item.DescrIns} não atualizado porque a lista do item é no status bloqueado.$"
                                End If
                            End If
                        Else
                            Try
                                itensListaPrecoRefForn.Alter(itemListaPrecoRefForn)
                                retorno.Sucesso = True
                            Catch ex As Exception
                                retorno.Mensagem = $"Item do insumo {item.CodIns} - {item.DescrIns} não atualizado por problemas técnicos.$"
                            End Try
                        End If
                    Else
                        retorno.Continua = False
                        retorno.Mensagem = $"Item do insumo {item.CodIns} - {item.DescrIns} não atualizado porque a unidade do insumo foi alterada.$"
                    End If
                Else
                    retorno.Mensagem = $"Item do insumo {item.CodIns} - {item.DescrIns} não atualizado porque o item resulta excluído.$"
                End If
            Else
                retorno.Mensagem = $"Item do insumo {item.CodIns} - {item.DescrIns} não atualizado porque o item resulta excluído.$"
            End If

            Return retorno

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "DELETES"

    ''' <summary>
    ''' Deletes one supplier item together with its final-price rows. Sucesso is set True only after
    ''' both deletes succeed. Any failure is rethrown instead of returned as Sucesso False.
    ''' </summary>
    Public Function ExcluirItensListaPrecoReferForn(codigoFornecedor As Integer, codigoInsumo As String, numeroLista As Integer) As ResultadoExecucao
        Try
            Dim itensListaPrecoRefFornRep As New ItensListaPrecoReferForn
            Dim itensListaPrecoReferFornFinalRep As New ItensListaPrecoReferFornFinal

            Dim resultadoExecucao As New ResultadoExecucao With {.Sucesso = False}
            ' The final-price rows are found through a join on the supplier item row, so they must
            ' be deleted while that row still exists. Reversing the order would leave them behind.
            ' Single quotes in the input code are doubled for the SQL literal, so O'X becomes
            ' O''X.
            itensListaPrecoReferFornFinalRep.ExecuteSql(
                $"DELETE ff
									FROM ItensListaPrecoReferFornFinal ff
									INNER JOIN ItensListaPrecoReferForn f 
										ON f.Num_ilprf = ff.NumIlprf_ilprff
									WHERE f.NumLista_ilprf = {numeroLista}
									  AND f.CodForn_ilprf = {codigoFornecedor}
									  AND f.CodIns_ilprf = '{Replace(codigoInsumo, "'", "''")}';
								")
            itensListaPrecoRefFornRep.Delete(codigoFornecedor, codigoInsumo, numeroLista)
            resultadoExecucao.Sucesso = True
            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "GRAVAÇÕES"

    ''' <summary>
    ''' Handles three cases. A non-empty list is updated and can then be confirmed. An empty or
    ''' Nothing list with confirmarListaForn set is only confirmed. An empty list without
    ''' confirmation only reports why nothing changed. In the first case the list number, supplier
    ''' and user come from the first item, not from the parameters.
    ''' </summary>
    Public Function GravarItensPrecoReferenciaForn(listaItemPrecoReferenciaForn As List(Of ItemAlteradoListaPrecoRefForn), confirmarListaForn As Byte, codFornecedor As Integer,
                                                   numLista As Integer, usrAltIlprf As String) As ResultadoExecucao
        Const paramCompl As String = ".$"
        Dim msg As String = ""
        Dim itensListaPrecoRefForn As New ItensListaPrecoReferForn
        Dim itensListaPrecoRefFornInfo As New ItensListaPrecoReferFornInfo
        Dim listaPrecoRefForn As New ListaPrecoReferForn
        Dim itemAlterado As ItemAlteradoListaPrecoRefForn
        Dim status As Integer

        Try
            Dim res As New ResultadoExecucao With {
                .Sucesso = True,
                .Continua = True
            }
            If Not IsNothing(listaItemPrecoReferenciaForn) AndAlso listaItemPrecoReferenciaForn.Count > 0 Then
                itemAlterado = listaItemPrecoReferenciaForn.First
                ' The status is read only for the first item's list, so the batch is expected to
                ' belong to a single list.
                status = ConsultarStatusListaPrecoReferencia(itemAlterado.NumeroLista)
                If status = 0 Then
                    For Each item As ItemAlteradoListaPrecoRefForn In listaItemPrecoReferenciaForn
                        ' Every failed item clears res.Sucesso. Only failures that stop the batch
                        ' (Continua False, such as a changed unit) add their message. Other item
                        ' messages are not carried into res.
                        Dim resultadoItem As ResultadoExecucao = AtualizarItemListaPrecoReferForn(item, True)
                        If resultadoItem.Sucesso Then
                            item.ResultadoAtualizacao = True
                        Else
                            item.ResultadoAtualizacao = False
                            res.Sucesso = False
                            If Not resultadoItem.Continua Then
                                res.Continua = False
                                res.AddMensagem(resultadoItem.Mensagem)
                            End If
                        End If

                    Next
                    Dim linhasAtualizadas As IEnumerable(Of ItemAlteradoListaPrecoRefForn) =
                            From i In listaItemPrecoReferenciaForn
                            Where i.ResultadoAtualizacao
                            Select i
                    ' The query is evaluated again on each Count. For example, with 3 items of
                    ' which 2 were saved, the partial message is added and Sucesso stays False. If
                    ' the third item failed on a changed unit, Continua is also False.
                    If linhasAtualizadas.Count > 0 Then
                        If linhasAtualizadas.Count = listaItemPrecoReferenciaForn.Count Then
                            res.Sucesso = True
                            res.Continua = True
                            res.AddMensagem($"Gravadas as alterações sobre a lista de preços referência{paramCompl}")
                        Else
                            res.Sucesso = False
                            res.AddMensagem($"Gravadas parcialemte as alterações sobre a lista de preços referência{paramCompl}")
                        End If
                    Else
                        res.Sucesso = False
                        res.AddMensagem($"Nenhum item da lista de preços referência foi alterado{paramCompl}")
                    End If
                Else
                    ' Non-zero status here means the list was not open. Positive is reported as
                    ' blocked and negative as deleted, and both prevent confirmation below.
                    If status > 0 Then
                        msg = $"Impossível proceder com as alterações sobre a lista de preços referência pois resulta bloqueada{paramCompl}"
                    Else
                        msg = $"Impossível proceder com as alterações sobre a lista de preços referência pois resulta excluída{paramCompl}"
                    End If
                    res.Sucesso = False
                    res.Continua = False
                    res.AddMensagem(msg)
                End If
                ' Confirmation is attempted only when res.Continua is still True. Item failures
                ' that allow continuing therefore still lead to confirmation, and a successful
                ' confirmation then keeps Sucesso False and reports it as partial.
                If confirmarListaForn <> 0 Then
                    Dim resultadoConf As ResultadoExecucao
                    If res.Continua Then
                        resultadoConf = ConfirmarListaPrecoReferenciaForn(itemAlterado.CodFornecedor, itemAlterado.NumeroLista, itemAlterado.UsrAltIlprf, True)
                        If resultadoConf.Sucesso Then
                            If Not res.Sucesso Then
                                res.AddMensagem($"Confirmação parcial de todas as alterações realizadas{paramCompl}")
                                res.Sucesso = False
                                res.Continua = True
                            Else
                                res.AddMensagem($"Confirmadas as alterações sobre a lista de preços referência{paramCompl}")
                                res.Sucesso = True
                                res.Continua = True
                            End If
                        Else
                            ' A failed confirmation keeps Continua True, so the caller is not told
                            ' to stop, and the confirmation's own message is replaced by a generic
                            ' one.
                            res.Sucesso = False
                            res.Continua = True
                            msg = $"Impossível proceder com a confirmação das alterações realizadas{paramCompl}"
                        End If
                    Else
                        res.Sucesso = False
                        res.Continua = False
                        msg = $"Impossível proceder com a confirmação das alterações realizadas{paramCompl}"
                    End If
                    res.AddMensagem(msg)
                End If
            ElseIf confirmarListaForn <> 0 Then
                Dim resultadoConf As ResultadoExecucao = ConfirmarListaPrecoReferenciaForn(codFornecedor, numLista, usrAltIlprf, True)
                If Not resultadoConf.Sucesso Then
                    res.Sucesso = False
                    res.Continua = False
                    msg = resultadoConf.Mensagem
                Else
                    res.Sucesso = True
                    res.Continua = True
                    msg = $"Confirmadas as alterações sobre a lista de preços referência{paramCompl}"
                End If
                res.AddMensagem(msg)
            Else
                ' Nothing to save and nothing to confirm always returns Sucesso and Continua
                ' False. The message is chosen from the supplier status first: below 0 means
                ' deleted. After that comes the list status: 0 means nothing changed, positive
                ' means blocked, and negative means deleted.
                Dim status2 As Integer = ConsultarStatusListaPrecoReferencia(numLista)
                Dim statusForn As Integer = ConsultarStatusFornecedorListaPrecoReferencia(numLista, codFornecedor)
                res.Sucesso = False
                res.Continua = False
                If statusForn > -1 Then
                    If status2 = 0 Then
                        msg = $"Nenhum item da lista de preços referência foi alterado{paramCompl}"
                    ElseIf status2 > 0 Then
                        msg = $"Impossível proceder com as alterações sobre a lista de preços referência pois resulta bloqueada{paramCompl}"
                    Else
                        msg = $"Impossível proceder com as alterações sobre a lista de preços referência pois resulta excluída{paramCompl}"
                    End If
                Else
                    msg = $"Impossível proceder com as alterações sobre a lista de preços referência pois resulta excluída{paramCompl}"
                End If
                res.AddMensagem(msg)
            End If

            Return res

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "CONSULTAS"

    ''' <summary>
    ''' 18153 - Listagem das listas de preços referências
    ''' </summary>
    Public Function ConsultarListaPrecoReferencia(status As String, Optional retornaSqlParaFiltro As Boolean = False) As ListaPrecoReferencia

        ' Builds the main-list query with display columns. It executes the query unless
        ' retornaSqlParaFiltro is True, in which case the configured but unloaded object is
        ' returned for the caller to use.
        Try

            Dim listaPrecoRef As New ListaPrecoReferencia

            With listaPrecoRef
                ' Status codes map to labels, for example 2 becomes "2 - Aprovada". Any code
                ' outside 0 to 3 becomes an empty string.
                .Query.AddResultExpression("CASE WHEN Status_lpr = 0 THEN '0 - Em aberto' WHEN Status_lpr = 1 THEN '1 - Em análise' WHEN Status_lpr = 2 THEN '2 - Aprovada' WHEN Status_lpr = 3 THEN '3 - Migrada' ELSE '' END", "Desc_Status")
                ' The left join keeps lists whose freight service is NULL or has no composition
                ' row. A code X with description Y shows "X Y", and a code with no matching
                ' composition shows the code and a trailing space.
                .Query.AddResultExpression("CASE WHEN CodServFrete_lpr IS NOT NULL THEN CodServFrete_lpr + ' ' + COALESCE(Descr_comp, '') ELSE ''  END", "ServicoFrete")
                .Query.AddResultExpression("CASE WHEN Tipo_lpr = 0 THEN '0 - Básica' WHEN Tipo_lpr = 1 THEN '1 - Acordo corp.' ELSE '' END", "Desc_Tipo")
                .Joins.Add("Composicoes", JoinParameter.enumJoinType.Left)
                .Joins("Composicoes").CodServFrete_lpr.JoinColumn = "Cod_comp"
                ' An empty status means no filter. Otherwise the string is passed as a TinyInt
                ' parameter compared for equality with Status_lpr. Results are ordered newest list
                ' number first.
                If status <> "" Then
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Status_lpr", SqlDbType.TinyInt, WhereParameter.Operand.Equal, status)
                End If
                .Query.AddOrderBy("NumLista_lpr", WhereParameter.Dir.DESC)

                If Not retornaSqlParaFiltro Then
                    .Query.Load("AND")
                End If

            End With

            Return listaPrecoRef

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#End Region

End Class
