' Reconciles a pre-registered delivery (pré-entrega) with what was actually followed up and
' records the outcome as a process comment, reopens that record when a process goes back to
' pending, runs the automatic delivery follow-up of a whole process, moves central-warehouse
' transfer records to a new process, and loads the delivery list. The automatic path gives a
' ProcessoAcompanhamento and a ProcessoAtlzEstoque the same process configuration and validates
' first. It then updates stock item by item, sets the 'Q' on installments, makes stock effective
' and confirms, in that order, reporting progress through _EventosAcoesValue. The delivery list
' query is built by MontarConsultaDadosEntrega and then filtered and ordered here. Exceptions are
' rethrown unchanged.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Obras
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports Talledex.UAU.Helpers.Sistema
Imports UAUADODB
Imports Talledex.UAU.Comp.GerFVM
Imports Talledex.UAU.Repositorio.Constantes
Imports Th = Talledex.UAU.Helpers
Imports Talledex.UAU.Comp.Sistema
Imports System.Math
Imports System.ComponentModel
Imports Talledex.UAU.Vendas.Gerenciadores
Imports Talledex.UAU.Comp.GerBemPatrimonio
Imports Talledex.UAU.Fiscal.Documentos
Imports Talledex.UAU.Vendas

Partial Public Class GerAcompEntrega

    ''' <summary>
    ''' Atualiza o status do acomp entrega pendente para 1 ou 2;
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="processo"></param>
    ''' <param name="itens"></param>
    ''' <param name="chaveNfe"></param>
    ''' <param name="codigoBarras"></param>
    ''' <param name="procFrete"></param>
    ''' <remarks></remarks>
    Public Sub AtualizarStatusPreAcompEntregaPendente(empresa As Short, obra As String, processo As Integer, itens As ItensAcompanhados, chaveNfe As String, codigoBarras As String, procFrete As Boolean)
        Try
            Dim preEntrega As New UAU.Repositorio.PreAcompEntrega
            Dim itensPreAcomEnt As New UAU.Repositorio.ItensPreAcompEntrega
            Dim preAcompEntInfo As New UAU.Repositorio.PreAcompEntregaInfo
            Dim indexItemProc As Integer
            Dim finalizouAcompanhamento As Boolean = True
            Dim mensagem As String
            Dim gerenciadorAnexo As New Talledex.UAU.Comp.GerAnexo
            Dim cbDB As String
            Dim cbDigitado As String
            Dim maskedTextProvider As New MaskedTextProvider("00000\.00000 00000\.000000 00000\.000000 0 00000000000000")

            'Verifica se o acompEnt era pendente
            preEntrega.ConsultarPreEntregaPorProcesso(empresa, obra, processo, True)
            ' When no pre-entrega is found for the process, nothing was pre-informed, so the
            ' status is left alone and no comment is recorded.
            If preEntrega.RowCount = 0 Then
                Return
            End If

            ' Both stored barcodes are normalized through the same mask. A value that fills no
            ' edit position becomes an empty string, which later counts as no barcode stored and
            ' skips the barcode check.
            cbDB = preEntrega.GetColumn("CodigoBarra_pae")
            maskedTextProvider.Set(cbDB.ToString())
            cbDB = If(maskedTextProvider.AssignedEditPositionCount = 0, "", maskedTextProvider.ToString())

            ' The provider is reused, and Set replaces its previous content, so the freight
            ' barcode is formatted independently of the one above.
            cbDigitado = preEntrega.GetColumn("CodigoBarraFrete_pae")
            maskedTextProvider.Set(cbDigitado.ToString())
            cbDigitado = If(maskedTextProvider.AssignedEditPositionCount = 0, "", maskedTextProvider.ToString())

            'Se sim, irá verificar se os dados da pré estrada foram integralmente confirmados.
            '1- chave da nfe
            '2- codúgp barras
            '3- quantidades próprias e saldos 
            'Chave da NFe
            If procFrete Then
                ' A freight process checks the freight key and freight barcode columns, and any
                ' other process checks the goods ones. An empty stored value never blocks
                ' confirmation, but a non-empty one must equal the value given now. For example, a
                ' stored key X against a chaveNfe of Y sets the flag to False.
                If preEntrega.GetColumn("ChaveNfeFrete_pae") & "" <> "" And preEntrega.GetColumn("ChaveNfeFrete_pae") & "" <> chaveNfe Then
                    finalizouAcompanhamento = False
                End If
                'codigo de barras
                If If(cbDigitado, "") <> "" And If(cbDigitado, "") <> codigoBarras Then
                    finalizouAcompanhamento = False
                End If
            Else
                If preEntrega.GetColumn("ChaveNFe_pae") & "" <> "" And preEntrega.GetColumn("ChaveNFe_pae") & "" <> chaveNfe Then
                    finalizouAcompanhamento = False
                End If
                'codigo de barras
                If If(cbDB, "") <> "" And If(cbDB, "") <> codigoBarras Then
                    finalizouAcompanhamento = False
                End If
            End If

            ' Items are compared only while the key and barcode still agree.
            If finalizouAcompanhamento Then
                'quantidades e itens
                itensPreAcomEnt.ConsultarItensPreEntrega(preEntrega.Num_pae)

                While Not itensPreAcomEnt.DefaultView.EOF
                    ' Each pre-entrega item is matched by item code against the followed-up list.
                    ' A pre-entrega item with no match is ignored, and followed-up items absent
                    ' from the pre-entrega are never checked.
                    indexItemProc = itens.listaItens.FindIndex(Function(x) x.ItensProcesso.CodInsProc_Item = itensPreAcomEnt.CodItemProc_ipae)
                    If indexItemProc <> -1 Then
                        ' Quantities must be equal: a pre-entrega quantity of 10 against 8
                        ' followed up ends the scan with status 2.
                        If itens.listaItens(indexItemProc).quantidadeAcompanhada <> itensPreAcomEnt.QtdeProc_ipae Then
                            finalizouAcompanhamento = False
                            Exit While
                        End If
                        'pode-se acompanhar itens com valor zerado, mas fica a cargo do USUÁRIO  de realponder na tela de confirmação
                        If itens.listaItens(indexItemProc).PrecoNovo <> itensPreAcomEnt.ValUnitProc_ipae And itensPreAcomEnt.ValUnitProc_ipae <> 0 Then
                            finalizouAcompanhamento = False
                            Exit While
                        End If
                    End If
                    itensPreAcomEnt.MoveNext()
                End While
            End If

            preAcompEntInfo = preEntrega.GetInfoData
            ' A status of 1 means the pre-entrega was used as it was, and 2 means some data
            ' changed during follow-up. VoltaPreAcompEntregaParaPendente sets it back to 0.
            preAcompEntInfo.Status_pae = If(finalizouAcompanhamento, 1, 2)
            preEntrega.Alter(preAcompEntInfo)

            mensagem = "Acompanhamento utilizou-se de dados pré-informados(pré-entrega)" & vbCrLf & String.Format("Número da pré-entrega: {0}", preEntrega.Num_pae) & vbCrLf & String.Format("Status de utilização: {0}", If(finalizouAcompanhamento, "Confirmada (utilizada na íntegra)", "Não utilizada (Alguns dados alterados no momento do acompanhamento)"))
            ' The comment and its links use the same key, 'PROCESSO <processo>-<obra>' in upper
            ' case, so both calls must build the same string. The comment is stamped with Now and
            ' the current UAU user.
            gerenciadorAnexo.InserirComentario(GerAnexo.TipoComentario.Procesamento, UCase("PROCESSO " & processo & "-" & obra), mensagem, Now, UAUInfra.ContextoSeguranca.UsuarioUAU, empresa, Nothing, GerAnexo.TipoSelecaoComentario.SeparadorPonto, Nothing)
            gerenciadorAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("PROCESSO " & processo & "-" & obra), empresa.ToString, True)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' caso o processo voltar de confirmado para pendente, atualiza o status da pre-entrega para PENDENTE
    ''' </summary>
    Public Sub VoltaPreAcompEntregaParaPendente(empresa As Short, obra As String, processo As Integer)
        Try
            Dim preEntrega As New UAU.Repositorio.PreAcompEntrega
            Dim preAcompEntInfo As New UAU.Repositorio.PreAcompEntregaInfo

            'Verifica se o acompEnt era pendente
            preEntrega.ConsultarPreEntregaPorProcesso(empresa, obra, processo, False)
            ' Sorting by Num_pae descending before GetInfoData reads a row puts the
            ' highest-numbered pre-entrega first when several match.
            preEntrega.Sort = "Num_pae DESC"
            ' When no row matches, there is nothing to reopen.
            If preEntrega.RowCount <> 0 Then
                preAcompEntInfo = preEntrega.GetInfoData
                preAcompEntInfo.Status_pae = 0 'PENDENTE
                preEntrega.Alter(preAcompEntInfo)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub AtualizarConfQParcelaProcessoFrete(ByVal empresa As Short,
                                                  ByVal obra As String,
                                                  ByVal processo As Integer,
                                                  ByVal parcela As Integer,
                                                  ByVal usuario As String)
        Dim procAcore As New ProcessoAcompanhamento
        Dim procPag As New GerProcessoPagamento
        Dim resultado As ResultadoExecucao
        Try
            ' This only delegates to ProcessoAcompanhamento. The user is passed on as given, not
            ' upper-cased as in the automatic path.
            procAcore.AtualizarConfQParcela(empresa, obra, processo, parcela, usuario)
        Catch ex As Exception
            Throw
        End Try

    End Sub



#Region "AtualizarProcessoEntregaAutomatico"

    ''' <summary>
    ''' Método usado no modelo automático
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="processo"></param>
    ''' <param name="usuario"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function AtualizarProcessoEntregaAutomatico(ByVal empresa As Integer,
                                                ByVal obra As String,
                                                ByVal processo As Integer,
                                                ByVal usuario As String) As ResultadoExecucao
        Try

            ' usuario must not be Nothing. Upper-casing it here means every later call, including
            ' the patrimony update, receives the same form.
            usuario = usuario.ToUpper

            Dim result As New ResultadoExecucao
            Dim procAcom As New ProcessoAcompanhamento(empresa, obra, processo, usuario, True)
            Dim procAlmEst As New ProcessoAtlzEstoque(usuario)
            Dim dadosAlmC As New TransfAlmoxCentralInfo
            Dim gerAlmC As New GerAlmoxCentral
            Dim almoxCentral As TransfAlmoxCentral
            Dim gerVendas As New GerVenda
            Dim DicItemAcompTodasQtde As New Dictionary(Of String, Boolean)

            Dim _GerFVM As New GerFVM

            'Carrega as configurações do acompanhamento necessária para o processamento
            procAlmEst.dadosProc = procAcom.dadosProc
            ' Together with the line above and below, this gives the stock processor the follow-up
            ' object's process data, parameters and SI items. This must happen before
            ' AtualizarEstoque runs so that both objects work on the same configuration.
            procAlmEst.dadosProcPar = procAcom.dadosProcPar
            procAlmEst.itemProcSI = procAcom.itemProcSI

            'Monta a lista de itens com a quantidade de acompanhamento automático
            Dim lista As List(Of ItemAcompanhado) = MontarListaItensAcompEntrega(empresa, obra, processo)

            _EventosAcoesValue.onExecutarAcao("Executando as validações necessárias para o acompanhamento da entrega...")

            'Chama o metodo responsável por fazer todas as validações para que o processo seja acompanhado automaticamente
            result = ValidarDadosAcompAutomatico(procAcom, lista.Count, usuario)
            ' Validation runs before any of the per-item updates below, so a failed check returns
            ' without reaching them.
            If Not result.Sucesso Then
                Return result
            End If

            For Each item In lista
                ' The dictionary maps each item code to whether its remaining quantity is followed
                ' up, for EfetivarProcessoEstoque. Add throws on a repeated item code.
                DicItemAcompTodasQtde.Add(item.ItensProcesso.CodInsProc_Item, item.AcompanhaRestante)
                _EventosAcoesValue.onExecutarAcao("Realizando operações de atualização de estoque do item " & item.ItensProcesso.CodInsProc_Item)
                dadosAlmC = RetornaInfoDestinoAlmoxCentral(-1, -1, empresa, obra, processo, item.ItensProcesso.CodInsProc_Item)

                ' When the item belongs to a central-warehouse flow, a sale number is generated
                ' for the exit company and its Obra_sai site before stock is updated.
                If gerAlmC.VerificarProcessoAlmoxarifadoCentral(dadosAlmC).Sucesso Then
                    almoxCentral = gerAlmC.ConsultarDestinoAlmoxCentralEmpresaOrigem(dadosAlmC)
                    gerVendas.GerarNumeroDaVenda(Dbl(almoxCentral.EmpresaSai_ItemAlmC), Trim(almoxCentral.UAURecordset.Fields("Obra_sai").Value), True)
                End If

                'Preenche a FVM como confirmado (Entregue)
                _GerFVM.AlterarFVMEntregue(empresa, obra, "ITENS_PROC " & processo & "-" & item.ItensProcesso.CodInsProc_Item & "-" & obra & "-" & empresa)
                ' Date.MinValue is passed as the date. A failure returns at once, so later items
                ' are skipped and the confirmation steps below do not run.
                result = procAlmEst.AtualizarEstoque(item, Date.MinValue)
                If Not result.Sucesso Then
                    Return result
                End If
            Next


            'Caso o "Q" esteja selecionado, Marca o "Q" em todas as parcelas
            _EventosAcoesValue.onExecutarAcao("Atualizando o 'Q' nas parcelas...")
            ' This runs after every item's stock update and before the stock changes are made
            ' effective.
            procAcom.AtualizarConfQParcelas()

            'Alimenta a coleção com as datas sem uso nos processamentos
            procAcom.DadosHistoricoDTEntrega = procAlmEst.ListaHistoricoDTEntrega.FindAll(Function(x) x.GetValueColumn("UsrRealEnt_HDT") = "")
            _EventosAcoesValue.onExecutarAcao("Efetivando as atualizações referentes a estoque...")
            ' Order matters here: stock is made effective with the per-item flags collected above,
            ' and only then is the process confirmed.
            procAlmEst.EfetivarProcessoEstoque(DicItemAcompTodasQtde)
            _EventosAcoesValue.onExecutarAcao("Confirmando o acompanhamento...")
            procAcom.ConfirmarProcessoAcompAutomatico()

            '''''''''''''''''''''''''''plaqueta'''''''''''''''''''''''''''
            If procAcom.dadosProc.TipoDoc_Proc = 11 Then
                For Each itemAcomp As ItemAcompanhado In lista
                    result = AtualizarPatrimonio(procAcom.dadosProc.Num_Proc, itemAcomp.ItensProcesso, itemAcomp.quantidadeAcompanhada, itemAcomp.AcompanhaRestante, procAcom.dadosProcPar.CasaDecPreco_ProcPar, usuario, itemAcomp.PrecoNovo)
                    If Not result.Sucesso Then
                        Return result
                    End If
                Next
                'Exclui os registros zerados das coleções
                procAcom.ExcluirRegistrosZerados()
            End If

            ' result still holds the last call's value, or the validation result when nothing else
            ' ran, so success is set explicitly.
            result.Sucesso = True
            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Esse método é usado caso o modelo automático seja usado e tenha SI's a serem colocadas em produção
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function AtualizarSI(itemProcSI As ItemProcSI, usuario As String, moeda As String) As ResultadoExecucao
        Dim projSI As New Obras.ProjecaoSI
        Dim gsa As New Obras.GerSiAprov
        Dim result As New ResultadoExecucao
        Dim mes As String
        Dim ano As String

        Try
            result.Sucesso = False

            'Coloca em produção
            _EventosAcoesValue.onExecutarAcao("Gerando Si's...")

            ' Each itemProcSI row is loaded into the single ProjecaoSI object and put into
            ' production with GerarSI. The first failing row returns its result, leaving the
            ' cursor where it stopped.
            With itemProcSI
                While Not .DefaultView.EOF
                    projSI.empresa = CInt(.Empresa_itsi)
                    projSI.obra = .Obra_itsi
                    projSI.produto = .Prod_itsi
                    projSI.contrato = .Contrato_itsi
                    projSI.item = .Item_itsi
                    projSI.servico = .Comp_itsi
                    projSI.mes = .PLMes_itsi
                    projSI.insumo = .InsumoPL_itsi

                    result = projSI.GerarSI(usuario, moeda, False, False, False, False)
                    If Not result.Sucesso Then
                        Return result
                    End If
                    .DefaultView.MoveNext()
                End While


                ' The cursor is rewound so that later readers of itemProcSI start at the first
                ' row. The fields read below then come from that row.
                If .RowCount <> 0 Then .DefaultView.MoveFirst()

                ' Dates are generated only when the GerarSI calls filled stringLista.
                If projSI.stringLista.Trim <> "" Then
                    result = projSI.GerarDatasSI()
                End If

                'Atualiza percentual das Si's após as colocar em produção
                EventosAcoesValue.onExecutarAcao("Atualizando percentual das Si's do processo...")
                ' The method returns the result of this percentage update, which replaces whatever
                ' GerarDatasSI returned.
                result = gsa.AtualizaPorcentItemProcSi(.Empresa_itsi, .Obra_itsi, .NumProc_itsi, moeda, usuario,
                            False, False, True, 0, Obras.GerSiAprov.FechamentoAutomatico.Automatico,
                            False, False)

            End With

            Return result

        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function CarregarItemProcSIZerado(procAc As ProcessoAcompanhamento) As ItemProcSI
        Try
            Dim itensProcSiZerada As New ItemProcSI
            Dim itensSiInfo As New ItemProcSIInfo

            With procAc
                'Zera preço e quantidades
                While Not .itemProcSI.DefaultView.EOF
                    ' Each source row becomes an info object with price and quantity set to 0 and
                    ' is added to a new ItemProcSI, so the result has one row per source row.
                    itensSiInfo = .itemProcSI.GetInfoData
                    itensSiInfo.Preco_itsi = 0
                    itensSiInfo.Qtde_itsi = 0
                    itensProcSiZerada.AddNew(itensSiInfo)
                    .itemProcSI.DefaultView.MoveNext()
                End While
                ' This rewinds the source cursor so that callers reading procAc.itemProcSI
                ' afterwards start at its first row.
                If .itemProcSI.DefaultView.RecordCount > 0 Then .itemProcSI.DefaultView.MoveFirst()
            End With

            Return itensProcSiZerada

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Gera os registro de transferência de almoxarifado central nos cálculos do acomp de entrega
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="processonovo"></param>
    ''' <param name="itens"></param>
    ''' <returns></returns>
    Private Function CriarTransfAlmoxCentral(empresa As Long, obra As String, processonovo As Long, itens As ItensAcompanhados) As Boolean
        Try
            Dim itensProc As New Itens_Proc
            Dim gerProcPagamento As New GerProcessoPagamento
            Dim existe As Boolean
            Dim gerAlmCentral As New GerAlmoxCentral
            Dim transAlmCentralBD As New TransfAlmoxCentral
            Dim transAlmCentralInfoDest As New TransfAlmoxCentralInfo

            For Each item As ItemAcompanhado In itens.listaItens
                ' An item without a code aborts with False, after earlier items have already gone
                ' through GravarTransfAlmoxCentral.
                If item.ItensProcesso.CodInsProc_Item = "" Then
                    Return False
                End If

                'se o item não estiver criado no processo novo, não tentar transferir almoxarifaod central
                ' pois significa que ele é uma aquisição patrimonial
                existe = True
                ' Only items that exist under processonovo get transfer records.
                If gerProcPagamento.ConsultarItensProcPorChave(empresa, processonovo, obra, item.ItensProcesso.CodInsProc_Item).RowCount = 0 Then
                    existe = False
                End If

                If existe Then
                    ' The lookup uses the item's own process number. The records it finds are
                    ' saved again with NumProc_ItemAlmC set to processonovo.
                    transAlmCentralInfoDest = RetornaInfoDestinoAlmoxCentral(-1, -1, empresa, obra, item.ItensProcesso.NumProc_Item, item.ItensProcesso.CodInsProc_Item)
                    transAlmCentralBD = gerAlmCentral.ConsultarDestinoAlmoxCentralEmpresaOrigem(transAlmCentralInfoDest)
                    ' A missing destination record for any existing item returns False.
                    If transAlmCentralBD.RowCount = 0 Then
                        Return False
                    End If

                    While Not transAlmCentralBD.DefaultView.EOF
                        transAlmCentralInfoDest = transAlmCentralBD.GetInfoData
                        'se estiver reponsiconando o item faltante, apaga o registro de transferência para que seja considerada entrga do item original
                        'isso é necessário, pois pode acontecer do registro de transferência ja ter sido gerado, tendo em vista que o mesmo pode até mesmo ser entregue em outras partes;
                        If Dbl(item.quantidadeAcompanhada) = 0 Then
                            transAlmCentralInfoDest.CodInsProc_ItemAlmC = item.ItensProcesso.CodInsProc_Item
                        End If
                        transAlmCentralInfoDest.NumProc_ItemAlmC = processonovo
                        gerAlmCentral.GravarTransfAlmoxCentral(transAlmCentralInfoDest)
                        transAlmCentralBD.DefaultView.MoveNext()
                    End While
                End If
            Next

            ' True is returned only after every item was either skipped or had all its transfer
            ' records saved.
            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarDadosEntrega(Optional ByVal EmpresasObras As String = "",
                                          Optional ByVal Patrimonio As Boolean = False,
                                          Optional ByVal Antecipado As Boolean = False,
                                          Optional ByVal Fornecedor As String = "",
                                          Optional ByVal NumProcesso As Integer = 0,
                                          Optional ByVal Usuario As String = "",
                                          Optional filtroStaus As String = "") As Dados_Proc
        Dim dadosProc As New Dados_Proc
        Dim StringBuilder As New StringBuilder

        Try

            StringBuilder.Append(MontarConsultaDadosEntrega(EmpresasObras, Patrimonio, Antecipado, Fornecedor, NumProcesso, Usuario))
            ' AtualizarStatusAtrasado receives the query before the status filter and ORDER BY are
            ' added, so it sees every process that the other filters select.
            AtualizarStatusAtrasado(StringBuilder.ToString())

            ' filtroStaus is placed inside IN (...) as written, so it must already be a valid list
            ' such as 0,1. It is joined with And because the built query already ends in its WHERE
            ' conditions.
            If filtroStaus <> "" Then
                StringBuilder.AppendLine(String.Format(" And StatusConfForn_Ocp IN ({0})", filtroStaus))
            End If

            ' ORDER BY must come last. Rows are sorted by company and site, then newest purchase
            ' order first, then process number.
            StringBuilder.AppendLine(" ORDER BY TabProcesso.Empresa_proc, TabProcesso.Obra_Proc, TabProcesso.OrdemCompra_Proc DESC, TabProcesso.Num_Proc ")
            dadosProc.loadDefaultView(StringBuilder.ToString)

            Return dadosProc
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
