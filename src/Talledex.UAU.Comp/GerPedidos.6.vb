' Splits SI needs across purchase-order items and then checks them against planning, working in
' place on a shared list of SiPendente.VinculoSiPedido links.
' CalcularQuantidadeSiNecessariaTotalPedidos groups the links by order-item insumo and by SI
' month, insumo, service, item, contract and product. For each link it writes the group's total
' needed quantity and the link's percentage share. CalcularQuantidadeSiDisponivelTotalPL reads
' that total back from each link, so it depends on the first method having run. It converts the
' total to the insumo's unit, checks it with GerPlanejamento.VerificarPlPendente, flags each link
' and returns the lines whose planning is insufficient.
Imports System.Data.Odbc
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Contracts
Imports System.Math

Partial Public Class GerPedidos

    ''' <summary>
    ''' Returns one ItemPedSIInfo per group only when siVerba is True; the totals and percentages
    ''' are written into the list entries whether or not siVerba is set.
    ''' </summary>
    Public Function CalcularQuantidadeSiNecessariaTotalPedidos(CodigoEmpresa As Short, CodigoObra As String,
                ByRef listaVinculoSiPedido As List(Of SiPendente.VinculoSiPedido), ByVal siVerba As Boolean) As List(Of ItemPedSIInfo)

        Dim listaVinculoSiPedidoPedidos As New List(Of ItemPedSIInfo)()

        Try

            ' A Nothing or empty list returns the empty result and leaves the links unchanged.
            If (Not IsNothing(listaVinculoSiPedido)) AndAlso
                listaVinculoSiPedido.Count > 0 Then

                ' Links without an InsumoItemPedido form no group. Sum adds
                ' QuantidadeSiNecessariaItemPedido per key, so two links of 30 and 10 with the
                ' same key give a group Sum of 40. Each group is typed as Object, so its members
                ' are resolved late-bound by name.
                For Each conjuntoItemPedido As Object In
                     From vinculoSiPedido In listaVinculoSiPedido
                         Where vinculoSiPedido.InsumoItemPedido IsNot Nothing
                              Group vinculoSiPedido By vinculoSiPedido.InsumoItemPedido,
                                                        vinculoSiPedido.MesSi,
                                                        vinculoSiPedido.InsumoSi,
                                                        vinculoSiPedido.ServicoSi,
                                                        vinculoSiPedido.ItemSi,
                                                        vinculoSiPedido.ContratoSi,
                                                        vinculoSiPedido.ProdutoSi
                                                  Into g = Group,
                                                       Sum(vinculoSiPedido.QuantidadeSiNecessariaItemPedido)


                    Dim _ItemPed As ItemPedSIInfo

                    If siVerba = True Then

                        ' A new ItemPedSIInfo is built per group, so each returned row carries the
                        ' summed quantity of all links that share the key.
                        _ItemPed = New ItemPedSIInfo

                        _ItemPed.Empresa_pedsi = CodigoEmpresa
                        _ItemPed.Obra_pedsi = CodigoObra
                        _ItemPed.Insumo_pedsi = conjuntoItemPedido.InsumoItemPedido
                        _ItemPed.Contrato_pedsi = conjuntoItemPedido.ContratoSi
                        _ItemPed.Produto_pedsi = conjuntoItemPedido.ProdutoSi
                        _ItemPed.Servico_pedsi = conjuntoItemPedido.ServicoSi
                        _ItemPed.Item_pedsi = conjuntoItemPedido.ItemSi
                        _ItemPed.PlMes_pedsi = conjuntoItemPedido.MesSi
                        _ItemPed.InsVinc_pedsi = conjuntoItemPedido.InsumoSi
                        _ItemPed.Qtde_pedsi = conjuntoItemPedido.Sum

                        ' ITEM DE PEDIDO AGRUPADO COM O VALOR REAL DE SI QUE ELE SE UTILIZA
                        listaVinculoSiPedidoPedidos.Add(_ItemPed)

                    End If

                    Dim percentualQuantidadeSiNecessariaItemPedidoTotal As Decimal
                    Dim percentualDiferencaArredondamento As Decimal

                    ' IDENTIFICANDO OS SIS QUE SE UTILIZAM DESSE ITEM DE PEDIDO PARA FAZER O RATEIO
                    Dim _sisRateio As IEnumerable(Of SiPendente.VinculoSiPedido) = From Sis In listaVinculoSiPedido
                                                     Where Sis.InsumoSi = conjuntoItemPedido.InsumoSi AndAlso
                                                         Sis.MesSi = conjuntoItemPedido.MesSi AndAlso
                                                         Sis.InsumoItemPedido = conjuntoItemPedido.InsumoItemPedido AndAlso
                                                         Sis.ServicoSi = conjuntoItemPedido.ServicoSi AndAlso
                                                         Sis.ItemSi = conjuntoItemPedido.ItemSi AndAlso
                                                         Sis.ContratoSi = conjuntoItemPedido.ContratoSi AndAlso
                                                         Sis.ProdutoSi = conjuntoItemPedido.ProdutoSi
                                                     Select Sis

                    ' _sisRateio is a deferred query over the same list, so it is evaluated again
                    ' here, in the Aggregate and in Last(), and yields the matching links in list
                    ' order each time.
                    For Each _sis As SiPendente.VinculoSiPedido In _sisRateio

                        ' Every link in the group receives the same group total, which the
                        ' planning check later reads as the quantity to verify.
                        _sis.QuantidadeSiNecessariaTotalPedidos = conjuntoItemPedido.Sum

                        If _sis.QuantidadeSiNecessariaTotalPedidos > 0 Then
                            ' Percentage share rounded to two places; with links of 30 and 10 out
                            ' of 40, the shares are 75.00 and 25.00.
                            _sis.PercentualQuantidadeSiNecessariaItemPedido = Round((_sis.QuantidadeSiNecessariaItemPedido / _sis.QuantidadeSiNecessariaTotalPedidos) * 100, 2)
                        Else
                            ' A zero or negative total would make the division meaningless, so the
                            ' share is set to 0 instead.
                            _sis.PercentualQuantidadeSiNecessariaItemPedido = 0
                        End If

                    Next

                    '' PEGANDO A QUESTAO DOS ARREDONDAMENTOS
                    '' ISSO PODE ALTERAR SE CALCULAR PELO SISTEMA FEITO EM VB 6
                    ''DefinindoItens Que ira receber a diferença para que o percentual de rateio esteja sempre 100%
                    percentualQuantidadeSiNecessariaItemPedidoTotal = Aggregate Item In _sisRateio Into Sum(Item.PercentualQuantidadeSiNecessariaItemPedido)

                    ' Rounding can leave the shares off 100; three links of 1 each out of 3 give
                    ' 33.33 each, sum 99.99, so the last link gets 0.01 and becomes 33.34. With a
                    ' zero total every share is 0, and the last link receives the full 100.
                    If percentualQuantidadeSiNecessariaItemPedidoTotal <> 100 Then

                        percentualDiferencaArredondamento = 100 - percentualQuantidadeSiNecessariaItemPedidoTotal

                        Dim _sisRateio1 As SiPendente.VinculoSiPedido = _sisRateio.Last()

                        _sisRateio1.PercentualQuantidadeSiNecessariaItemPedido += percentualDiferencaArredondamento

                    End If

                Next

            End If

            Return listaVinculoSiPedidoPedidos

        Catch ex As Exception

            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Walks the links in sorted order and checks each link's total needed quantity, converted to
    ''' the insumo unit, against the planning. It sets IndicadorPlanejamentoSiDisponivelInsuficiente
    ''' and QuantidadeSiDisponivelTotalPL on every link and returns only the lines found
    ''' insufficient.
    ''' </summary>
    Public Function CalcularQuantidadeSiDisponivelTotalPL(CodigoEmpresa As Short,
                CodigoObra As String,
                listaVinculoSiPedidoComQuantidadeNecessarias As List(Of SiPendente.VinculoSiPedido)) As List(Of SiPendente.ItemPlanejamentoInsuficiente)

        Dim Pl As New GerPlanejamento

        Dim objGerObras As New GerObras

        Dim conUtilizaFis As Boolean

        ' Reset to 0 before each planning check; whatever value it holds after the call is stored
        ' on the link and placed in the insufficient-line record.
        Dim conQuantidadeSiDisponivelTotal As Double

        Dim valorDisponivel As String = ""

        Dim listaSolicitacaoInsuficiente As New List(Of SiPendente.ItemPlanejamentoInsuficiente)

        Dim objSolicitacaoInsuficiente As SiPendente.ItemPlanejamentoInsuficiente

        Dim objGerConversaoUnid As New GerConversaoUnid
        Dim Insu As New Repositorio.Insumos
        Dim UnidIns As String = ""
        Dim QtdeSiNecessariaTotalPlRot As Decimal
        Dim WQtdeDec As String
        Dim vMensDisp As String = ""
        Dim vConvBSemEx As Boolean = True
        Dim vConvSemCas As Boolean = True
        Dim objResultadoExecucao As ResultadoExecucao
        Dim consultaWQtdeDec As New GerConfiguracoesUAU

        ' conQuantidadeSiDisponivelTotalArred and vinculoSiPedidoFisicoTotal are passed to every
        ' planning check, so across links they carry one shared running state when the obra uses
        ' físico.
        Dim conQuantidadeSiDisponivelTotalArred As Double = 0

        ' It stays Nothing when the obra does not use físico.
        Dim vinculoSiPedidoFisicoTotal As SiPendente.VinculoSiPedido = Nothing

        Try

            ' Decimal places come from the general configuration key WQtdeCasasDec (first row,
            ' Valor_cfg). The same value drives both the unit conversion and the rounding below.
            WQtdeDec = consultaWQtdeDec.ConsultarConfigGeraisPorChave("ConfGeral", "WQtdeCasasDec").GetDataSet.Tables(0).Rows(0).Item("Valor_cfg")

            'Consultando se a obra utiliza fisico
            conUtilizaFis = objGerObras.ConsultarObraChave(CodigoEmpresa, CodigoObra).TipoUtilFis_Obr

            If (Not IsNothing(listaVinculoSiPedidoComQuantidadeNecessarias)) AndAlso
                listaVinculoSiPedidoComQuantidadeNecessarias.Count > 0 Then

                If conUtilizaFis = True Then

                    ' Created once, before the loop, so all links in this call feed the same
                    ' físico total, which starts at zero.
                    vinculoSiPedidoFisicoTotal = New SiPendente.VinculoSiPedido()

                    vinculoSiPedidoFisicoTotal.QuantidadeSiNecessariaTotalPedidos = 0

                    conQuantidadeSiDisponivelTotalArred = 0

                End If

                ' The ordering sets the sequence in which the shared físico state is built up:
                ' product, contract, item, service, insumo, then month.
                For Each _Sis As Object In From I In listaVinculoSiPedidoComQuantidadeNecessarias Order By
                                 I.ProdutoSi, I.ContratoSi, I.ItemSi, I.ServicoSi, I.InsumoSi, I.MesSi

                    conQuantidadeSiDisponivelTotal = 0

                    ' COLETAR A UNIDADE DO INSUMO SI COM O VALOR DISPONIVEL PARA CONVERTER

                    Insu = New Repositorio.Insumos

                    ' Loads the insumo row for this empresa and obra to get its unit. When no row
                    ' is found, UnidIns is left as it was before this link.
                    Insu.LoadByPrimaryKey(_Sis.InsumoSi, CodigoEmpresa, CodigoObra)

                    If Insu.RowCount > 0 Then

                        UnidIns = Insu.Unid_ins

                    End If

                    ' Cleared per link so the planning check fills it only for the current line.
                    valorDisponivel = ""

                    objResultadoExecucao = New ResultadoExecucao()

                    objResultadoExecucao.Sucesso = True
                    objResultadoExecucao.Continua = True

                    ' Converts the group total from the SI unit to the insumo unit, with the
                    ' converted quantity read afterwards from QtdeSiNecessariaTotalPlRot. When
                    ' conversion fails, vMensDisp holds the message recorded on
                    ' objResultadoExecucao.
                    If Not objGerConversaoUnid.Converter(0,
                                                         MetodosGerais.Dec(_Sis.QuantidadeSiNecessariaTotalPedidos),
                                                         QtdeSiNecessariaTotalPlRot,
                                                         _Sis.UnididadeSi,
                                                         UnidIns,
                                                         WQtdeDec,
                                                         vConvBSemEx,
                                                         vConvSemCas,
                                                         vMensDisp,
                                                         "") Then

                        objResultadoExecucao.Sucesso = False
                        objResultadoExecucao.Continua = False

                        objResultadoExecucao.AddMensagem(vMensDisp)

                    End If

                    ' FormatNumber rounds to WQtdeDec places and yields text that is converted
                    ' back to Decimal; with WQtdeDec "2", 12.3456 becomes 12.35.
                    QtdeSiNecessariaTotalPlRot = FormatNumber(QtdeSiNecessariaTotalPlRot, Val(WQtdeDec))

                    ' The SI month goes to the planning check as pt-BR date text along with the
                    ' full SI key. A False result means the planning does not cover the converted
                    ' quantity.
                    If Not Pl.VerificarPlPendente(CodigoEmpresa,
                                                  CodigoObra,
                                                  ConversaoDatas.ConverterDataEmTexto(_Sis.MesSi, "pt-BR"),
                                                  _Sis.ServicoSi,
                                                  _Sis.InsumoSi,
                                                  _Sis.ItemSi,
                                                  _Sis.ContratoSi,
                                                  _Sis.ProdutoSi,
                                                  QtdeSiNecessariaTotalPlRot,
                                                  valorDisponivel,
                                                  False,
                                                  vinculoSiPedidoFisicoTotal,
                                                  conQuantidadeSiDisponivelTotalArred,
                                                  conUtilizaFis,
                                                  conQuantidadeSiDisponivelTotal) Then

                        ' The record carries the converted need, the available quantity and the
                        ' text in valorDisponivel, which the planning check may have filled.
                        objSolicitacaoInsuficiente = New SiPendente.ItemPlanejamentoInsuficiente(_Sis.InsumoSi,
                                                            _Sis.DescInsumoSi,
                                                            0,
                                                            0,
                                                            QtdeSiNecessariaTotalPlRot,
                                                            conQuantidadeSiDisponivelTotal,
                                                            0,
                                                            0,
                                                            _Sis.ServicoSi,
                                                            _Sis.DescServicoSi,
                                                            _Sis.ItemSi,
                                                            _Sis.ProdutoSi,
                                                            _Sis.ContratoSi,
                                                            _Sis.MesSi,
                                                            valorDisponivel,
                                                            1)

                        listaSolicitacaoInsuficiente.Add(objSolicitacaoInsuficiente)

                        _Sis.IndicadorPlanejamentoSiDisponivelInsuficiente = 1

                    Else
                        _Sis.IndicadorPlanejamentoSiDisponivelInsuficiente = 0
                    End If

                    ' Stored whether or not the line was found insufficient, so every link ends
                    ' with its available quantity.
                    _Sis.QuantidadeSiDisponivelTotalPL = conQuantidadeSiDisponivelTotal

                Next

            End If

            ' Empty when every line is covered or when the input list is Nothing or empty.
            Return listaSolicitacaoInsuficiente

        Catch ex As Exception

            Throw ex

        End Try

    End Function

End Class
