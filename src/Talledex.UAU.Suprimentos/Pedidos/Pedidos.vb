' Changes the type of purchase orders whose items are queued through the constructor or
' AddListaDadosInsumos, each entry naming a company, work, order, user, item and input.
' getListaOpcaoTipoPedido reads the current type of the first queued order and fills the list of
' types it may switch to. AlterarTipoPedido groups the queued items by order and validates each
' item. It then either rewrites the whole order's type in AlterarItemPedido or, when the emergency
' type is involved and only some items were chosen, moves those items into a new order through
' GerarNovoPedido. Both paths record a linked comment describing the change, and the fields
' pedidoInfoAlterar, repoPedido and _novoTipoPedido carry the order being processed between these
' calls.
Imports System.Linq
Imports Microsoft.VisualBasic.CompilerServices
Imports Talledex.UAU.Fiscal
Namespace Pedidos
<ComClass()>
Public Class Pedidos
    ''' <summary>
    ''' Options filled by MontarListaDeOpcoesDeTipo; the public property hands out an array built
    ''' from it rather than the list itself.
    ''' </summary>
    Private _listaOpcaoTipoPedido As List(Of TipoOpcoesInfo) = New List(Of TipoOpcoesInfo)()
    ''' <summary>
    ''' Target type, set by AlterarTipoPedido before VerificarAlteracaoTipoEmergencial,
    ''' AlterarItemPedido or GerarNovoPedido read it.
    ''' </summary>
    Private _novoTipoPedido As Integer
    Private oGerPedidos As Comp.GerPedidos = New Comp.GerPedidos()
    ''' <summary>
    ''' Replaced for each order group in AlterarTipoPedido; AlterarItemPedido saves the changed
    ''' record through this same instance.
    ''' </summary>
    Private repoPedido As Repositorio.Pedidos = New Repositorio.Pedidos()
    ''' <summary>
    ''' Record of the order in the current group; its decimal places and old type feed
    ''' GerarNovoPedido and the change messages.
    ''' </summary>
    Private pedidoInfoAlterar As Repositorio.PedidosInfo
    ''' <summary>
    ''' Queued items; every method that reads First on it throws InvalidOperationException while it
    ''' is empty.
    ''' </summary>
    Private _listaDadosPedidos As List(Of DadosPedido) = New List(Of DadosPedido)()

    Public ReadOnly Property ListaOpcaoTipoPedido As TipoOpcoesInfo()
        Get
            Return _listaOpcaoTipoPedido.ToArray()
        End Get
    End Property

    ''' <summary>
    ''' Counts the array built by ListaOpcaoTipoPedido, so it matches the options added so far.
    ''' </summary>
    Public ReadOnly Property getTamanhoLista As Integer
        Get
            Return ListaOpcaoTipoPedido.Count()
        End Get
    End Property

    ''' <summary>
    ''' Queues one item, so the instance is ready for getListaOpcaoTipoPedido or AlterarTipoPedido
    ''' straight away.
    ''' </summary>
    Sub New(codigoEmpresa As Short, codigoObra As String, codigoPedido As Integer, usuario As String, itemPedido As Integer, insumo As String)

        AddListaDadosInsumos(codigoEmpresa, codigoObra, codigoPedido, usuario, itemPedido, insumo)

    End Sub

    ''' <summary>
    ''' Leaves the queue empty; items must be added with AddListaDadosInsumos before any method that
    ''' reads the queue.
    ''' </summary>
    Sub New()

    End Sub

    ''' <summary>
    ''' May be called repeatedly to queue items of one or several orders; entries are appended as
    ''' given, duplicates included.
    ''' </summary>
    Public Sub AddListaDadosInsumos(codigoEmpresa As Short, codigoObra As String, codigoPedido As Integer, usuario As String, itemPedido As Integer, insumo As String)

        Try
            _listaDadosPedidos.Add(New DadosPedido() With {.codigoEmpresa = codigoEmpresa, .codigoObra = codigoObra, .codigoPedido = codigoPedido, .usuario = usuario, .itemPedido = itemPedido, .codigoInsumo = insumo})
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Function getListaOpcaoTipoPedido() As TipoOpcoesInfo()

        Try
            ' Only the first queued entry's order is consulted, so items of other queued orders
            ' don't affect the options returned.
            Dim tipoPedido = oGerPedidos.ConsultarTipoDePedidoPorChave(_listaDadosPedidos.First().codigoEmpresa, _listaDadosPedidos.First().codigoObra, _listaDadosPedidos.First().codigoPedido)

            ' The stored type number is cast to enTipoPedido, so it selects a case by its numeric
            ' value.
            MontarListaDeOpcoesDeTipo(CType(tipoPedido, enTipoPedido))

            Return ListaOpcaoTipoPedido

        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Each option's index equals the enum value of the target type, and every case offers 0 and 6.
    ''' Types without a case (service, contract material, freight, asset maintenance) add nothing.
    ''' Material, regularization and complement share the same five targets 0, 4, 6, 9 and 10; an
    ''' emergency order, for example, gets only 0 and 6.
    ''' </summary>
    Private Sub MontarListaDeOpcoesDeTipo(tipoPedido As enTipoPedido)
        Try

            Select Case tipoPedido


                Case enTipoPedido.eMaterial
                    AdicionarNaLista(0, "0 - Material regular")

                    AdicionarNaLista(4, "4 - Material contrato")

                    AdicionarNaLista(6, "6 - Material emergencial")

                    AdicionarNaLista(9, "9 - Material regularização")
                    AdicionarNaLista(10, "10 - Material complemento")

                Case enTipoPedido.eEmergencial
                    AdicionarNaLista(0, "0 - Material regular")

                    AdicionarNaLista(6, "6 - Material emergencial")

                Case enTipoPedido.eAdiantamento
                    AdicionarNaLista(0, "0 - Material regular")

                    AdicionarNaLista(1, "1 - Material adiant. contrato")

                    AdicionarNaLista(4, "4 - Material contrato")

                    AdicionarNaLista(6, "6 - Material emergencial")

                Case enTipoPedido.ePatrimonio
                    AdicionarNaLista(0, "0 - Material regular")

                    AdicionarNaLista(3, "3 - Patrimônio")

                    AdicionarNaLista(4, "4 - Material contrato")

                    AdicionarNaLista(6, "6 - Material emergencial")

                Case enTipoPedido.eRegularizacao
                    AdicionarNaLista(0, "0 - Material regular")

                    AdicionarNaLista(4, "4 - Material contrato")

                    AdicionarNaLista(6, "6 - Material emergencial")
                    AdicionarNaLista(9, "9 - Material regularização")
                    AdicionarNaLista(10, "10 - Material complemento")

                Case enTipoPedido.eComplemento
                    AdicionarNaLista(0, "0 - Material regular")

                    AdicionarNaLista(4, "4 - Material contrato")

                    AdicionarNaLista(6, "6 - Material emergencial")
                    AdicionarNaLista(9, "9 - Material regularização")
                    AdicionarNaLista(10, "10 - Material complemento")

            End Select

        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Pairs the numeric type with the label text shown for it.
    ''' </summary>
    Private Sub AdicionarNaLista(valor As Integer, opcao As String)
        Try
            _listaOpcaoTipoPedido.Add(New TipoOpcoesInfo() With {.indice = valor, .opcao = opcao})
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function AlterarTipoPedido(novoTipo As Integer) As Comp.ResultadoExecucao
        Dim oGerCotacao As New Comp.GerCotacao()
        Dim oRetorno As New Comp.ResultadoExecucao
        Dim listaNovaPedidosInfo As New List(Of Repositorio.PedidosInfo)
        Dim listaItensPedidosTempInfo As New List(Of Repositorio.ItensCot_tempInfo)
        ' The grouping key is a value tuple, compared component by component, so items with equal
        ' company, work and order fall into one group.
        Dim listaPedidosAgrupadosPorPedido As List(Of IGrouping(Of (Short, String, Integer), DadosPedido)) = New List(Of IGrouping(Of (Short, String, Integer), DadosPedido))
        Dim oGerItensPedidos As New Comp.GerItensPedidos
        Dim erro As Boolean
        Dim sb As New Text.StringBuilder
        Dim novoPedido As Integer

        Try
            pedidoInfoAlterar = New Repositorio.PedidosInfo

            listaPedidosAgrupadosPorPedido = _listaDadosPedidos.GroupBy(Function(x) (x.codigoEmpresa, x.codigoObra, x.codigoPedido)).ToList
    
            For Each grupoPorCodigoPedido In listaPedidosAgrupadosPorPedido
                ' Loads every item the order currently has, not only the queued ones, so the
                ' selection can be compared with the whole order.
                listaItensPedidosTempInfo = oGerItensPedidos.ConsultarTodosItensDePedidoPorPedido(grupoPorCodigoPedido.First.codigoEmpresa, grupoPorCodigoPedido.First.codigoObra, grupoPorCodigoPedido.First.codigoPedido).GetToList(Of Repositorio.ItensCot_tempInfo)()

                ' True when each of the order's items matches a queued entry on company, work,
                ' order, input and item, that is, the whole order was chosen; an order with no
                ' items also gives True. Example: an order with items 1 and 2 where only item 1 is
                ' queued gives False, which leads to the split path below.
                erro = listaItensPedidosTempInfo.All(Function(x) grupoPorCodigoPedido.ToList().FindIndex(Function(w) x.Empresa_temp = w.codigoEmpresa _
                                                                                                                      And x.Obra_temp = w.codigoObra _
                                                                                                                      And x.NumPedido_temp = w.codigoPedido _
                                                                                                                      And x.Insumo_temp = w.codigoInsumo _
                                                                                                                      And x.ItemPed_Temp = w.itemPedido) <> -1)

                ' Loaded per group, so the change paths below act on this group's order.
                repoPedido = oGerCotacao.ConsultarPedidoPorChave(grupoPorCodigoPedido.First.codigoEmpresa, grupoPorCodigoPedido.First.codigoObra, grupoPorCodigoPedido.First.codigoPedido)

                pedidoInfoAlterar = repoPedido.GetInfoData()
                ' Must be set here, before VerificarAlteracaoTipoEmergencial and the two change
                ' paths read it.
                _novoTipoPedido = novoTipo

                For Each itemPedido In grupoPorCodigoPedido.ToList()

                    Dim validacaoPedido As New ValidacaoPedido(pedidoInfoAlterar, itemPedido.usuario, novoTipo, itemPedido.itemPedido, itemPedido.codigoInsumo)
                    ' The first failing item returns its result at once; groups handled earlier in
                    ' the loop keep the changes already saved.
                    oRetorno = validacaoPedido.ValidarAlterarTipoDoPedido()

                    If Not oRetorno.Sucesso Then
                        Return oRetorno
                    End If

                Next

                ' A partial selection with the emergency type on either side becomes a new order;
                ' any other case changes the whole order's type in place.
                If VerificarAlteracaoTipoEmergencial() And Not erro Then

                    oRetorno = GerarNovoPedido(grupoPorCodigoPedido.ToList())

                    If Not oRetorno.Sucesso Then
                        Return oRetorno
                    End If

                    ' Only messages from new orders are collected; in-place changes add nothing to
                    ' the returned text.
                    sb.AppendLine(oRetorno.Mensagem)
                    sb.AppendLine(" ")

                Else
                    AlterarItemPedido(grupoPorCodigoPedido.ToList())
                End If


            Next

            ' Keeps the last result's status but replaces its text with the collected messages;
            ' with no queued items the result is a fresh ResultadoExecucao.
            oRetorno.LimparMensagem()
            oRetorno.Mensagem = sb.ToString()
            Return oRetorno

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Reads pedidoInfoAlterar and _novoTipoPedido, so it only reflects the current group after
    ''' AlterarTipoPedido has set both. Returns True when either the current or the new type is 6.
    ''' </summary>
    Function VerificarAlteracaoTipoEmergencial() As Boolean
        Try
            If pedidoInfoAlterar.Tipo_ped = enTipoPedido.eEmergencial Then
                Return True
            End If

            If _novoTipoPedido = enTipoPedido.eEmergencial Then
                Return True
            End If

            Return False

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Labels used in the change messages; numbers without a case (2, 5, 7, 8 and any other) give
    ''' an empty string.
    ''' </summary>
    Private Function RetornaTipoPedido(Tipo As Integer) As String

        Try
            Select Case Tipo
                Case enTipoPedido.eAdiantamento
                    Return "Adiantamento"
                Case enTipoPedido.eContratoMaterial
                    Return "Contrato de manterial"

                Case enTipoPedido.eEmergencial
                    Return "Emergencial"
                Case enTipoPedido.eMaterial
                    Return "Material"
                Case enTipoPedido.ePatrimonio
                    Return "Patrimônio"
                Case enTipoPedido.eRegularizacao
                    Return "Regularização"
                Case enTipoPedido.eComplemento
                    Return "Complemento"

                Case Else
                    Return ""
            End Select


        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Receives one order's group; every key used comes from its first entry, since all entries
    ''' share company, work and order.
    ''' </summary>
    Private Sub AlterarItemPedido(listaDadosPedidos As List(Of DadosPedido))
        Dim oGerEmpresas As Comp.GerEmpresas = New Comp.GerEmpresas
        Dim oGerObras As Comp.GerObras = New Comp.GerObras
        Dim oRetorno As New Comp.ResultadoExecucao
        Dim nomeEmpresa As String

        Try

            ' Switching to contract material deletes the order's ItemPedSi rows, whether or not a
            ' contract link exists.
            If _novoTipoPedido = enTipoPedido.eContratoMaterial Then
                oGerPedidos.ExlcuirItemPedSiPorEmpresaObraPedido(listaDadosPedidos.First.codigoEmpresa, listaDadosPedidos.First.codigoObra, listaDadosPedidos.First.codigoPedido)

            End If

            ' The contract link is removed only when the order has one and the new type is 0, 4 or
            ' 6; CByte accepts the type because every enum value fits in a byte.
            If oGerPedidos.VerificarVinculoPedidoComContrato(listaDadosPedidos.First.codigoEmpresa, listaDadosPedidos.First.codigoObra, listaDadosPedidos.First.codigoPedido) And (New Byte() {0, 4, 6}).Contains(CByte(_novoTipoPedido)) Then
                oGerPedidos.RetirarVinculoDeContratoDoPedido(listaDadosPedidos.First.codigoEmpresa, listaDadosPedidos.First.codigoObra, listaDadosPedidos.First.codigoPedido)

                ' Material also unlinks the items from the contract; contract material repeats the
                ' ItemPedSi delete.
                Select Case _novoTipoPedido

                    Case enTipoPedido.eMaterial
                        oGerPedidos.RetirarVinculoDeContratoDosItensPedido(listaDadosPedidos.First.codigoEmpresa, listaDadosPedidos.First.codigoObra, listaDadosPedidos.First.codigoPedido)


                    Case enTipoPedido.eContratoMaterial
                        oGerPedidos.ExlcuirItemPedSiPorEmpresaObraPedido(listaDadosPedidos.First.codigoEmpresa, listaDadosPedidos.First.codigoObra, listaDadosPedidos.First.codigoPedido)

                End Select

            End If

            nomeEmpresa = String.Format("Empresa : {0} - {1} ", listaDadosPedidos.First.codigoEmpresa, oGerEmpresas.ConsultarEmpresaChave(listaDadosPedidos.First.codigoEmpresa).Desc_emp) & vbNewLine &
                         String.Format("Obra    : {0} - {1}", listaDadosPedidos.First.codigoObra, oGerObras.ConsultarObraPorChave(listaDadosPedidos.First.codigoEmpresa, listaDadosPedidos.First.codigoObra).Descr_obr) & vbNewLine

            ' Built before Tipo_ped is overwritten below, so the first pair shows the old type,
            ' e.g. "de 0 - Material ... para o novo tipo 6 - Emergencial".
            Dim mensagem As String = String.Format("Alteração do tipo de pedido de {0} - {1} ", pedidoInfoAlterar.GetValueColumn("Tipo_ped"), RetornaTipoPedido(pedidoInfoAlterar.GetValueColumn("Tipo_ped"))) & vbNewLine &
                                     String.Format("para o novo tipo {0} - {1}.", _novoTipoPedido, RetornaTipoPedido(_novoTipoPedido)) & vbNewLine &
                                    nomeEmpresa

            ' Example: order 123 in work "ob01" gives "PEDIDO 123-OB01"; GerarNovoPedido and
            ' GravarComentarioObservacaoPedido use the same format, so their comments attach to
            ' the same order.
            Dim chaveAnexo As String = UCase(String.Format("PEDIDO {0}-{1}", Trim(listaDadosPedidos.First.codigoPedido), Trim(listaDadosPedidos.First.codigoObra)))

            GravarComentario(listaDadosPedidos.First.codigoEmpresa, listaDadosPedidos.First.usuario, chaveAnexo, mensagem)

            ' Set once the comment is recorded; the new type is then stored and the record saved
            ' through the repository loaded in AlterarTipoPedido.
            pedidoInfoAlterar.Anexos_ped = 1
            pedidoInfoAlterar.Tipo_ped = _novoTipoPedido

            repoPedido.Alter(pedidoInfoAlterar)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Moves the chosen items into a new order of type _novoTipoPedido. Relies on pedidoInfoAlterar
    ''' for decimal places and the old type, so AlterarTipoPedido must load it first.
    ''' </summary>
    Public Function GerarNovoPedido(listaDadosPedidos As List(Of DadosPedido)) As Comp.ResultadoExecucao
        Dim oGerCotacao As New Comp.GerCotacao()
        Dim oGerItensPedidos As New Comp.GerItensPedidos()
        Dim listaIntencSuprimentosInfo As New List(Of Repositorio.IntencSuprimentosInfo)
        Dim oGerAprovacoes As New Comp.GerAprovacao
        Dim oRetorno As New Comp.ResultadoExecucao()
        Dim oGerItensSimuladosConf As New Comp.GerItensSimuladosConf()
        Dim numeroNovoPedido As New Comp.GerPedidos.InfoPedido()
        Dim listaItensTemp As New List(Of Repositorio.ItensCot_tempInfo)
        Dim listaDeItensTemp_Info As New List(Of Comp.GerItensCotacao.InfoItensCot_temp)
        Dim listaDeItensSI_info As New List(Of Repositorio.ItemPedSIInfo)
        Dim listaItensPedidosTempInfo As New List(Of Repositorio.ItensCot_tempInfo)
        Dim listaDeItemSiInfo As New Repositorio.ItemPedSI
        Dim oGerItemPedidos As New Comp.GerItensPedidos()
        Dim aprovacoesPedMatInfo As New Repositorio.AprovacaoPedMat
        Dim listaDeAprovacaoPedMatInfo As New List(Of Repositorio.AprovacaoPedMatInfo)
        Dim oGerCotacao2 As New Comp.GerCotacao()
        Dim tempIndex As Short
        Dim cotacao As New Comp.ResultadoExecucao()
        Dim nomeEmpresa As String
        Dim chaveAnexo As String
        Dim mensagem As String
        Dim oGerEmpresas As Comp.GerEmpresas = New Comp.GerEmpresas
        Dim oGerObras As Comp.GerObras = New Comp.GerObras
        ' Kept so each moved item can be pointed back at the original order before it is deleted
        ' there.
        Dim numeroPedidoTemp As Integer = listaDadosPedidos.First.codigoPedido

        Try
            ' Selection filter of input and item pairs; e.g. items ("A1", 2) and ("B7", 5) give
            ' "A1|2,B7|5".
            Dim param As String = String.Join(",", listaDadosPedidos.Select(Function(x) x.codigoInsumo & "|" & x.itemPedido).ToArray)

            listaItensPedidosTempInfo = oGerItensPedidos.ConsultarItensPedidoPorListaInsumo(listaDadosPedidos.First.codigoEmpresa, listaDadosPedidos.First.codigoObra, listaDadosPedidos.First.codigoPedido, param).GetToList(Of Repositorio.ItensCot_tempInfo)()
            ' The new header copies the original order's quantity and price decimal places and
            ' takes the new type; First throws if the query returned no items.
            numeroNovoPedido.Pedido = oGerItensSimuladosConf.MontarPedidoParaSerInserido(listaItensPedidosTempInfo.First.Empresa_temp, listaItensPedidosTempInfo.First.Obra_temp, pedidoInfoAlterar.CasaDecQtde_Ped, pedidoInfoAlterar.CasaDecPreco_Ped, listaDadosPedidos.First.usuario, _novoTipoPedido)

            'Alimentar a lista de item si conforme o pedido .
            For Each itemPedido In listaItensPedidosTempInfo
                ' For each item, its SI links and approvals are read from the original order and
                ' rebuilt with the item's number for insertion.
                listaDeItemSiInfo = oGerItensSimuladosConf.ConsultarSiDoItemDePedidoPorCompra(listaItensPedidosTempInfo.First.Empresa_temp(), itemPedido.Obra_temp, itemPedido.Insumo_temp, itemPedido.NumPedido_temp)
                listaDeItensSI_info.AddRange(oGerItensSimuladosConf.MontarListaDeSiItemCompraParaSerInserido(listaDeItemSiInfo, itemPedido.QtdeCot_temp, itemPedido.Qtde_temp, itemPedido.ItemPed_Temp))


                aprovacoesPedMatInfo = oGerItensSimuladosConf.ConsultarAprovacaoPorItemDePedido(listaItensPedidosTempInfo.First.Empresa_temp(), itemPedido.Obra_temp, itemPedido.Insumo_temp, itemPedido.NumPedido_temp)
                listaDeAprovacaoPedMatInfo.AddRange(oGerItensSimuladosConf.MontarListaDeAprovacoesItemCompraParaSerInserido(aprovacoesPedMatInfo, itemPedido.ItemPed_Temp))

            Next

            tempIndex = 0
            listaItensTemp.AddRange(listaItensPedidosTempInfo)

            ' Each copied item is wrapped together with the type of the new order header.
            listaDeItensTemp_Info = listaItensTemp.Select(Function(item) New Comp.GerItensCotacao.InfoItensCot_temp() With {.ItensCotTemp = item, .tipoPedido = numeroNovoPedido.Pedido.Tipo_ped}).ToList()

            For Each regItensCotTemp In listaDeItensTemp_Info
                ' Copied items start with an attachment count of 0.
                regItensCotTemp.ItensCotTemp.Anexos_temp = 0
                oGerCotacao.AdicionarListaItemPed(regItensCotTemp)
            Next

            'Adicionando os itens vinculos
            oGerCotacao.adicionarListaItemVinculosRange(listaDeItensSI_info)
            ' Returns the new order's number; zero means nothing was inserted.
            tempIndex = oGerCotacao.InserirPedidoDeCompra(numeroNovoPedido, cotacao.Mensagem, "", False, Nothing)

            ' A Short compared with Nothing tests for 0; in that case the original items are left
            ' untouched and the cotacao result is returned.
            If tempIndex = Nothing Then
                Return cotacao
            End If

            ' Runs only after the new order exists; each item's order number is reset to the
            ' original before it is deleted from that order.
            For Each item In listaItensPedidosTempInfo
                item.NumPedido_temp = numeroPedidoTemp
                oGerItemPedidos.ExcluirDadosItemPedMat(item, listaDadosPedidos.First.usuario)
            Next

            nomeEmpresa = String.Format("Empresa : {0} - {1} ", listaDadosPedidos.First.codigoEmpresa, oGerEmpresas.ConsultarEmpresaChave(listaDadosPedidos.First.codigoEmpresa).Desc_emp) & vbNewLine &
                         String.Format("Obra    : {0} - {1}", listaDadosPedidos.First.codigoObra, oGerObras.ConsultarObraPorChave(listaDadosPedidos.First.codigoEmpresa, listaDadosPedidos.First.codigoObra).Descr_obr) & vbNewLine

            mensagem = String.Format("Alteração do tipo de pedido de {0} - {1} ", pedidoInfoAlterar.GetValueColumn("Tipo_ped"), RetornaTipoPedido(pedidoInfoAlterar.GetValueColumn("Tipo_ped"))) & vbNewLine &
                                     String.Format("para o novo tipo {0} - {1} do pedido {2} gerou o novo pedido {3} .", _novoTipoPedido, RetornaTipoPedido(_novoTipoPedido), listaDadosPedidos.First.codigoPedido, tempIndex) & vbNewLine &
                                     nomeEmpresa

            ' The same message is recorded under the original order's key and under the new
            ' order's key.
            chaveAnexo = UCase(String.Format("PEDIDO {0}-{1}", Trim(listaDadosPedidos.First.codigoPedido), Trim(listaDadosPedidos.First.codigoObra)))
            GravarComentario(listaDadosPedidos.First.codigoEmpresa, listaDadosPedidos.First.usuario, chaveAnexo, mensagem)
            chaveAnexo = UCase(String.Format("PEDIDO {0}-{1}", Trim(tempIndex), Trim(listaDadosPedidos.First.codigoObra)))
            GravarComentario(listaDadosPedidos.First.codigoEmpresa, listaDadosPedidos.First.usuario, chaveAnexo, mensagem)

            oRetorno.Mensagem = mensagem
            oRetorno.Sucesso = True
            Return oRetorno

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Row count of ItensCot_temp for the first queued order only.
    ''' </summary>
    Private Function RetornarNumeroItensPedido() As Integer
        Dim oItensCotTemp As New Repositorio.ItensCot_temp()
        Try
            oItensCotTemp.ConsultarItensCotTemp(_listaDadosPedidos.First.codigoEmpresa, _listaDadosPedidos.First.codigoObra, _listaDadosPedidos.First.codigoPedido)
            Return oItensCotTemp.RowCount
        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Inserts a linked comment stamped with the current time, then refreshes the comment links for
    ''' that key; both calls use the same company.
    ''' </summary>
    Public Sub GravarComentario(empresa As Short, usuario As String, chaveAnexo As String, mensagemAnexo As String)

        Dim oGerAnexo As New Comp.GerAnexo()

        Try

            oGerAnexo.InserirComentario(Comp.GerAnexo.TipoComentario.Vinculado, chaveAnexo, mensagemAnexo, Date.Now,
                                        usuario, empresa, Nothing, Comp.GerAnexo.TipoSelecaoComentario.Todos, Nothing)

            oGerAnexo.AtualizarVinculos(Comp.GerAnexo.TipoAnexo.Comentario, chaveAnexo, empresa, True)

        Catch ex As Exception
            Throw

        End Try

    End Sub

    Public Sub GravarComentarioObservacaoPedido(mensagemAnterior As String, mensagemAtual As String, empresa As Short, obra As String, codigoPedido As Integer)
        Dim oGerAnexo As New Comp.GerAnexo()
        Dim msgComentario As String = ""

        ' Compared after trimming, so whitespace-only changes record nothing; Trim is called on
        ' both texts, so neither may be Nothing.
        If mensagemAnterior.Trim.Equals(mensagemAtual.Trim) Then
            Return
        End If

        ' Same key format as the type-change comments, so this note lands on the same order.
        Dim chaveAnexo As String = UCase(String.Format("PEDIDO {0}-{1}", codigoPedido.ToString.Trim, obra.Trim()))

        Try
            msgComentario += "Alteração da observação do pedido" & vbNewLine
            ' Empty texts are replaced with placeholder wording so the note always shows both
            ' sides.
            msgComentario += String.Format("Observação anterior: {0}", If(String.IsNullOrEmpty(mensagemAnterior), "Não havia comentário no pedido", mensagemAnterior)) & vbNewLine & vbNewLine
            msgComentario += String.Format("Observação atual: {0}", If(String.IsNullOrEmpty(mensagemAtual), "Nenhum", mensagemAtual))

            ' The author comes from the security context, not from a parameter.
            oGerAnexo.InserirComentario(Comp.GerAnexo.TipoComentario.Vinculado, chaveAnexo, msgComentario, Date.Now,
                                        Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, empresa, Nothing, Comp.GerAnexo.TipoSelecaoComentario.Todos, Nothing)

            oGerAnexo.AtualizarVinculos(Comp.GerAnexo.TipoAnexo.Comentario, chaveAnexo, empresa, True)

        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' One queued item: the company, work and order keys drive the grouping, and the input and item
    ''' number match it against the order's items.
    ''' </summary>
    Public Class DadosPedido
        Private _codigoEmpresa As Short
        Private _codigoObra As String
        Private _codigoPedido As Integer
        Private _usuario As String
        Private _codigoInsumo As String
        Private _itemPedido As Integer

        Property codigoEmpresa As Short
            Get
                Return _codigoEmpresa
            End Get
            Set(value As Short)
                _codigoEmpresa = value
            End Set
        End Property

        Property codigoObra As String
            Get
                Return _codigoObra
            End Get
            Set(value As String)
                _codigoObra = value
            End Set
        End Property

        Property codigoPedido As Integer
            Get
                Return _codigoPedido
            End Get
            Set(value As Integer)
                _codigoPedido = value
            End Set
        End Property

        Property usuario As String
            Get
                Return _usuario
            End Get
            Set(value As String)
                _usuario = value
            End Set
        End Property
        Property codigoInsumo As String
            Get
                Return _codigoInsumo
            End Get
            Set(value As String)
                _codigoInsumo = value
            End Set
        End Property

        ''' <summary>
        ''' Exposed as String over an Integer field, so the value converts on each get and set;
        ''' setting a non-numeric string fails.
        ''' </summary>
        Property itemPedido As String
            Get
                Return _itemPedido
            End Get
            Set(value As String)
                _itemPedido = value
            End Set
        End Property

    End Class

#Region "Enumeradores"

    ''' <summary>
    ''' Implicit values 0 to 7, then 9 and 10 with 8 unused; these numbers are the option indices
    ''' and the values stored in Tipo_ped.
    ''' </summary>
    Public Enum enTipoPedido
        eMaterial
        eAdiantamento
        eServico
        ePatrimonio
        eContratoMaterial
        eFrete
        eEmergencial
        eManutPatrimonio
        eRegularizacao = 9
        eComplemento = 10

    End Enum


#End Region

End Class
End Namespace
