' Adjusts stock, issue, delivery-history and comment records for a purchase process when its
' deliveries change, one process and item at a time. Each method loads rows through the stock,
' issue and attachment managers, changes quantities or fields on the info object of the current
' row, and writes it back through the matching Gravar or Inserir call. Cancelling a balance works
' by spreading a quantity over several rows in sort order until it is used up. Zeroed rows can
' then be removed with ExcluirItensCanceladosZerados. ValidarSeExisteFEstoquePorProcesso and
' AjustarFEstoqueItensAcompEntrega both read the items that still have no stock row. Every Catch
' only rethrows, so a True result means no call failed.
Partial Public Class GerAcompEntrega
    Public Function AtualizarQuantidadeEntrada(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal insumo As String, ByVal quantidade As String, ByVal tipo As Byte) As Boolean

        Dim gerenciadorEstoque As New Comp.GerEstoque
        Dim entradas As Repositorio.Entrada
        Try

            ' Only the first stock entry row for the item is changed, even if the query returns
            ' more than one.
            entradas = gerenciadorEstoque.ConsultarEntradaEstoquePorInsumo(empresa, obra, processo, insumo)
            If entradas.RowCount > 0 Then

                Dim entradaInfo As Repositorio.EntradaInfo = entradas.GetInfoData

                ' A balance cancellation lowers the entered quantity, and any other type raises
                ' it. For example, with Qtde_ent 10 and quantidade "3", the result is 7 for a
                ' cancellation and 13 otherwise. The string parameter is converted implicitly for
                ' the arithmetic.
                If tipo = TipoEntrega.CancelamentoSaldo Then
                    entradaInfo.Qtde_ent = entradaInfo.Qtde_ent - quantidade
                Else
                    entradaInfo.Qtde_ent = entradaInfo.Qtde_ent + quantidade
                End If

                gerenciadorEstoque.GravarEntrada(entradaInfo)
            End If


            ' True is also returned when no entry row exists and nothing was written.
            Return True


        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Takes quantidade off the issue rows of one item, newest issue number first. Each issue's
    ''' requisition item is changed in step with it.
    ''' </summary>
    Public Function AtualizarQuantidadeSaida(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal insumo As String, ByVal quantidade As String) As Boolean

        Dim gerSaidas As New Comp.GerSaida

        Dim saidas As Repositorio.Saida
        Dim saidaInfo As Repositorio.SaidaInfo

        Dim itensReq As Repositorio.ItensRequisicoes
        Dim itemReq As Repositorio.ItensRequisicoesInfo
        Try

            saidas = gerSaidas.ConsultarSaidaPorItemProcSi(empresa, obra, processo, insumo)
            ' The descending NumSai_sai order makes the newest issues absorb the quantity first.
            saidas.Sort = "Empresa_sai, Obra_sai, NumProc_sai, Ins_sai, NumSai_sai DESC"

            Do While Not saidas.DefaultView.EOF

                saidaInfo = saidas.GetInfoData

                ' The requisition item is looked up for each issue before that issue is changed.
                itensReq = gerSaidas.ConsultarItensDaRequisicaoPorSaida(empresa, processo, insumo, saidaInfo.NumSai_sai, saidaInfo.NumRequisicao_Sai)

                ' The test reads Qtde_sai from the current row of the collection, while the
                ' subtraction uses the info object loaded from that row. For example, with
                ' quantidade 5 and issues of 3 and then 4, the first issue is zeroed and leaves 2,
                ' and the second drops to 2 here.
                If saidas.Qtde_sai > quantidade Then
                    saidaInfo.Qtde_sai = saidaInfo.Qtde_sai - quantidade
                    gerSaidas.GravarSaida(saidaInfo)

                    If itensReq.RowCount > 0 Then
                        itemReq = itensReq.GetInfoData
                        itemReq.Qtde_ireq = itemReq.Qtde_ireq - quantidade
                        gerSaidas.GravarItensDaRequisicao(itemReq)
                    End If

                    Return True

                ElseIf saidas.Qtde_sai = quantidade Or quantidade <= 0 Then
                    saidaInfo.Qtde_sai = 0
                    gerSaidas.GravarSaida(saidaInfo)

                    If itensReq.RowCount > 0 Then
                        itemReq = itensReq.GetInfoData
                        itemReq.Qtde_ireq = 0
                        gerSaidas.GravarItensDaRequisicao(itemReq)
                    End If

                    Return True
                Else
                    ' The issue holds less than is left to remove, so its whole quantity is
                    ' subtracted and the loop moves to the next, older issue.
                    quantidade = quantidade - saidaInfo.Qtde_sai
                    saidaInfo.Qtde_sai = 0
                    gerSaidas.GravarSaida(saidaInfo)

                    If itensReq.RowCount > 0 Then
                        itemReq = itensReq.GetInfoData
                        itemReq.Qtde_ireq = 0
                        gerSaidas.GravarItensDaRequisicao(itemReq)
                    End If
                End If

                saidas.DefaultView.MoveNext()
            Loop

            ' Reached when the rows run out before quantidade is used up. The part not yet removed
            ' is ignored.
            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Adds quantidade to the cancelled quantity of the item's delivery-history rows, latest
    ''' delivery first, without letting a row's cancelled quantity pass its delivered quantity.
    ''' </summary>
    Public Function AtualizarQuantidadeCanceladaHistoricoEntrega(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal insumo As String, ByVal quantidade As String) As Boolean

        Dim gerenciadorEstoque As New Comp.GerEstoque
        Dim historicos As Repositorio.HistoricoEntrega
        Dim historicoInfo As Repositorio.HistoricoEntregaInfo
        Try

            historicos = gerenciadorEstoque.ConsultarHistoricoEntregaPorInsumo(empresa, obra, processo, insumo)
            ' An extra condition linking QtdeCancelada_hen to Qtde_Hen is attached before the
            ' collection is reloaded.
            historicos.Query.AddWhereParemeter(DAL.WhereParameter.Conj.OR_, "QtdeCancelada_hen", SqlDbType.Bit, DAL.WhereParameter.Operand.LessThan, "", "Qtde_Hen")
            historicos.Query.Load("AND")
            historicos.Sort = "Empresa_hen, Obra_hen, NumProc_hen, NumIns_hen, Entrega_hen DESC"
            Do While Not historicos.DefaultView.EOF

                historicoInfo = historicos.GetInfoData

                ' This is the room left on the row. For example, with Qtde_Hen 10 and 8 already
                ' cancelled, the room is 2.
                Dim qtdeNaoCancelada As Double = historicos.Qtde_Hen - historicoInfo.QtdeCancelada_Hen
                ' For example, with room 2 and quantidade 5, the row fills to 10 and 3 carries on,
                ' so the next row with Qtde_Hen 4 and 0 cancelled takes 3 and the method stops.
                If qtdeNaoCancelada >= quantidade Or quantidade <= 0 Then
                    historicoInfo.QtdeCancelada_Hen = historicoInfo.QtdeCancelada_Hen + quantidade
                    gerenciadorEstoque.GravarHistoricoEntrega(historicoInfo)
                    Return True
                Else
                    ' Only the part of the row not yet cancelled is added, which fills the row
                    ' up to its delivered quantity.
                    historicoInfo.QtdeCancelada_Hen = historicos.Qtde_Hen
                    gerenciadorEstoque.GravarHistoricoEntrega(historicoInfo)
                    quantidade = quantidade - qtdeNaoCancelada
                End If

                historicos.DefaultView.MoveNext()
            Loop

            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Deletes in a single query every stock entry row matching company, work and process number,
    ''' with no insumo filter.
    ''' </summary>
    Public Function ExcluirEntradaPorProcesso(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer) As Boolean
        Try

            Dim entradas As New Repositorio.Entrada

            entradas.Where.Empresa_ent.Value = empresa
            entradas.Where.Obra_ent.Value = obra
            entradas.Where.NumProc_ent.Value = processo
            entradas.Query.DeleteFromQuery("AND")

            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Removes the zeroed records for one item that are left after cancellations. The issue and
    ''' requisition-item records are touched only when the process type is Requisicao or
    ''' RequisicaoOutraEmpresa.
    ''' </summary>
    Public Function ExcluirItensCanceladosZerados(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal insumo As String, ByVal tipoProcesso As Byte) As Boolean

        Dim gerenciadorEstoque As New Comp.GerEstoque
        Try

            gerenciadorEstoque.ExcluirFEstoqueZerado(empresa, obra, processo, insumo)
            gerenciadorEstoque.ExcluirEntradaZerada(empresa, obra, processo, insumo)

            If tipoProcesso = Repositorio.TipoProcesso.Requisicao Or tipoProcesso = Repositorio.TipoProcesso.RequisicaoOutraEmpresa Then
                Dim gerSaidas As New Comp.GerSaida
                gerSaidas.ExcluirSaidaZerada(empresa, obra, processo, insumo)
                gerSaidas.ExcluirItensRequisicaoZerada(empresa, obra, processo, insumo)
            End If

            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Overload keyed by purchase order instead of insumo. It cancels every history row of the
    ''' order completely, so each cancelled quantity becomes its delivered quantity.
    ''' </summary>
    Public Function AtualizarQuantidadeCanceladaHistoricoEntrega(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal ordemCompra As Integer) As Boolean

        Dim gerenciadorEstoque As New Comp.GerEstoque
        Dim historicos As Repositorio.HistoricoEntrega
        Dim historicoInfo As Repositorio.HistoricoEntregaInfo
        Try

            historicos = gerenciadorEstoque.ConsultarHistoricoEntregaPorProcesso(empresa, obra, processo, ordemCompra)
            If historicos.RowCount > 0 Then
                Do While Not historicos.DefaultView.EOF

                    historicoInfo = historicos.GetInfoData

                    historicoInfo.QtdeCancelada_Hen = historicos.Qtde_Hen
                    gerenciadorEstoque.GravarHistoricoEntrega(historicoInfo)

                    historicos.DefaultView.MoveNext()
                Loop
            End If

            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Appends a delivery-date history record whose sequence number follows the last one. For
    ''' example, if the last Num_HDt is 3, the new record gets 4.
    ''' </summary>
    Public Function GerarHistoricoDtEntrega(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal ordemCompra As Integer, ByVal usuario As String) As Boolean

        Dim gerenciadorEstoque As New Comp.GerEstoque
        Try

            Dim contador As Integer = gerenciadorEstoque.BuscarUltimoHistoricoDTEntrega(empresa, obra, ordemCompra, processo, False)
            ' The stored date is the latest expected date of the process for this order, not a
            ' date passed in.
            Dim dataEntrega As Date = gerenciadorEstoque.BuscarUltimaDtPrevistaProcesso(empresa, obra, processo, ordemCompra)

            Dim historico As New Repositorio.HistoricoDtEntregaInfo
            historico.Empresa_HDt = empresa
            historico.Obra_HDt = obra
            historico.NumProc_HDt = processo
            historico.NumOC_HDt = ordemCompra
            historico.Num_HDt = contador + 1

            historico.DataEntrega_HDt = dataEntrega
            historico.Anexos_HDt = 0

            'Registra a data e o usuário da alteração do histórico da data de entrega
            historico.DataAlt_HDt = Date.Now
            ' The user name is stored in upper case.
            usuario = usuario.ToUpper
            historico.UsrAlt_HDt = usuario

            ' The result is the Sucesso flag of the write, so a failed write returns False instead
            ' of throwing.
            Return gerenciadorEstoque.GravarHistoricoDTEntrega(historico).Sucesso

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reports failure, with a message naming company, work and process, when any process item
    ''' still lacks a stock row after delivery tracking.
    ''' </summary>
    Public Function ValidarSeExisteFEstoquePorProcesso(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer) As Comp.ResultadoExecucao
        Dim gerenciadorEstoque As New Comp.GerEstoque
        Dim itensProc As New Repositorio.Itens_Proc
        Dim resultado As New Comp.ResultadoExecucao
        Try

            itensProc = gerenciadorEstoque.ConsultarItensSemEstoqueAcompEntrega(empresa, obra, processo)

            If itensProc.RowCount > 0 Then
                ' The message is in Portuguese and shown as is, with vbNewLine separating its
                ' lines.
                resultado.Mensagem = "Ocorreu um erro na gravação dos itens que ainda serão entregues. " & vbNewLine & "Tente novamente, e caso persista entre em contato com o suporte!" & vbNewLine & "Empresa: " & empresa & vbNewLine & "Obra: " & obra & vbNewLine & "Processo: " & processo
                resultado.Sucesso = False
                Return resultado
            Else
                resultado.Sucesso = True
                Return resultado
            End If


        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Creates the first delivery-date history record only when the process and order have none
    ''' yet. An existing history is left unchanged.
    ''' </summary>
    Public Function GerarHistoricoDtEntregaAntecipada(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal ordemcompra As Integer, ByVal usuarioCancel As String) As Boolean
        Try
            Dim gerenciadorEstoque As New Comp.GerEstoque
            Dim dataHist As Integer = gerenciadorEstoque.BuscarUltimoHistoricoDTEntrega(empresa, obra, ordemcompra, processo, False)

            If dataHist = 0 Then
                ' The boolean result of the inner call is discarded, so this method returns True
                ' even if that write reports no success.
                GerarHistoricoDtEntrega(empresa, obra, processo, ordemcompra, usuarioCancel)
            End If

            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Creates one stock row for each process item without stock. The row holds its remaining
    ''' delivery balance and its unit price, rounded to the decimal places set for the process.
    ''' </summary>
    Public Function AjustarFEstoqueItensAcompEntrega(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal ordemcompra As Integer, ByVal tipoProcesso As Byte) As Boolean
        Dim gerenciadorEstoque As New Comp.GerEstoque
        Dim itensProc As New Repositorio.Itens_Proc
        ' Two decimal places apply when the process has no parameter row.
        Dim casasDecimaisQtdeProcessoParam As Integer = 2
        Dim casasDecimaisPrecoProcessoParam As Integer = 2
        Dim estoqueInfo As Repositorio.FEstoqueInfo
        Dim gerNum As New Comp.GerNumControl
        Dim gerProc As New Comp.GerProcessoPagamento

        Try
            itensProc = gerenciadorEstoque.ConsultarItensSemEstoqueAcompEntrega(empresa, obra, processo)

            'Carregar as casas decimais do processo parametrizadas na Config 1005 - Pedido de Compra Cabeçalho - Definir casas decimais preço/quantidade no processo
            Dim dadosProc As Repositorio.DadosProcParam = gerProc.ConsultarDadosProcParamPorChave(empresa, obra, processo)
            If dadosProc.RowCount > 0 Then
                casasDecimaisQtdeProcessoParam = dadosProc.CasaDecQtde_ProcPar
                casasDecimaisPrecoProcessoParam = dadosProc.CasaDecPreco_ProcPar
            End If

            'No caso de Obras o Sistema só altera os Fornecedores para o Status "Finalizado" quando os Itens do Fornecedor são entregues TOTALMENTE. 
            'Como os itens foram entregues TOTALMENTE, o Sistema deve preencher o F_Estoque.
            Do While Not itensProc.DefaultView.EOF

                estoqueInfo = New Repositorio.FEstoqueInfo
                ' Each stock row gets a new control number from the "ESTOQUE" sequence of the
                ' company.
                estoqueInfo.NumEst_Est = gerNum.GeraNumControl("ESTOQUE", empresa)
                estoqueInfo.Empresa_est = empresa
                estoqueInfo.Obra_Est = obra
                estoqueInfo.NumProc_Est = processo
                estoqueInfo.NumCot_Est = itensProc.NumCotProc_Item
                estoqueInfo.NumOC_Est = ordemcompra
                estoqueInfo.Ins_Est = itensProc.CodInsProc_Item
                ' The pattern is tipoProcesso's digits followed by "*", so it matches when "1011"
                ' begins with them, as for 1, 10, 101 or 1011. A match stores the byte of False,
                ' and any other type stores the byte of True.
                estoqueInfo.ControlaEst_Est = CByte(Not ("1011" Like tipoProcesso & "*"))
                estoqueInfo.DataCad_Est = Now.Date

                ' The quantity comes from the Qtde_SaldoEntreg column of the query rather than
                ' from a typed property, and is converted to Double before rounding.
                estoqueInfo.Qtde_Est = Comp.MetodosGerais.ArredN(Comp.MetodosGerais.Dbl(itensProc.DefaultView.Fields.Item("Qtde_SaldoEntreg").Value), casasDecimaisQtdeProcessoParam)
                estoqueInfo.Status_Est = 1
                estoqueInfo.ValPrecoUnit_Est = Comp.MetodosGerais.ArredN(itensProc.ValUnitProc_Item, casasDecimaisPrecoProcessoParam)

                gerenciadorEstoque.GravarFEstoque(estoqueInfo)

                itensProc.DefaultView.MoveNext()
            Loop

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies the comments of the old process to the new one, then adds an automatic note on the
    ''' new process saying it came from a split of the old one and refreshes its comment links.
    ''' </summary>
    Public Sub AjustarComentariosNovoProcesso(lngEmpresa As Integer, strObra As String, lngProcAntigo As Integer, lngProcNovo As Integer, strUsuario As String)
        Try
            Dim gerenciadorAnexo As Comp.GerAnexo
            Dim comentariosProcessoAcompEntrega As Repositorio.Comentario
            Dim strComentarioProcesso As String
            ' When lngProcNovo is zero or less, the copy is skipped but the note and link refresh
            ' below still run.
            If lngProcNovo > 0 Then
                'Mover os comentários do processo de origem para o novo processo gerado

                gerenciadorAnexo = New Comp.GerAnexo
                ' Comments are found by the document key "PROCESSO {number}-{work}", so the new
                ' key must be built the same way for copies to land on the new process.
                comentariosProcessoAcompEntrega = gerenciadorAnexo.ConsultarComentarioPorNumDoc(String.Format("PROCESSO {0}-{1}", lngProcAntigo, strObra), lngEmpresa, 0)
                If Not comentariosProcessoAcompEntrega.DefaultView.EOF Then
                    Do While Not comentariosProcessoAcompEntrega.DefaultView.EOF
                        ' Each copy keeps the original text, timestamp, user, company, category
                        ' and group, and is marked as an automatic selection.
                        gerenciadorAnexo.InserirComentario(Comp.GerAnexo.TipoComentario.Pessoal, String.Format("PROCESSO {0}-{1}", lngProcNovo, strObra), comentariosProcessoAcompEntrega.Comentario_Com, comentariosProcessoAcompEntrega.DataHora_Com, comentariosProcessoAcompEntrega.User_Com, comentariosProcessoAcompEntrega.Empresa_Com, comentariosProcessoAcompEntrega.Categoria_Com, UAU.Comp.GerAnexo.TipoSelecaoComentario.Automatico, comentariosProcessoAcompEntrega.CodGrupo_Com)
                        comentariosProcessoAcompEntrega.DefaultView.MoveNext()
                    Loop
                End If
            End If
            strComentarioProcesso = String.Concat("Acompanhamento de Entregas - Este Processo é resultado da quebra do Processo ", lngProcAntigo, " em função dos itens não terem sido entregues totalmente!")

            gerenciadorAnexo = New Comp.GerAnexo
            ' This key is upper-cased while the copy key above is not, so the two match only when
            ' the work code is already in upper case.
            gerenciadorAnexo.InserirComentario(Comp.GerAnexo.TipoComentario.Automatico, UCase(String.Concat("PROCESSO ", lngProcNovo, "-", strObra)), strComentarioProcesso, Now, strUsuario, lngEmpresa, Nothing, Comp.GerAnexo.TipoSelecaoComentario.Manual, Nothing)
            gerenciadorAnexo.AtualizarVinculos(Comp.GerAnexo.TipoAnexo.Comentario, UCase(String.Concat("PROCESSO ", lngProcNovo, "-", strObra)), lngEmpresa, True)

        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
