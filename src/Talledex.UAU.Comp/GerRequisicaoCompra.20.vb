' Builds readable audit text for changes to requisition items, and creates a direct-billing
' service purchase requisition tied to a newly inserted order.
' InserirRequisicaoCompraServFaturamento first asks AprovarAutomaticoReqFaturamentoDireto whether
' the work site approves automatically. It then inserts the order and the requisition header,
' writes an optional justification and internal comment, and records each service item with its
' comparative prices, approval and links. Order item numbers start at 1 and rise with each item in
' the same call. Every method rethrows any exception unchanged, so callers see failures as
' exceptions rather than as a result flag.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Dal.Contracts
Imports Talledex.UAU.Dal.Interfaces
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Injector
Imports Talledex.UAU.Dal.Interfaces.Exceptions
Imports Talledex.UAU.Interfaces.Infra
Imports System.Web
Imports Talledex.UAU.Repositorio.Constantes
Imports Talledex.UAU.Helpers.Sistema.UAUInfra

Partial Public Class GerRequisicaoCompra

#Region "Funções públicas"

    ''' <summary>
    ''' Monta o comentário de alteração de um item da requisição
    ''' </summary>
	Function MontarComentarioAltItensRequisicao(ByVal tipoAlteracao As EnumAlteracaoitemRequisicao, ByVal valorAnterior As String, ByVal valorPosterior As String, ByVal localAlteracao As String) As String
		' Starting empty means any enum value not matched by a Case below returns an empty string.
		Dim Comentario As String = ""
		Try
			Select Case tipoAlteracao
				Case EnumAlteracaoitemRequisicao.Quantidade
					' Each of these cases joins a title, the place of the change, the old value
					' and the new value with vbNewLine.
					Comentario = "Alteração da Quantidade" & vbNewLine & _
												  "Local da alteração  : " & localAlteracao & vbNewLine & _
												  "Quantidade Anterior : " & valorAnterior & vbNewLine & _
												  "Nova Quantidade     : " & valorPosterior
				Case EnumAlteracaoitemRequisicao.Preco
					Comentario = "Alteração do Preço Orçado" & vbNewLine & _
												  "Local da alteração : " & localAlteracao & vbNewLine & _
												  "Preço Anterior : " & valorAnterior & vbNewLine & _
												  "Novo Preço     : " & valorPosterior
				Case EnumAlteracaoitemRequisicao.Unidade
					Comentario = "Alteração da Unidade" & vbNewLine & _
												  "Local da alteração  : " & localAlteracao & vbNewLine & _
												  "Unidade anterior    : " & valorAnterior & vbNewLine & _
												  "Nova unidade        : " & valorPosterior
				' Freight codes are compared with the string "0"; any other value, including an
				' empty string, prints as "1 - FOB". Example: valorAnterior "0" and valorPosterior
				' "1" give "0 - CIF" and "1 - FOB".
				Case EnumAlteracaoitemRequisicao.TipoFrete
					Comentario = "Alteração do tipo de frete" & vbNewLine & _
												  "Local da alteração  : " & localAlteracao & vbNewLine & _
												  "Tipo anterior    : " & IIf(valorAnterior = "0", "0 - CIF", "1 - FOB") & vbNewLine & _
												  "Novo tipo        : " & IIf(valorPosterior = "0", "0 - CIF", "1 - FOB")
				Case EnumAlteracaoitemRequisicao.Observacao
					' The old note is trimmed and replaced by a placeholder when blank. The new
					' note is only replaced when exactly empty, so a value of spaces is printed as
					' is. Unlike the other cases, the place of the change comes last here.
					Comentario = "     ********** ALTERAÇÃO DA OBSERVAÇÃO **********      " & vbNewLine & _
				"********************************************************" & vbNewLine & _
				"DE:                                                     " & vbNewLine & _
				"   " & IIf(Trim(valorAnterior) = "", "Não havia comentário de observação.", Trim(valorAnterior)) & vbNewLine & _
				vbNewLine & _
				"PARA:                                                   " & vbNewLine & _
				"   " & IIf(valorPosterior = "", "Não foi inserido um novo comentário para a observação.", valorPosterior) & vbNewLine & _
				vbNewLine & _
				"Local da alteração  : " & localAlteracao
				Case EnumAlteracaoitemRequisicao.IPI
					' ValorAnterior and ValorPosterior differ only in case from the parameters,
					' and Visual Basic names are case-insensitive, so these are the same
					' arguments.
					Comentario = "Alteração do IPI" & vbNewLine &
								"Local da alteração : " & localAlteracao & vbNewLine &
								"valor anterior : " & ValorAnterior & vbNewLine &
								"Novo Valor     : " & ValorPosterior
				Case EnumAlteracaoitemRequisicao.ICMS
					Comentario = "Alteração do ICMS" & vbNewLine &
									"Local da alteração : " & localAlteracao & vbNewLine &
									"Valor Anterior : " & ValorAnterior & vbNewLine &
									"Novo valor     : " & ValorPosterior
				Case EnumAlteracaoitemRequisicao.DifAliqICMS
					Comentario = "Alteração do Dif. Alíq. ICMS" & vbNewLine &
			   				    "Local da alteração : " & localAlteracao & vbNewLine &
							    "Valor Anterior : " & ValorAnterior & vbNewLine &
							    "Novo valor     : " & ValorPosterior
			End Select
			Return Comentario

		Catch ex As Exception
			' A bare Throw rethrows with the original stack trace kept.
			Throw
		End Try

	End Function

    Public Function InserirRequisicaoCompraServFaturamento(ByVal infoReq As DadosRequisicaoCompra, ByVal origem As EnumOrigemReq) As ResultadoExecucao
        Dim GerNumControl As New GerNumControl
        Dim GerPedidos As New GerPedidos
        Dim gerItensPed As New GerItensPedidos()
        Dim gerResult As New ResultadoExecucao
        Dim gerUsuario As New GerUsuarios

        Dim infoUsrLot As New UsrLot
        Dim DeptoUsuario As String = ""
        Dim CargoUsuario As String = ""
        Dim infoReqCompra As New RequisicaoCompra
        Dim reqInfo As RequisicaoCompraInfo
        Dim gerReq As New GerRequisicaoCompra
        Dim iNumRequisicao As Integer
        Dim infoItemPedSI As ItemPedSIInfo

        Dim gerAnexo As New GerAnexo
        Dim gerConfigUau As New GerConfiguracoesUAU
        Dim sValorCfgWReqDtPgtoFaturamento, sTextoComentario, sChaveComentario As String
        Dim AprovarAutomatico As Boolean
        Dim NumPed As Integer
        Dim gerCotacao As GerCotacao
        Dim vQuemPed As String

        Dim infoJustificativa As JustificativaReqCompFatDiretoInfo

        Try
            gerCotacao = New GerCotacao
            ' The logged-in user is the author of the comment, the key for the user's last
            ' placement, and the approver; an empty user skips the approval records.
            vQuemPed = ContextoSeguranca.UsuarioUAU
            iNumRequisicao = 0
            ' Approval is decided before any insert, so the header and every item get the same
            ' confirmation state.
            AprovarAutomatico = AprovarAutomaticoReqFaturamentoDireto(infoReq.Pedido.Empresa_ped, infoReq.Pedido.Obra_ped)

            ' The order is inserted first because its number is needed by the requisition, the
            ' comment key, each item and each link.
            NumPed = gerCotacao.InserirPedido(infoReq.Pedido)
            infoReq.TodosPedReqGerados = NumPed

            reqInfo = New RequisicaoCompraInfo
            reqInfo.CodForn_ReqComp = infoReq.fornecedorRequisicaoCompra
            reqInfo.Empresa_ReqComp = infoReq.Pedido.Empresa_ped
            reqInfo.Obra_ReqComp = infoReq.Pedido.Obra_ped
            reqInfo.Origem_ReqComp = origem
            reqInfo.NumPed_ReqComp = NumPed
            reqInfo.Estagio_ReqComp = 0
            ' Unconfirmed by default, set to 1 below only when automatic approval applies.
            reqInfo.Confirmada_ReqComp = 0
            'Requisião aprovada automaticamente
            If AprovarAutomatico Then
                reqInfo.Confirmada_ReqComp = 1
            End If
            reqInfo.Tipo_ReqComp = 2            'Vinculada a um pedido
            'Dia de pagamento após a emissão da nota
            reqInfo.DiasPgtoAposEmissaoNF_ReqComp = infoReq.CondicaoPagtoFaturamento.DiasEmissao
            'Data prevista de entrega
            If infoReq.CondicaoPagtoFaturamento.DataEntrega <> Nothing Then
                reqInfo.DtPrevisaoEnt_ReqComp = infoReq.CondicaoPagtoFaturamento.DataEntrega
            Else
                reqInfo.SetColumnNull("DtPrevisaoEnt_ReqComp")
            End If
            'Controla estoque
            reqInfo.ControlaEst_ReqComp = infoReq.ControlaEstoque
            'Acompanha entrega
            reqInfo.AcompEnt_ReqComp = infoReq.AcompanhaEntrega
            'Data de vencimento
            If infoReq.DataVencimento <> Nothing Then
                reqInfo.DtVencimento_ReqComp = infoReq.DataVencimento
            Else
                reqInfo.SetColumnNull("DtVencimento_ReqComp")
            End If

            ' Num_ReqComp is read right after this call, so the code relies on the insert filling
            ' it on reqInfo.
            gerReq.InserirRequisicaoCompra(reqInfo)
            infoReq.AtualizouReq = True
            infoReq.NumRequisicaoGerada = reqInfo.Num_ReqComp

            'Inserindo justificativa no campo personalizado
            infoJustificativa = infoReq.CondicaoPagtoFaturamento.Justificativa
            ' The justification and the payment-term comment are written only when a standard
            ' justification number is set (non-zero).
            If infoJustificativa.NumJusPadrao_jrfd <> 0 Then
                InserirJustificativaReqFatDireto(infoReq.Pedido.Empresa_ped, _
                                                 infoReq.Pedido.Obra_ped, _
                                                 infoJustificativa.NumJusPadrao_jrfd, _
                                                 infoJustificativa.TipoJus_jrfd, _
                                                 infoJustificativa.Justificativa_jrfd, _
                                                 NumPed, _
                                                 reqInfo.Num_ReqComp, _
                                                 infoReq.Pedido.Quem_ped
                                                 )

                'Inserindo um comentário no prazo miníno do pedido
                sValorCfgWReqDtPgtoFaturamento = gerConfigUau.ConsultarConfigGerais("ConfGeral", "WFatDiretoPrazoMinimoPagamentoNF", "0")
                ' The comment compares the configured minimum payment days (default "0") with the
                ' days entered. Example: config 30 and 10 entered give two lines ending in 30 and
                ' 10.
                sTextoComentario = String.Format("Dias de pagamento definidos no sistema: {0}", sValorCfgWReqDtPgtoFaturamento) & vbNewLine
                sTextoComentario &= String.Format("Dias informados no faturamento direto: {0}", infoReq.CondicaoPagtoFaturamento.DiasEmissao)
                ' Example key: order 15 on work site "OB01" gives "PEDIDO 15-OB01". The same key
                ' is passed to AtualizarVinculos so the new comment is linked to that order.
                sChaveComentario = String.Format("PEDIDO {0}-{1}", reqInfo.NumPed_ReqComp, infoReq.Pedido.Obra_ped)
                gerAnexo.InserirComentario( _
                            GerAnexo.TipoComentario.Interna, _
                            sChaveComentario, _
                            sTextoComentario, _
                            Now, _
                            vQuemPed, _
                            infoReq.Pedido.Empresa_ped, _
                            Nothing, _
                            GerAnexo.TipoSelecaoComentario.Grupo, _
                            Nothing)
                gerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, sChaveComentario, infoReq.Pedido.Empresa_ped, True)
            End If
            infoJustificativa = Nothing

            ' When the user has no placement row, department and position stay empty in the
            ' approval records.
            infoUsrLot = gerUsuario.ConsultarUltimaLotacaoCadastroUsuario(vQuemPed)
            If infoUsrLot.RowCount > 0 Then
                DeptoUsuario = infoUsrLot.Depto_ul
                CargoUsuario = infoUsrLot.Cargo_ul
            End If

            For Each Comp As GerItensCotacao.InfoItensCotServ_temp In infoReq.ListaItemReqServ
                ' Requisitions from the direct-billing assistant store no freight type for their
                ' items.
                If (reqInfo.Origem_ReqComp = EnumOrigemReq.AssistenteFatDireto) Then
                    Comp.ItensCotServTemp.SetColumnNull("TipoFrete_ServTemp")
                End If

                ' An empty service item code is stored as null rather than as an empty string.
                If Comp.ItensCotServTemp.Cap_ServTemp = "" Then
                    Comp.ItensCotServTemp.SetColumnNull("Cap_ServTemp")
                End If
                Comp.ItensCotServTemp.NumPedido_ServTemp = NumPed
                ' The counter numbers the order items 1, 2, 3 in the order of ListaItemReqServ.
                iNumRequisicao += 1
                Comp.ItensCotServTemp.ItemPed_ServTemp = iNumRequisicao

                ' Automatic approval only raises the flag; items already confirmed stay confirmed
                ' either way.
                If AprovarAutomatico Then
                    Comp.ItensCotServTemp.Confirmado_ServTemp = 1
                End If

                gerItensPed.GravarItemPedidoDeServico(Comp.ItensCotServTemp)

                ' Comparative prices are saved only when they carry a non-zero company, and they
                ' first receive the new order number.
                If Not Comp.InfoPrecosComparativos.Empresa_CompTemp = 0 Then
                    Comp.InfoPrecosComparativos.NumPed_CompTemp = NumPed
                    InserirItensCotComparativosTemp(Comp.InfoPrecosComparativos)
                End If

                ' An approval record is written for each confirmed item, whether it was confirmed
                ' beforehand or here, provided a user is known.
                If Comp.ItensCotServTemp.Confirmado_ServTemp = 1 And vQuemPed <> "" Then
                    gerCotacao.InserirAprovacaoPedServicos(Comp.ItensCotServTemp.Empresa_ServTemp, _
                                                           Comp.ItensCotServTemp.Obra_ServTemp, _
                                                           Comp.ItensCotServTemp.Serv_ServTemp, _
                                                           Comp.ItensCotServTemp.NumPedido_ServTemp, _
                                                           vQuemPed, _
                                                           Date.Now, _
                                                           DeptoUsuario, _
                                                           CargoUsuario, _
                                                           0)

                End If

                ' Only the links whose company, work site, service and item code match the current
                ' service item are attached to it.
                If infoReq.ListaVinculos.Count() > 0 Then
                    Dim VinculosDoItem As New List(Of ItemPedSIInfo)

                    VinculosDoItem = infoReq.ListaVinculos

                    VinculosDoItem = (From item In VinculosDoItem
                                     Where item.Empresa_pedsi = Comp.ItensCotServTemp.Empresa_ServTemp _
                                       And item.Obra_pedsi = Comp.ItensCotServTemp.Obra_ServTemp _
                                       And item.Servico_pedsi = Comp.ItensCotServTemp.Serv_ServTemp _
                                       And item.CapService_pedsi = Comp.ItensCotServTemp.Cap_ServTemp
                                      Select item).ToList()

                    For Each dados In VinculosDoItem
                        infoItemPedSI = dados

                        infoItemPedSI.NumPedido_pedsi = NumPed
                        infoItemPedSI.ItemPed_pedsi = Comp.ItensCotServTemp.ItemPed_ServTemp
                        ' Each attached link gets a new control number from the ITEMPEDSI
                        ' sequence, plus the order number and this item's number.
                        infoItemPedSI.Num_PedSi = GerNumControl.GeraNumControl("ITEMPEDSI", 0)

                        gerItensPed.InserirItemPedSiNoItemDoPedido(infoItemPedSI)
                    Next
                End If
            Next

            gerResult.Sucesso = True
            Return gerResult

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the work site's direct-billing approver number. A missing row or an empty value counts
    ''' as "-1". "0" approves automatically. "-1" approves automatically unless the company setting
    ''' WAprovacaoFaturamentoDireto exists with a value above 0. Any other value, such as "3",
    ''' returns False.
    ''' </summary>
    Function AprovarAutomaticoReqFaturamentoDireto(ByVal empresa As Short, ByVal obra As String) As Boolean
        Dim infoNivelAprov As New ObraAprovacoes
        Dim AprovarAutomatico As Boolean
        Dim NumeroAprovadorFatDireto As String = ""
        Dim infoCfgWAprovacaoFaturamentoDireto As New ConfigEmpresas
        Dim gerConfigUau As New GerConfiguracoesUAU

        Try
            AprovarAutomatico = False
            infoNivelAprov.ConsultarObraAprovacoesPorChave(empresa, obra)
            If infoNivelAprov.RowCount > 0 Then
                ' Appending "" turns a null column into an empty string before the comparison
                ' below.
                NumeroAprovadorFatDireto = infoNivelAprov.GetColumn("NumAprovFaturamentoDireto_oa") & ""
            End If

            If NumeroAprovadorFatDireto = "" Then NumeroAprovadorFatDireto = "-1"
            Select Case NumeroAprovadorFatDireto
                Case "0"
                    AprovarAutomatico = True
                Case "-1"
                    ' Only this case reads the company setting, so a work site with its own
                    ' approver number ignores it.
                    infoCfgWAprovacaoFaturamentoDireto = gerConfigUau.ConsultarConfigEmpresaPorChave(empresa, 0, "WAprovacaoFaturamentoDireto", 0)
                    AprovarAutomatico = True
                    'Se tem algum valor configurado necessita ser aprovado pelo setor responsavel
                    If infoCfgWAprovacaoFaturamentoDireto.RowCount > 0 Then
                        If infoCfgWAprovacaoFaturamentoDireto.Valor_cfg > 0 Then
                            AprovarAutomatico = False
                        End If
                    End If
            End Select
            Return AprovarAutomatico
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
