Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.DirectoryServices.AccountManagement
Imports System.Security.Cryptography
Imports Talledex.UAU.Comp.SiPendente
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAU.Dal.Interfaces
Imports UAU.Dal.Contracts
Imports Talledex.UAU.Comp.OrcamentoControleFisico
Imports Talledex.UAU.Comp.AcordoCorporativo
Imports System.Web
Imports UAU.Utils.Excel.Layouts

Partial Public Class GerCotacao
	Inherits _GerCotacao

#Region "Pedido de Compra"

	''' <summary>
	''' Insere o pedido de compra e os itens do pedido
	''' </summary>
	''' <param name="InfoPed"></param>
	''' <returns></returns>
	''' <remarks>
	''' O metodo não previa o enviso dos itens do pedido, motivo pelo qual o mesmo teve que ser alterado. A variável ListaItemPed foi colocada no _GerCotacao.vb, mas em produção não está disponível.
	''' A alteração basica foi atribuir o objeto ListaItemPed a um objeto local para que não seja atingido pelo Where do Linq utilizado nas lambdas.
	''' </remarks>
	Public Function InserirPedidoDeCompra(ByVal InfoPed As GerPedidos.InfoPedido, Optional ByRef strMsgRet As String = "", Optional ByVal usuarioConf As String = "", Optional ByVal pedidoAcordoCorporativo As Boolean = False, Optional ByVal oInsumosControlado As InsumoConsumoControleFisico() = Nothing) As String

		' Returns the generated order numbers as one comma-separated string, e.g. "101, 102".
		' Every handled failure rolls the transaction back and returns "0" (the Integer 0
		' converted to String). Any exception rolls back and is rethrown.
		Dim oTrans As TransactionMgr

		Dim oGerNumControl As New GerNumControl
		Dim oGerPedidos As New GerPedidos
		Dim oGerItensPedidos As New GerItensPedidos
		Dim oGerCotacao As New GerItensCotacao
		Dim TotalCom As Double
		Dim ResultItemPedido As New ResultadoExecucao
		Dim oGerUsuarios As New GerUsuarios
		Dim infoUsrLot As New UsrLot
		Dim deptoUsu As String = ""
		Dim cargoUsu As String = ""
		Dim oReqInfo As New RequisicaoCompra
		Dim oRequisicaoInf As RequisicaoCompraInfo
		Dim oGerRC As New GerRequisicaoCompra
		Dim oInsCF As New InsumoConsumoControleFisico


	'Em_Planejamento que está sendo utilizada nas lambdas, spões realizar o preenchimento das descrições das unidades, estas descrições são usadas no preenchimento do pedido de compra. Desta forma,
	'para que não aconteca erro na execução, devemos previamente atribuir o valor de Em_planejamento a um objeto local
	'esta revisão se deu através do erro impresso com o metodo original:
	'System.InvalidOperationException: Collection was modified; enumeration operationmay not execute.
	'at System.Collections.Generic.List`1.Enumerator.MoveNextRare()
	'at System.Collections.Generic.List`1.Enumerator.MoveNext()
	'at System.Collections.Generic.List`1.ForEach(Action`1 action)
	'at System.Collections.Generic.Enumerable.ToList[TSource](IEnumerable`1 source)
	'at Talledex.UAU.Comp.GerCotacao.InserirPedidoDeCompra(GerPedidos.InfoPedido InfoPed, String& strMsgRet, String usuarioConf, Boolean pedidoAcordoCorporativo)
	'at Talledex.UAU.Facade.Compras.Cotacao.GerCotacaoFacade.InserirPedidoDeCompra(InfoPedido InfoPed, String& strMsgRet, String usuarioConf, Boolean pedidoAcordoCorporativo)
	'at Talledex.UAU.Comp.GerPedidosIntegracao._CadastroPedidos.IniciarProcessoInserirPedido(PedidosInfo pedido, Boolean pedidoAcordoCorporativo, Boolean& ehInsercao, String& strMsgRet, Int32& numPedidoGerado)
	'at Talledex.UAU.Aplicacao.Compras.CadastroPedidosOrquestrador._CadastroPedidosOrquestrador.InserirPedido(PedidosInfo pedido, Boolean pedidoAcordoCorporativo, Boolean& ehInsercao, String& strMsgRet, Int32& numPedidoGerado)
	'at Talledex.UAU.AplicacaoServicosApi.Controllers.PedidosController.InserirPedido(PedidosInfo pedido)

		oTrans = TransactionMgr.ThreadTransactionMgr
		Try
			' All inserts below, including requisitions, freight orders, approvals and planning
			' links, share this one transaction. One failure undoes every order generated so far.
			oTrans.BeginTransaction()

			Dim tipoPedidoAtual As Integer = -1
			Dim tipoPedidoAnterior As Integer = -1
			Dim indexTipoPedidos As Integer = -1
			Dim indexPed As Integer
			Dim ListaAcordosTipoFrete As New List(Of Tuple(Of Integer, Byte))
			Dim codigoUltimoAcordoCorporativo As Integer
			Dim auxiliarCodigoUltimoAcordoCorporativoConcatenadoComTipoFrete As String = String.Empty

			Dim MensagemPedidosGerados As String
			Dim numPedMAX As Integer
			Dim numPedidoFreteMaterial As Integer
			Dim dtMinimaEntregaUltimaReq As Date
			Dim ehNumAcordoNoComando As Boolean

			Dim ListaItensPedido_Frete As New List(Of Tuple(Of Integer, Integer))

			'Variável utilizada para gerar os pedidos relacionados ao acordo.
			Dim pedidoGerado As New PedidosInfo
			Dim ListaItens As New List(Of GerItensCotacao.InfoItensCot_temp)
			' ListaItens is the same list instance as ListaItemPed, not a copy, so the Clear
			' further down empties both.
			ListaItens = ListaItemPed
			' Regular orders (type 0) may not carry items tied to a service contract. One such
			' item rejects the whole quotation before anything is written.
			Dim Confirmado = (From ItemPed As GerItensCotacao.InfoItensCot_temp In ListaItens Where ItemPed.tipoPedido = 0 _
							 AndAlso MetodosGerais.Dbl(DirectCast(ItemPed.ItensCotTemp, Info).GetValueColumn("NumContServico_temp")) > 0).Count
			If Confirmado > 0 Then
				strMsgRet = "Este pedido está sendo destinado a faturamento direto, porém sendo gerado do tipo 0 - Regular."
				oTrans.RollbackTransaction()
				Return 0
			End If

			' Adiciona a lista de Vinclos a cotação
			Dim ListaVinc As New List(Of ItemPedSIInfo)
			ListaVinc = ListaVinculos

			If pedidoAcordoCorporativo Then
				' One order per distinct pair of corporate agreement and freight type. For
				' example, agreement 7 with freight types 1 and 2 gives two pairs and two passes
				' of the loop below.
				ListaAcordosTipoFrete = (From itemPed In ListaItens _
										 Group By numAcordoCorporativo = itemPed.numAcordoCorporativo, tipoFrete = itemPed.tipoFreteInsumo _
										 Into Group _
										 Select New Tuple(Of Integer, Byte)(numAcordoCorporativo, tipoFrete)).ToList()
				indexTipoPedidos = ListaAcordosTipoFrete.Count
			Else
				' Without agreements there is one pass per distinct order type.
				indexTipoPedidos = (From itemPed In ListaItens _
									Group By tipopedido = itemPed.tipoPedido _
									Into Group _
									Select tipopedido).Count()
			End If

			MensagemPedidosGerados = ""

			For indexPed = 1 To indexTipoPedidos
				'Carrega a lista de itens do pedido conforme o tipo. 
				'O mesmo processo é realizado no for abaixo, devemos manter o mesmo comportamento
				'pois, só podemos passar os itens para a requisição dentro do "if" de geração do pedido
				Dim listaItensPed As New List(Of GerItensCotacao.InfoItensCot_temp)
				listaItensPed = ListaItemPed
				If pedidoAcordoCorporativo Then
					listaItensPed = (From itens In listaItensPed.AsEnumerable()
										   Where itens.numAcordoCorporativo = ListaAcordosTipoFrete(indexPed - 1).Item1 And
												 itens.tipoFreteInsumo = ListaAcordosTipoFrete(indexPed - 1).Item2
										   Select itens).ToList()
					' Freight type 1 marks the group whose material freight also gets its own
					' service order, further below.
					ehNumAcordoNoComando = ListaAcordosTipoFrete(indexPed - 1).Item2 = 1
				Else
					' The grouped query yields order types in order of first appearance, so
					' ElementAt picks the same type that was counted above for this pass.
					listaItensPed = (From itens In listaItensPed.AsEnumerable()
										   Where itens.tipoPedido = (From item In ListaItemPed
																	 Group By tipopedido = item.tipoPedido
																	 Into Group
																	 Select tipopedido).ElementAt(indexPed - 1)
										Select itens).ToList()
				End If
				' Caso não haja itens para o acordo utilizar a lista de itens principal
				If listaItensPed.Count = 0 Then
					' If the filter finds nothing, the whole item list is processed in this pass.
					listaItensPed = ListaItemPed
				End If
				For Each item As GerItensCotacao.InfoItensCot_temp In listaItensPed
					tipoPedidoAtual = item.tipoPedido

					If InfoPed.tipoPedidoSelecionado = 8 Then
						' Type 8 replaces the item's own type. tipoPedidoAtual is then always 8,
						' so only a change of agreement and freight key starts a new order.
						tipoPedidoAtual = InfoPed.tipoPedidoSelecionado
					End If

					pedidoGerado = InfoPed.Pedido

					If tipoPedidoAtual > -1 Then pedidoGerado.Tipo_ped = CByte(tipoPedidoAtual)

					' Null tax and extrapolation columns are set to zero or empty before the item
					' is saved as an order item.
					If DirectCast(item.ItensCotTemp, Info).IsColumnNull("PercExtrapolado_temp") Then
						item.ItensCotTemp.PercExtrapolado_temp = 0.0
					End If

					If DirectCast(item.ItensCotTemp, Info).IsColumnNull("ValorExtrapolado_temp") Then
						item.ItensCotTemp.ValorExtrapolado_temp = 0.0
					End If

					If DirectCast(item.ItensCotTemp, Info).IsColumnNull("JustificativaExt_temp") Then
						item.ItensCotTemp.JustificativaExt_temp = ""
					End If

					If DirectCast(item.ItensCotTemp, Info).IsColumnNull("PorcIPI_temp") Then
						item.ItensCotTemp.PorcIPI_temp = 0.0
					End If

					If DirectCast(item.ItensCotTemp, Info).IsColumnNull("ValorIPI_temp") Then
						item.ItensCotTemp.ValorIPI_temp = 0.0
					End If

					If DirectCast(item.ItensCotTemp, Info).IsColumnNull("PorcICMS_temp") Then
						item.ItensCotTemp.PorcICMS_temp = 0.0
					End If

					If DirectCast(item.ItensCotTemp, Info).IsColumnNull("ValorICMS_temp") Then
						item.ItensCotTemp.ValorICMS_temp = 0.0
					End If

					If DirectCast(item.ItensCotTemp, Info).IsColumnNull("PorcDifICMS_temp") Then
						item.ItensCotTemp.PorcDifICMS_temp = 0.0
					End If

					If DirectCast(item.ItensCotTemp, Info).IsColumnNull("ValorDifICMS_temp") Then
						item.ItensCotTemp.ValorDifICMS_temp = 0.0
					End If

					If Not IsNothing(oInsumosControlado) Then

						If oInsumosControlado.Count > 0 Then
							' A fresh instance for each item keeps a previous item's physical
							' control data from applying to this one.
							oInsCF = New InsumoConsumoControleFisico
							If Not IsNothing(oInsumosControlado.ToList.Find(Function(g) g.CodInsumoIcf = item.ItensCotTemp.Insumo_temp)) Then
								oInsCF = oInsumosControlado.ToList.Find(Function(g) g.CodInsumoIcf = item.ItensCotTemp.Insumo_temp)
							End If
							If Not IsNothing(oInsCF.CodInsumoIcf) Then
								' The consumption percentage is stored as the excess over 100,
								' e.g. 115 gives 15. The value is the excess quantity times the
								' budget price, e.g. 2 × 50 = 100.
								item.ItensCotTemp.PercExtrapolado_temp = oInsCF.PercConsumoIabc - 100
								item.ItensCotTemp.ValorExtrapolado_temp = MetodosGerais.Dbl(oInsCF.QtdeExtrapoladoUnIabc * item.ItensCotTemp.PrecoOrc_temp)
								' Only the text before the first "|" of the justification is kept.
								item.ItensCotTemp.JustificativaExt_temp = Split(oInsCF.justificativaControleFisico, "|")(0)
							End If
						End If

					End If

					' A new order number is drawn when the order type differs from the previous
					' item's, or, for type 8, when the agreement and freight key differs. Items of
					' one order must therefore come in sequence.
					If tipoPedidoAtual <> tipoPedidoAnterior Or (InfoPed.tipoPedidoSelecionado = 8 And auxiliarCodigoUltimoAcordoCorporativoConcatenadoComTipoFrete <> CStr(item.numAcordoCorporativo) + CStr(item.tipoFreteInsumo)) Then

						'Gera o novo número de pedido
						numPedMAX = InserirPedido(pedidoGerado)

						MensagemPedidosGerados = MensagemPedidosGerados & IIf(MensagemPedidosGerados = "", CStr(numPedMAX), ", " & numPedMAX)

						If InfoPed.tipoPedidoSelecionado = 8 Then

							Dim requisicaoInfo As New RequisicaoCompraInfo

							If pedidoAcordoCorporativo Then
								requisicaoInfo.CodForn_ReqComp = item.fornecedorAcordoCorporativo
								requisicaoInfo.NumAc_ReqComp = item.numAcordoCorporativo
								' Requisition origin: 1 for a corporate agreement, 2 when the item
								' has a service contract, 0 otherwise.
								requisicaoInfo.Origem_ReqComp = 1
							Else
								requisicaoInfo.CodForn_ReqComp = Me.fornecedorRequisicaoCompra
								requisicaoInfo.Origem_ReqComp = CByte(If(item.ItensCotTemp.NumContServico_temp = 0, 0, 2))
							End If

							requisicaoInfo.Empresa_ReqComp = InfoPed.Pedido.Empresa_ped
							requisicaoInfo.Obra_ReqComp = InfoPed.Pedido.Obra_ped
							requisicaoInfo.NumPed_ReqComp = numPedMAX
							requisicaoInfo.Estagio_ReqComp = 0
							requisicaoInfo.Confirmada_ReqComp = 0
							requisicaoInfo.Tipo_ReqComp = 1
							requisicaoInfo.SetColumnNull("DtPrevisaoEnt_ReqComp")
							requisicaoInfo.SetColumnNull("DtVencimento_ReqComp")
							requisicaoInfo.SetColumnNull("DiasPgtoAposEmissaoNF_ReqComp")

							oGerRC.InserirRequisicaoCompra(requisicaoInfo)

							If ehNumAcordoNoComando And pedidoAcordoCorporativo Then
								' The agreement and freight filter is applied again because
								' listaItensPed may be the whole list. The freight order uses the
								' earliest delivery date of the group.
								dtMinimaEntregaUltimaReq = (From item1 In listaItensPed.AsEnumerable()
																Where item1.numAcordoCorporativo = ListaAcordosTipoFrete(indexPed - 1).Item1 And
																	  item1.tipoFreteInsumo = ListaAcordosTipoFrete(indexPed - 1).Item2
																Select item1).
																Min(Function(x As GerItensCotacao.InfoItensCot_temp) x.ItensCotTemp.DtEntrega_temp)

								' The freight order is created right after the requisition so that
								' it refers to that requisition's number.
								numPedidoFreteMaterial = InserirPedidoDeServicoParaFreteAcordoCorporativo(item.numAcordoCorporativo, requisicaoInfo.Num_ReqComp, InfoPed.Pedido.Empresa_ped, InfoPed.Pedido.Obra_ped, InfoPed.Pedido.Quem_ped, InfoPed.Pedido.CasaDecQtde_Ped, InfoPed.Pedido.CasaDecPreco_Ped, dtMinimaEntregaUltimaReq)
								If numPedidoFreteMaterial > 0 Then
									'Alterar Req.
									requisicaoInfo.NumPedFrete_ReqComp = numPedidoFreteMaterial
									oGerRC.AlterarRequisicaoCompra(requisicaoInfo)
									' Kept so the agreement service orders inserted after the loop
									' can refer to each freight order.
									ListaItensPedido_Frete.Add(New Tuple(Of Integer, Integer)(item.numAcordoCorporativo, numPedidoFreteMaterial))
								End If
							End If
							' The key is updated only in the type 8 branch, so it stays empty for
							' other types.
							auxiliarCodigoUltimoAcordoCorporativoConcatenadoComTipoFrete = CStr(item.numAcordoCorporativo) + CStr(item.tipoFreteInsumo)
						End If
					End If 'Trata

					' If the user has no lotação row, department and position keep the values
					' found for an earlier item, initially empty.
					infoUsrLot = oGerUsuarios.ConsultarUltimaLotacaoCadastroUsuario(usuarioConf)
					If infoUsrLot.RowCount > 0 Then
						deptoUsu = infoUsrLot.Depto_ul
						cargoUsu = infoUsrLot.Cargo_ul
					End If

					' Each item goes to the order number generated most recently.
					item.ItensCotTemp.NumPedido_temp = numPedMAX

					If (InfoPed.Pedido.Tipo_ped <> 2) Then
						ResultItemPedido = oGerItensPedidos.GravarItemPedido(item.ItensCotTemp)
						' Incluição de condição abaixo para gerar aprovador automático quando a configuração conf_rd_usuapromatconf estiver ativa e possuir um usuário padrão
						If item.ItensCotTemp.Confirmado_temp = 1 And usuarioConf <> "" Then
							Me.InserirAprovacaoPedMat(item.ItensCotTemp.Empresa_temp, item.ItensCotTemp.Obra_temp, item.ItensCotTemp.Insumo_temp, item.ItensCotTemp.NumPedido_temp, item.ItensCotTemp.ItemPed_Temp, usuarioConf, Now, deptoUsu, cargoUsu, 0)
						End If
					End If

					If ResultItemPedido.Sucesso = False Then
						oTrans.RollbackTransaction()
						Return 0
					End If

					tipoPedidoAnterior = item.tipoPedido

					If InfoPed.tipoPedidoSelecionado = 8 Then
						tipoPedidoAnterior = InfoPed.tipoPedidoSelecionado
					End If

					'Removido o "If" para ser executada sempre e assim gerar a necessidade, que usa o Item/Pedido.
					If ListaVinc.Count > 0 Or ListaInfoVinculosItem.Count > 0 Then
						Dim listaVinculoFiltrada As New List(Of ItemPedSIInfo)
						If (ListaInfoVinculosItem.Count > 0) Then
							' Links carried per quotation item take precedence over the general
							' link list. Either way, only links of this item's requisition are
							' used.
							listaVinculoFiltrada = (From item1 As GerItensCotacao.InfoVinculoItensCot_temp In ListaInfoVinculosItem.AsEnumerable()
																		  Where item1.InfoItemPedSI.NumReq_pedsi = item.NumReq_temp
																		  Select item1.InfoItemPedSI).ToList()
						Else
							listaVinculoFiltrada = ListaVinc
							listaVinculoFiltrada = (From item1 As ItemPedSIInfo In listaVinculoFiltrada.AsEnumerable()
												   Where item1.NumReq_pedsi = item.NumReq_temp
												   Select item1).ToList()
						End If
						For Each item2 As ItemPedSIInfo In listaVinculoFiltrada
							Dim oInsumos As New Insumos()
							Dim infoItensCotTemp As New ItensCot_temp
							Dim ItemPedSI As New ItemPedSI
							oInsumos.Where.Empresa_ins.Value = item2.Empresa_pedsi
							oInsumos.Where.Obra_ins.Value = item2.Obra_pedsi
							oInsumos.Where.Cod_ins.Value = item2.InsVinc_pedsi
							oInsumos.Query.AddResultColumn("G1G2_ins")
							oInsumos.Query.AddResultColumn("Unid_ins")
							oInsumos.Query.Load("AND")

							infoItensCotTemp.Where.Empresa_temp.Value = item2.Empresa_pedsi
							infoItensCotTemp.Where.Obra_temp.Value = item2.Obra_pedsi
							infoItensCotTemp.Where.Insumo_temp.Value = item2.Insumo_pedsi
							infoItensCotTemp.Where.NumPedido_temp.Value = numPedMAX
							infoItensCotTemp.Where.ItemPed_Temp.Value = item2.ItemPed_pedsi
							infoItensCotTemp.Query.AddResultColumn("Unid_temp")
							infoItensCotTemp.Query.Load("AND")

							' A link is written only when the new order holds an item with that
							' input and item number.
							If infoItensCotTemp.RowCount > 0 Then
								Dim fator As Double
								If oInsumos.RowCount > 0 AndAlso
								   MetodosGerais.ValC(CType(oInsumos.DefaultView, UAUADODB.RecordsetClass).Fields.Item("G1G2_ins").Value) = 1 Then
									Dim oConvUnid As New GerConversaoUnid
									Dim oGerPlan As New GerPlanejamento
									Dim Equivalencia As Double
									Dim resultado As Boolean

									resultado = oConvUnid.Converter(0, item2.Qtde_pedsi, fator, infoItensCotTemp.Unid_temp, oInsumos.Unid_ins, InfoPed.Pedido.CasaDecQtde_Ped, False, True, strMsgRet, "")

									If resultado = False Then
										oTrans.RollbackTransaction()
										Return 0
									Else
										If oGerPlan.VerificarPlPendente(item2.Empresa_pedsi, item2.Obra_pedsi, item2.PlMes_pedsi, item2.Servico_pedsi, item2.InsVinc_pedsi, item2.Item_pedsi, item2.Contrato_pedsi, item2.Produto_pedsi, fator, strMsgRet, False, Nothing, 0, False, 0) = False Then
											oTrans.RollbackTransaction()
											Return 0
										End If
									End If
								End If

								item2.NumPedido_pedsi = numPedMAX
								' Each link row gets its own control number from the ITEMPEDSI
								' sequence.
								item2.Num_PedSi = CInt(oGerNumControl.GeraNumControl("ITEMPEDSI", 0))
								oGerItensPedidos.InserirItemPedSiNoItemDoPedido(item2)
							End If
						Next

					End If

				Next
			Next

			' This is reached only on success. The early returns above leave both lists filled.
			ListaItemPed.Clear()  'Limpa a lista.
			ListaVinculos.Clear()  'Limpa a lista.

			If MensagemPedidosGerados <> "" Then
				Dim str() As String = Split(MensagemPedidosGerados, ",")
				For indexPed = 0 To UBound(str)
					' Every generated order must have its items linked to planning. If one order
					' fails the check, none of them are kept.
					If Not ValidaPedidoGerado(InfoPed.Pedido.Empresa_ped, InfoPed.Pedido.Obra_ped, str(indexPed)) Then
						strMsgRet = "O pedido " & str(indexPed) & " da empresa " & CInt(InfoPed.Pedido.Empresa_ped) & " e obra " & InfoPed.Pedido.Obra_ped & ", não pôde ser gerado corretamente. Existe no pedido, item sem vínculo ao planejamento. " & vbCrLf &
						"Tente novamente, e caso persista entre em contato com o suporte!"
						oTrans.RollbackTransaction()
						Return 0
					End If
				Next
			End If

			' Insere Serviço referente ao Frete Acordo Corporativo Material
			If pedidoAcordoCorporativo Then
			'Inserir pedido de serviço referente ao frete do pedido de compras.
			'Somente deve ser gerado o pedido de serviço para o frete se a opção estiver marcada na tela do acordo, nas configurações do acordo.

			'A geração do pedido de serviço para frete do material deve ser logo após a criação da requisição para informar os dados corretos do IRD.

			Dim auxMensagem As String = InserirPedidoServicoAcordoCorporativo(InfoPed, strMsgRet, ListaItensPedido_Frete, usuarioConf)
					' Service order numbers from the agreement are added to the same message
					' before the requisitions' general number is updated from it.
					If Not String.IsNullOrEmpty(auxMensagem) Then
						MensagemPedidosGerados = MensagemPedidosGerados & IIf(MensagemPedidosGerados = "", auxMensagem, ", " & auxMensagem)
					End If
					Dim oGerRequisicao As New GerRequisicaoCompra
					oGerRequisicao.AtualizaNumeroGeralRequisicoesCompraAcordo(InfoPed.Pedido.Empresa_ped, InfoPed.Pedido.Obra_ped, MensagemPedidosGerados)
				End If

			oTrans.CommitTransaction()

			Return MensagemPedidosGerados
		Catch ex As Exception
			' Rolls back, then rethrows the original exception to the caller.
			oTrans.RollbackTransaction()
			Throw
		Finally
			oInsCF = Nothing
		End Try
	End Function

#End Region

#Region "Métodos - Query"

#End Region

End Class
