' Supports reuse of purchase items: one group of routines updates or deletes the stock, asset,
' linked-process, SI and reuse-link rows tied to a reused item, and another rebuilds purchase
' orders from temporary quotation rows. The two public order builders walk the supplier's orders
' one at a time. For each order they build a header, pick its unconfirmed items, copy each item's
' SI rows and approval steps, and hand everything to a shared GerCotacao that inserts the order.
' After a successful insert they record approvals and reuse links, and they collect the new order
' numbers into the result message. The two private builders fill the ListaItensDoProcessoReaprov
' field with a process's order items, one for material and one for services.
Imports System.Collections.Specialized
Imports Talledex.UAU
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio


Partial Public Class GerItensSimuladosConf

    ''' <summary>
    ''' Sets Qtde_Est to QtdeAbater on every FEstoque row matching company, obra, process, insumo
    ''' and Status_Est 1, through a parameterized UPDATE run by ExecuteSql.
    ''' </summary>
    Public Sub AlterarFEstoqueItemProcessoReaproveitado(ByVal Empresa As Integer, _
                                                        ByVal Obra As String, ByVal Numeroproc As Integer, _
                                                        ByVal Insumo As String, ByVal QtdeAbater As Double)
        Try

            Dim strCommand As New System.Text.StringBuilder()
            Dim ListDic As New ListDictionary
            Dim FEstoque As New Repositorio.FEstoque()

            With ListDic
                ' Keys are the parameter objects whose Name values are written into the SQL text
                ' below; each placeholder in the command needs a matching entry here or ExecuteSql
                ' gets an unbound name.
                .Add(Repositorio.FEstoque.Parameters.Qtde_Est, QtdeAbater)
                .Add(Repositorio.FEstoque.Parameters.Empresa_est, Empresa)
                .Add(Repositorio.FEstoque.Parameters.Obra_Est, Obra)
                .Add(Repositorio.FEstoque.Parameters.NumProc_Est, Numeroproc)
                .Add(Repositorio.FEstoque.Parameters.Ins_Est, Insumo)
                ' The status filter is fixed at 1, so rows in any other status keep their
                ' quantity.
                .Add(Repositorio.FEstoque.Parameters.Status_Est, 1)
            End With

            With strCommand
                .Append("UPDATE FEstoque SET ")
                ' Column names are literal text and only parameter names are formatted in, so
                ' caller values never become part of the SQL string.
                .AppendFormat("{0} = {1} ", "Qtde_Est", Repositorio.FEstoque.Parameters.Qtde_Est.Name)
                ' All five conditions are joined with And; a row is updated only when every one
                ' matches, and zero matching rows is not treated as an error.
                .AppendFormat("WHERE {0} = {1} And {2} = {3} And {4} = {5} And {6} = {7} And {8} = {9}", _
                              "Empresa_est", Repositorio.FEstoque.Parameters.Empresa_est.Name, _
                              "Obra_Est", Repositorio.FEstoque.Parameters.Obra_Est.Name, _
                              "NumProc_Est", Repositorio.FEstoque.Parameters.NumProc_Est.Name, _
                              "Ins_Est", Repositorio.FEstoque.Parameters.Ins_Est.Name, _
                              "Status_Est", Repositorio.FEstoque.Parameters.Status_Est.Name)
            End With

            FEstoque.ExecuteSql(strCommand.ToString, ListDic)

        Catch ex As Exception
            ' Bare Throw rethrows with the original stack trace, so callers see the repository's
            ' exception unchanged.
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Deletes the FEstoque rows for a company, stock number and insumo. Unlike the update above,
    ''' it filters by NumEst_Est rather than by obra and process.
    ''' </summary>
    Public Sub ExcluirFestoqueItemProcReaproveitado(ByVal Empresa As Integer, ByVal NumEstoque As Integer, _
                                                    ByVal Insumo As String)
        Try

            Dim Festoque As New Repositorio.FEstoque()

            ' Casting to the _FEstoque view exposes the Where fields; setting each Value adds that
            ' column as a delete criterion.
            With CType(Festoque, Repositorio._FEstoque)
                .Where.Empresa_est.Value = Empresa
                .Where.NumEst_Est.Value = NumEstoque
                .Where.Ins_Est.Value = Insumo
            End With

            ' "AND" makes DeleteFromQuery require all the Where criteria set above at once.
            CType(Festoque, DAL.BusinessEntity).Query.DeleteFromQuery("AND")

        Catch ex As Exception
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Deletes the Patrimonio rows whose company, obra, process and insumo all match, using the
    ''' same Where and DeleteFromQuery pattern as the stock delete.
    ''' </summary>
    Public Sub ExcluirPatrimonioItemProcReaproveitado(ByVal Empresa As Integer, ByVal Obra As String, ByVal Processo As Integer, _
                                                      ByVal Insumo As String)
        Try

            Dim Patrimonio As New Repositorio.Patrimonio

            With CType(Patrimonio, Repositorio._Patrimonio)
                .Where.Empresa_Pat.Value = Empresa
                .Where.Obra_Pat.Value = Obra
                .Where.NumProc_Pat.Value = Processo
                .Where.CodIns_Pat.Value = Insumo
            End With

            CType(Patrimonio, DAL.BusinessEntity).Query.DeleteFromQuery("AND")


        Catch ex As Exception
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Deletes the ProcVinc rows for the company, obra, process and insumo, all of which must
    ''' match.
    ''' </summary>
    Public Sub ExcluirProcessoVinculadoItemProcReaproveitado(ByVal Empresa As Integer, ByVal Obra As String, ByVal Processo As Integer, _
                                                             ByVal Insumo As String)
        Try

            Dim ProcVinc As New Repositorio.ProcVinc

            With CType(ProcVinc, Repositorio._ProcVinc)
                .Where.Empresa_PrVinc.Value = Empresa
                .Where.Obra_PrVinc.Value = Obra
                .Where.NumProc_PrVinc.Value = Processo
                .Where.InsumoProc_PrVinc.Value = Insumo
            End With

            CType(ProcVinc, DAL.BusinessEntity).Query.DeleteFromQuery("AND")

        Catch ex As Exception
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Deletes the ItemProcSI rows for the company, obra, process and insumo, all of which must
    ''' match.
    ''' </summary>
    Public Sub ExcluirSiItemProcessoReaproveitado(ByVal Empresa As Integer, ByVal Obra As String, ByVal Processo As Integer, _
                                                  ByVal Insumo As String)
        Try

            Dim ItemProcSi As New Repositorio.ItemProcSI

            With CType(ItemProcSi, Repositorio._ItemProcSI)
                .Where.Empresa_itsi.Value = Empresa
                .Where.Obra_itsi.Value = Obra
                .Where.NumProc_itsi.Value = Processo
                .Where.InsumoProc_itsi.Value = Insumo
            End With

            CType(ItemProcSi, DAL.BusinessEntity).Query.DeleteFromQuery("AND")

        Catch ex As Exception
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Deletes the single reuse link described by the info object through the typed
    ''' _ItensReaproveitamentoCompra Delete, with no criteria built here.
    ''' </summary>
    Public Sub DeletarVinculoItemCompraComItemPedidoNovoReaproveitado(ByVal infoItemReapComp As Repositorio.ItensReaproveitamentoCompraInfo)
        Try
            Dim ItensReaproveitamentoCompra As New Repositorio.ItensReaproveitamentoCompra

            CType(ItensReaproveitamentoCompra, Repositorio._ItensReaproveitamentoCompra).Delete(infoItemReapComp)

        Catch ex As Exception
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Creates one material purchase order per order row of the quotation and supplier. On the
    ''' first failed insert it returns with Sucesso False and the insert's error text; orders
    ''' already inserted in earlier passes stay. On success the message holds the new order numbers
    ''' separated by commas.
    ''' </summary>
    Public Function RetornarItensDeCompraParaSelecaoDeInsumos(ByVal Empresa As Integer, ByVal Obra As String, ByVal Cotacao As Integer, _
                                                              ByVal NumSimulacao As Integer, ByVal CodFornecedor As Integer, ByVal CondicaoPag As Integer, _
                                                              ByVal UsrLogin As String) As ResultadoExecucao
        Try
            Dim ResultadoExecucao As New ResultadoExecucao
            Dim geracaoPedido As New GerCotacao

            ' Receives the number returned by InserirPedidoDeCompra; zero is how a failed insert
            ' is recognised.
            Dim NumPedido As Short
            Dim Erro As String
            ' Despite its name, collects the numbers of the orders inserted so far, each followed
            ' by a comma.
            Dim listaCondicoesPagamento As String

            Dim ItensDeConfirmacao As New Repositorio.ItensSimuladosConf
            Dim Pedidos As New Repositorio.ItensCot_temp
            Dim ItensDePedido As New Repositorio.ItemPedSI
            Dim aprovacoesItensPedidos As New Repositorio.AprovacaoPedMat

            Dim ItemPed As New GerPedidos.InfoPedido

            Dim listaItensPedidoParaRetorno As New List(Of Repositorio.ItensCot_tempInfo)
            Dim listaItensPedidoParaRetornoInfo As New List(Of GerItensCotacao.InfoItensCot_temp)

            Dim ListaDeItensSiParaSeremInseridos As New List(Of Repositorio.ItemPedSIInfo)
            Dim ListaDeItensSiRangeTotal As New List(Of Repositorio.ItemPedSIInfo)

            Dim ListaDeEtapasAprovacaoParaSeremInseridos As New List(Of Repositorio.AprovacaoPedMatInfo)
            Dim ListaDeEtapasAprovacaoRangeTotal As New List(Of Repositorio.AprovacaoPedMatInfo)

            Dim listaDeItensDoPedidoParaVinculo As New List(Of Repositorio.ItensReaproveitamentoCompraInfo)

            Dim listaItensCompraParaSelecaoDeInsumos As New List(Of Repositorio.ItensCot_tempInfo)
            Dim listaItensCompraComQtdeZeradoNaSelecaoInsumos As New List(Of Repositorio.ItensCot_tempInfo)

            ' Starts as False so the early return after a failed insert reports failure.
            ResultadoExecucao.Sucesso = False
            listaCondicoesPagamento = ""

            ' Pedidos is read like a cursor: the loop below tests DefaultView.EOF and advances
            ' with MoveNext.
            Pedidos = ConsultarPedidosPorCompra(Empresa, Obra, Cotacao, CodFornecedor, "", False)

            ' Built once before the loop. This list and the zero-quantity list are passed to every
            ' pass, so whatever MontarListaItemCompraParaSerInserido does to them carries over
            ' from one order to the next.
            listaItensCompraParaSelecaoDeInsumos = MontarListaItensCompParaRetornoSelecaoInsumos(Empresa, Obra, Cotacao, CodFornecedor)

            Do While Not Pedidos.DefaultView.EOF

                ' The same ItemPed object is reused on every pass; only its Pedido and
                ' tipoPedidoSelecionado are replaced.
                ItemPed.Pedido = MontarPedidoParaSerInserido(Pedidos.GetColumn("Empresa_temp"), Pedidos.GetColumn("Obra_temp"), _
                                                            Pedidos.GetColumn("CasaDecQtde"), Pedidos.GetColumn("CasaDecPreco"), _
                                                            UsrLogin, Pedidos.GetColumn("Tipo_ped"))

                ItemPed.tipoPedidoSelecionado = ItemPed.Pedido.Tipo_ped

                ' Picks the items of this particular order number that are not yet confirmed.
                ItensDeConfirmacao = ConsultarItensDePedidoPorCompraNaoConfirmada(Pedidos.GetColumn("Empresa_temp"), Pedidos.GetColumn("Obra_temp"), _
                                                                                  Pedidos.GetColumn("Cotacao_temp"), Pedidos.GetColumn("NumPedido_temp"), _
                                                                                  CodFornecedor)

                listaItensPedidoParaRetorno = MontarListaItemCompraParaSerInserido(ItensDeConfirmacao, listaItensCompraParaSelecaoDeInsumos, _
                                                                                   listaItensCompraComQtdeZeradoNaSelecaoInsumos, Pedidos.GetColumn("CasaDecQtde"))

                ' Wraps each row in InfoItensCot_temp, the form AdicionarListaItemPed accepts.
                listaItensPedidoParaRetornoInfo = listaItensPedidoParaRetorno.Select(Function(item) New GerItensCotacao.InfoItensCot_temp(item)).ToList


                For Each infoItemPed As GerItensCotacao.InfoItensCot_temp In listaItensPedidoParaRetornoInfo

                    ItensDePedido = ConsultarSiDoItemDePedidoPorCompra(infoItemPed.ItensCotTemp.Empresa_temp, infoItemPed.ItensCotTemp.Obra_temp, _
                                                                       infoItemPed.ItensCotTemp.Insumo_temp, infoItemPed.ItensCotTemp.NumPedido_temp)

                    ' The SI rows are built from QtdeCot_temp and Qtde_temp before the next step
                    ' overwrites QtdeCot_temp. Reversing the two steps would pass the same
                    ' quantity twice.
                    ListaDeItensSiParaSeremInseridos = MontarListaDeSiItemCompraParaSerInserido(ItensDePedido, infoItemPed.ItensCotTemp.QtdeCot_temp, infoItemPed.ItensCotTemp.Qtde_temp, _
                                                                                                infoItemPed.ItensCotTemp.ItemPed_Temp)
                    ' SI rows for all items of the current order collect here and are handed to
                    ' geracaoPedido just before the insert.
                    ListaDeItensSiRangeTotal.AddRange(ListaDeItensSiParaSeremInseridos)

                    ' After this, the wrapped item goes to the order with its quoted quantity
                    ' equal to Qtde_temp.
                    infoItemPed.ItensCotTemp.QtdeCot_temp = infoItemPed.ItensCotTemp.Qtde_temp

                    aprovacoesItensPedidos = ConsultarAprovacaoPorItemDePedido(infoItemPed.ItensCotTemp.Empresa_temp, infoItemPed.ItensCotTemp.Obra_temp, _
                                                                  infoItemPed.ItensCotTemp.Insumo_temp, infoItemPed.ItensCotTemp.NumPedido_temp)

                    ' Approval steps copied from the existing order item are tagged with this
                    ' item's ItemPed_Temp number and kept until the new order number is known.
                    ListaDeEtapasAprovacaoParaSeremInseridos = MontarListaDeAprovacoesItemCompraParaSerInserido(aprovacoesItensPedidos, infoItemPed.ItensCotTemp.ItemPed_Temp)

                    ListaDeEtapasAprovacaoRangeTotal.AddRange(ListaDeEtapasAprovacaoParaSeremInseridos)

                    ' geracaoPedido is created once, before the loop, and receives items from
                    ' every pass.
                    geracaoPedido.AdicionarListaItemPed(infoItemPed)

                Next

                ' The reuse links are prepared before the insert; the new order number is supplied
                ' only later, in GravarListaVinculoItensCompraReaproveitados.
                listaDeItensDoPedidoParaVinculo = MontarListaItensCompraReaproveitados(listaItensPedidoParaRetorno, NumSimulacao, CodFornecedor, _
                                                                                           CondicaoPag, Cotacao)

                NumPedido = 0
                Erro = ""

                geracaoPedido.adicionarListaItemVinculosRange(ListaDeItensSiRangeTotal)

                ' The empty string, False and Nothing are fixed arguments of this call; Erro is
                ' filled by the insert when it fails.
                NumPedido = geracaoPedido.InserirPedidoDeCompra(ItemPed, Erro, "", False, Nothing)


                ' Zero means the insert failed. The loop stops here, so the remaining order rows
                ' are not processed.
                If NumPedido = 0 Then

                    ResultadoExecucao.AddMensagem(Erro)
                    Return ResultadoExecucao

                Else

                    ' For example, after orders 12 and 13 the text is "12,13,".
                    listaCondicoesPagamento = listaCondicoesPagamento & CType(NumPedido, String) & ","

                    ' Approvals are written only when at least one step was collected, and they
                    ' use the number just assigned.
                    If ListaDeEtapasAprovacaoRangeTotal.Count > 0 Then
                        AprovarItemPedidoReaproveitado(ListaDeEtapasAprovacaoRangeTotal, NumPedido)
                    End If

                    ' Saves the links with the new order number; the third argument is always 0
                    ' here.
                    GravarListaVinculoItensCompraReaproveitados(listaDeItensDoPedidoParaVinculo, NumPedido, 0)

                    ' The accumulators are cleared only after a successful insert, so the next
                    ' order starts without the previous order's SI rows and approval steps.
                    ListaDeItensSiRangeTotal.Clear()
                    ListaDeEtapasAprovacaoRangeTotal.Clear()

                End If


                Pedidos.MoveNext()
            Loop

            ' Removes the trailing comma: "12,13," has length 6, and Mid from 1 for 5 gives
            ' "12,13". With no inserted orders no message is added.
            If Trim(listaCondicoesPagamento) <> "" Then
                listaCondicoesPagamento = Mid(listaCondicoesPagamento, 1, Len(listaCondicoesPagamento) - 1)
                ResultadoExecucao.AddMensagem(listaCondicoesPagamento)
            End If

            ' Also True when the query returned no orders and the loop never ran.
            ResultadoExecucao.Sucesso = True

            Return ResultadoExecucao


        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Service counterpart of the material routine, with the same per-order flow, early return and
    ''' message. It reads ItensCotServ_temp rows without wrapping them, copies AprovacaoPedServ
    ''' steps without an item number, and inserts with InserirPedidoDeCompraDeServico.
    ''' </summary>
    Public Function RetornarItensDeCompraDeServicoParaSelecaoDeInsumos(ByVal Empresa As Integer, ByVal Obra As String, ByVal Cotacao As Integer, _
                                                              ByVal NumSimulacao As Integer, ByVal CodFornecedor As Integer, ByVal CondicaoPag As Integer, _
                                                              ByVal UsrLogin As String) As ResultadoExecucao
        Try
            Dim ResultadoExecucao As New ResultadoExecucao
            Dim geracaoPedido As New GerCotacao

            Dim NumPedido As Short
            Dim Erro As String
            Dim listaCondicoesPagamento As String

            Dim ItensDeConfirmacao As New Repositorio.ItensSimuladosConfServ
            Dim PedidosDeServico As New Repositorio.ItensCotServ_temp
            Dim ItensDePedido As New Repositorio.ItemPedSI
            Dim aprovacoesItensPedidos As New Repositorio.AprovacaoPedServ

            Dim ItemPed As New GerPedidos.InfoPedido

            Dim listaItensPedidoParaRetorno As New List(Of Repositorio.ItensCotServ_tempInfo)
            Dim listaItensPedidoParaRetornoInfo As New List(Of Repositorio.ItensCotServ_tempInfo)

            Dim ListaDeItensSiParaSeremInseridos As New List(Of Repositorio.ItemPedSIInfo)
            Dim ListaDeItensSiRangeTotal As New List(Of Repositorio.ItemPedSIInfo)

            Dim ListaDeEtapasAprovacaoParaSeremInseridos As New List(Of Repositorio.AprovacaoPedServInfo)
            Dim ListaDeEtapasAprovacaoRangeTotal As New List(Of Repositorio.AprovacaoPedServInfo)

            Dim listaDeItensDoPedidoParaVinculo As New List(Of Repositorio.ItensReaproveitamentoCompraInfo)

            Dim listaItensCompraDeServicoParaSelecaoDeInsumos As New List(Of Repositorio.ItensCotServ_tempInfo)
            Dim listaItensCompraComQtdeZeradosNaSelecaoInsumos As New List(Of Repositorio.ItensCotServ_tempInfo)

            ResultadoExecucao.Sucesso = False
            listaCondicoesPagamento = ""

            ' As for material, the order rows are read like a cursor through DefaultView.EOF and
            ' MoveNext.
            PedidosDeServico = ConsultarPedidosDeServicoPorCompra(Empresa, Obra, Cotacao, CodFornecedor, "", False)

            ' Built once and shared by every pass, together with the zero-quantity list.
            listaItensCompraDeServicoParaSelecaoDeInsumos = MontarListaItensCompDeServicoParaRetornoSelecaoInsumos(Empresa, Obra, Cotacao, CodFornecedor)

            Do While Not PedidosDeServico.DefaultView.EOF

                ItemPed.Pedido = MontarPedidoParaSerInserido(PedidosDeServico.GetColumn("Empresa_ServTemp"), PedidosDeServico.GetColumn("Obra_ServTemp"), _
                                                            PedidosDeServico.GetColumn("CasaDecQtde"), PedidosDeServico.GetColumn("CasaDecPreco"), _
                                                            UsrLogin, PedidosDeServico.GetColumn("Tipo_ped"))

                ItemPed.tipoPedidoSelecionado = ItemPed.Pedido.Tipo_ped

                ItensDeConfirmacao = ConsultarItensDePedidoDeServicoPorCompraNaoConfirmada(PedidosDeServico.GetColumn("Empresa_Servtemp"), PedidosDeServico.GetColumn("Obra_ServTemp"), _
                                                                                  PedidosDeServico.GetColumn("Cotacao_ServTemp"), PedidosDeServico.GetColumn("NumPedido_ServTemp"), _
                                                                                  CodFornecedor)

                listaItensPedidoParaRetorno = MontarListaItemCompraDeServicoParaSerInserido(ItensDeConfirmacao, listaItensCompraDeServicoParaSelecaoDeInsumos, _
                                                                                   listaItensCompraComQtdeZeradosNaSelecaoInsumos, _
                                                                                   PedidosDeServico.GetColumn("CasaDecQtde"))

                ' No conversion is needed here: adicionarListaItemPedServ takes the repository
                ' info objects directly.
                listaItensPedidoParaRetornoInfo = listaItensPedidoParaRetorno

                For Each infoItemPed As Repositorio.ItensCotServ_tempInfo In listaItensPedidoParaRetornoInfo

                    ' The service code Serv_ServTemp goes into the same SI query the material
                    ' routine feeds with Insumo_temp.
                    ItensDePedido = ConsultarSiDoItemDePedidoPorCompra(infoItemPed.Empresa_ServTemp, infoItemPed.Obra_ServTemp, _
                                                                       infoItemPed.Serv_ServTemp, infoItemPed.NumPedido_ServTemp)

                    ' As in the material flow, the SI rows are built from the original
                    ' QtdeCot_ServTemp before the next line overwrites it.
                    ListaDeItensSiParaSeremInseridos = MontarListaDeSiItemCompraParaSerInserido(ItensDePedido, infoItemPed.QtdeCot_ServTemp, infoItemPed.Qtde_ServTemp, _
                                                                                                infoItemPed.ItemPed_ServTemp)
                    ListaDeItensSiRangeTotal.AddRange(ListaDeItensSiParaSeremInseridos)

                    infoItemPed.QtdeCot_ServTemp = infoItemPed.Qtde_ServTemp


                    aprovacoesItensPedidos = ConsultarAprovacaoPorItemDePedidoDeServico(infoItemPed.Empresa_ServTemp, infoItemPed.Obra_ServTemp, _
                                                                  infoItemPed.Serv_ServTemp, infoItemPed.NumPedido_ServTemp)

                    ' Unlike the material flow, no item number is passed when building the service
                    ' approval steps.
                    ListaDeEtapasAprovacaoParaSeremInseridos = MontarListaDeAprovacoesItemCompraDeServicoParaSerInserido(aprovacoesItensPedidos)

                    ListaDeEtapasAprovacaoRangeTotal.AddRange(ListaDeEtapasAprovacaoParaSeremInseridos)

                    geracaoPedido.adicionarListaItemPedServ(infoItemPed)

                Next

                listaDeItensDoPedidoParaVinculo = MontarListaItensCompraReaproveitados(listaItensPedidoParaRetorno, NumSimulacao, CodFornecedor, _
                                                                                           CondicaoPag, Cotacao)

                NumPedido = 0
                Erro = ""

                geracaoPedido.adicionarListaItemVinculosRange(ListaDeItensSiRangeTotal)

                ' A zero return marks failure, just as for material, and Erro carries the message.
                NumPedido = geracaoPedido.InserirPedidoDeCompraDeServico(ItemPed, Erro, "")


                If NumPedido = 0 Then

                    ResultadoExecucao.AddMensagem(Erro)
                    Return ResultadoExecucao

                Else

                    listaCondicoesPagamento = listaCondicoesPagamento & CType(NumPedido, String) & ","

                    If ListaDeEtapasAprovacaoRangeTotal.Count > 0 Then
                        ' Runs only when steps were collected, using the newly assigned order
                        ' number.
                        AprovarItemPedidoDeServicoReaproveitado(ListaDeEtapasAprovacaoRangeTotal, NumPedido)
                    End If

                    GravarListaVinculoItensCompraReaproveitados(listaDeItensDoPedidoParaVinculo, NumPedido, 0)

                    ' Cleared only on the success path, so each service order starts with empty
                    ' accumulators.
                    ListaDeItensSiRangeTotal.Clear()
                    ListaDeEtapasAprovacaoRangeTotal.Clear()


                End If


                PedidosDeServico.MoveNext()
            Loop

            ' Trims the trailing comma in the same way as the material routine, for example "7,"
            ' becomes "7".
            If Trim(listaCondicoesPagamento) <> "" Then
                listaCondicoesPagamento = Mid(listaCondicoesPagamento, 1, Len(listaCondicoesPagamento) - 1)
                ResultadoExecucao.AddMensagem(listaCondicoesPagamento)
            End If

            ResultadoExecucao.Sucesso = True

            Return ResultadoExecucao

        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Queries a process's material items for the purchase order and quotation, projects each row
    ''' into DadosItemOCReaproveitamento, and stores the result in the ListaItensDoProcessoReaprov
    ''' field for other members to read.
    ''' </summary>
    Private Sub MontarListaItensMaterialDoProcesso(ByVal Empresa As Short, ByVal Obra As String, ByVal OrdemCompra As Integer, ByVal Cotacao As Integer, _
                                                  ByVal Processo As Integer, ByVal InsumoProcessoDescartado As String, ByVal ordenarPedidos As Boolean)

        Dim ItensOc As New Repositorio.ItensOrdemCompra

        Try

            ItensOc = ConsultarItensDoProcessoPorProcesso(Empresa, _
                                                          Obra, _
                                                          OrdemCompra, _
                                                          Cotacao, _
                                                          Processo, _
                                                          InsumoProcessoDescartado, ordenarPedidos)

            ' The field is assigned only when rows exist. With zero rows it keeps whatever list it
            ' held before this call.
            If ItensOc.RowCount > 0 Then
                ' The order number and order item come from the temporary quotation columns
                ' NumPedido_temp and ItemPed_Temp, while the rest comes from the purchase-order
                ' item columns. Each value is taken from the DataRow as Object and converted when
                ' assigned.
                ListaItensDoProcessoReaprov = (From item In ItensOc.GetDataSet().Tables(0)
                                              Select New DadosItemOCReaproveitamento With {.Empresa = item("Empresa_Ioc"),
                                                                                          .Obra = item("Obra_Ioc"),
                                                                                          .Cotacao = item("Cotacao_Ioc"),
                                                                                          .NumeroOC = item("NumeroOC_Ioc"),
                                                                                          .NumPedido = item("NumPedido_temp"),
                                                                                          .CodItemOC = item("CodInsumo_Ioc"),
                                                                                          .ItemOC = item("Item_Ioc"),
                                                                                          .ItemPed = item("ItemPed_Temp"),
                                                                                          .QtdeProc = item("QtdeProc_Item")}).ToList()

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Service version of the builder above: same query parameters and the same
    ''' ListaItensDoProcessoReaprov field, with the item rows fetched by the service query.
    ''' </summary>
    Private Sub MontarListaItensServicoDoProcesso(ByVal Empresa As Short, ByVal Obra As String, ByVal OrdemCompra As Integer, ByVal Cotacao As Integer, _
                                                  ByVal Processo As Integer, ByVal InsumoProcessoDescartado As String, ByVal ordenarPedidos As Boolean)
        Dim ItensOc As New Repositorio.ItensOrdemCompra

        Try
            ItensOc = ConsultarItensDoProcessoDeServicoPorProcesso(Empresa, _
                                                          Obra, _
                                                          OrdemCompra, _
                                                          Cotacao, _
                                                          Processo, _
                                                          InsumoProcessoDescartado, ordenarPedidos)

            ' As in the material version, an empty result leaves the field's previous contents
            ' untouched.
            If ItensOc.RowCount > 0 Then
                ' Differs from the material projection only in reading NumPedido_ServTemp and
                ' ItemPed_ServTemp for the order number and order item.
                ListaItensDoProcessoReaprov = (From item In ItensOc.GetDataSet().Tables(0)
                                              Select New DadosItemOCReaproveitamento With {.Empresa = item("Empresa_Ioc"),
                                                                                          .Obra = item("Obra_Ioc"),
                                                                                          .Cotacao = item("Cotacao_Ioc"),
                                                                                          .NumeroOC = item("NumeroOC_Ioc"),
                                                                                          .NumPedido = item("NumPedido_ServTemp"),
                                                                                          .CodItemOC = item("CodInsumo_Ioc"),
                                                                                          .ItemOC = item("Item_Ioc"),
                                                                                          .ItemPed = item("ItemPed_ServTemp"),
                                                                                          .QtdeProc = item("QtdeProc_Item")}).ToList()

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub


End Class
