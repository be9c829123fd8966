' Records execution follow-ups against contract items, choosing for each whether to insert a new
' record or alter the stored one, then writing it with its planning and budget links. The public
' entry points take a single follow-up, a batch, or a single save wrapped in the thread's
' transaction. Batch paths first spread grouped quantities over services, check that the items
' exist on the contract, and then call GravarAcompanhamentoDeExecucaoDeContrato per item; that
' method picks the action and hands off to the private GravarAcompanhamento. Each step reports
' through a ValidadeAcompanhamento whose AcompValido flag stops the chain at the first failure. An
' optional BoletimMedicao is carried along so saved items are registered on it and persisted after
' the writes.
Option Strict Off
Option Explicit On
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Text
Imports Talledex.UAU.Comp.Seguranca

Partial Public Class GerAcompExecContrato

	''' <summary>
	''' Returns a valid result only when no follow-up yields a "missing item" message. An empty list
	''' is rejected outright, without ExibeMensNoForm. Per-item messages are stacked one per line
	''' and wrapped in one general message built from the first entry's company and contract, so the
	''' list is taken to belong to a single contract.
	''' </summary>
	Private Function ListaDeItensAcompanharExistenteNoContrato(ByVal listaAcomp As List(Of AcompContrato.Acompanhamento)) As AcompContrato.ValidadeAcompanhamento
		Dim validadeAcomp As New AcompContrato.ValidadeAcompanhamento(True, String.Empty)
		Dim msgItemAcomp As String = String.Empty

		Try
			' This check must stay ahead of the Item(0) reads below, which would fail on an empty
			' list.
			If listaAcomp.Count = 0 Then
				validadeAcomp.AcompValido = False
				validadeAcomp.MensValidacao = "Lista de acompanhamentos não preenchida."

				Return validadeAcomp
			End If

			Dim mensItensInexistentes As New System.Text.StringBuilder
			For Each acomp As AcompContrato.Acompanhamento In listaAcomp
				msgItemAcomp = MontarMensagemDoItemAcompanharInexistenteNoContrato(acomp)
				If msgItemAcomp <> String.Empty Then mensItensInexistentes.AppendLine(msgItemAcomp)
			Next

			' A non-empty builder means at least one follow-up produced a message; only then is
			' the form told to show it.
			If mensItensInexistentes.ToString.Length > 0 Then
				Dim mensagemGeral As String = MontarMensagemGeralDeItensInexistentesNoContrato(mensItensInexistentes.ToString, listaAcomp.Item(0).Empresa_aec, listaAcomp.Item(0).Contrato_aec)

				validadeAcomp.AcompValido = False
				validadeAcomp.MensValidacao = mensagemGeral
				validadeAcomp.ExibeMensNoForm = True
			End If

			Return validadeAcomp
		Catch ex As Exception
			Throw
		End Try
	End Function

#Region "Gravar Acompanhamentos"
	''' <summary>
	''' Decides insert or alter for one follow-up and then saves it. The quantity comes from
	''' qtdAcompUnid when it is positive; otherwise it comes from QtdeAcomp_aec, but only when
	''' TipoTotalizacao_aec = 1. If neither gives a positive value, nothing is validated or written
	''' and the initial valid result comes back. Example: qtdAcompUnid 0, QtdeAcomp_aec 5,
	''' TipoTotalizacao_aec 2 leaves the quantity at 0, so the call reports success without saving.
	''' </summary>
	Public Function GravarAcompanhamentoDeExecucaoDeContrato(ByVal acomp As AcompContrato.Acompanhamento, ByVal casaDecContrato As CasaDecimal, ByVal casaDecGeral As CasaDecimal, ByVal obra As String, ByVal mesPl As Date, ByVal indice As Short, ByVal gravandoAcompEmMedicao As Boolean, ByVal empresaAtiva As Short, ByVal usuarioLogado As String, Optional ByVal numPerson As Integer = 0, Optional ByVal qtdAcompUnid As Double = 0,
														  Optional ByVal retrabalho As Boolean = False, Optional ByRef oBoletim As BoletimMedicao = Nothing, Optional ByVal realizarVerificacao As Boolean = True) As AcompContrato.ValidadeAcompanhamento

		Dim validadeAcomp As New AcompContrato.ValidadeAcompanhamento(True, String.Empty)
		Dim repAcompExecContrato As New AcompExecContrato
		Dim repAcompExecContratoNumPerson As New AcompExecContrato
		Dim tipoAcao As Enumeradores.AcaoRegistro
		Dim numPersonAcPl As Integer = -1
		Dim quantidadeAcompanhada As Double = 0

		Try
			'verifica qual quantidade foi informada no formulário para realizar o acompanhamento
			If qtdAcompUnid > 0 Then 'acompanhamento para os serviços/unidades
				quantidadeAcompanhada = qtdAcompUnid
			ElseIf (acomp.QtdeAcomp_aec <> 0) And acomp.TipoTotalizacao_aec = 1 Then
				quantidadeAcompanhada = acomp.QtdeAcomp_aec
			End If

			If quantidadeAcompanhada > 0 Then
				' Verificar se o item é a serviço e possuí alguma unidade lançada no boletim
				If Not IsNothing(oBoletim) Then
					' When the bulletin's ValidarQtdeAplicadaServico returns True for this item,
					' the method returns the still-valid result and skips every write.
					If (oBoletim.ValidarQtdeAplicadaServico(CInt(acomp.Item_aec))) Then
						Return validadeAcomp
					End If
				End If
				'validando alguns itens antes de gravar (obs.: apenas algumas validações que não dependem de verificação de tipo de acompanhamento)
				validadeAcomp = PodeGravarAcompanhamentoDeExecucaoDeContrato(acomp, obra, mesPl, indice, numPerson)
				If validadeAcomp.AcompValido Then
					' In measurement mode the action is always an insert, and the lookup for an
					' existing record is skipped.
					If gravandoAcompEmMedicao Then
						tipoAcao = Enumeradores.AcaoRegistro.Inserir
					Else
						'verifica se já foi cadastrdo acompanhamento para o contrato/serviço
						repAcompExecContrato = ConsultarAcompanhamento(acomp.Empresa_aec, acomp.Contrato_aec, acomp.Cod_aec, acomp.Serv_aec, 0)
						' Without a NumPerson, any row returned by ConsultarAcompanhamento for
						' company, contract, code and service is enough to turn the save into an
						' alteration.
						If numPerson = 0 Then
							If repAcompExecContrato.RowCount = 0 Then 'não existe acompanhamento, portando será realizado um novo
								tipoAcao = Enumeradores.AcaoRegistro.Inserir
							Else
								tipoAcao = Enumeradores.AcaoRegistro.Alterar
								' Lowering a follow-up stored at 100% to below 100 is refused once
								' the month in mesPl has been closed for the obra. The closing
								' check is skipped when mesPl equals any of the three sentinel
								' dates compared here.
								If repAcompExecContrato.Porc_aec = 100 And acomp.Porc_aec < 100 Then
									' se é acompanhamento estrutura validar se pode realizar o fechamento
									If mesPl <> Date.MinValue Then
										If mesPl <> CDate("#12:00:00 AM#") AndAlso mesPl <> New Date(1899, 12, 30) Then
											Using objGerVolta As New GerVolta
												If objGerVolta.RealizouFechamento(GerVolta.TipoVolta.Mes, acomp.Empresa_aec, obra, mesPl, True) Then
													validadeAcomp.MensValidacao = "Este acompanhamento não pode ser alterado, pois já foi realizado o fechamento do mês '" & Format(mesPl, "MM/yyyy") & "'"
													validadeAcomp.AcompValido = False
													Return validadeAcomp
												End If
											End Using
										End If
									End If
								End If
							End If
						Else
							' With a NumPerson, an existing follow-up alone does not mean
							' alteration. The planning link's NumPer_AcPl is read from its first
							' row: a different NumPerson inserts a new follow-up, and the same one
							' alters the stored one, under the same 100% closing rule.
							If repAcompExecContrato.RowCount = 0 Then 'não existe acompanhamento, portando será realizado um novo
								tipoAcao = Enumeradores.AcaoRegistro.Inserir
							Else
								repAcompExecContratoNumPerson = ConsultarAcompExeContratoVinculadoAoPlanejamento(acomp.Empresa_aec, acomp.Contrato_aec, acomp.Cod_aec)
								If repAcompExecContratoNumPerson.RowCount > 0 Then
									'buscando o NumPerson que está no subitem planejado
									numPersonAcPl = CInt(repAcompExecContratoNumPerson.DefaultView.Fields("NumPer_AcPl").Value)
									'comparando NumPerson da tela com o que está na tabela de planejamento e definindo qual ação será realizada (inserção ou alteração)
									If numPerson <> numPersonAcPl Then
										tipoAcao = Enumeradores.AcaoRegistro.Inserir
									Else
										tipoAcao = Enumeradores.AcaoRegistro.Alterar
										If repAcompExecContrato.Porc_aec = 100 And acomp.Porc_aec < 100 Then
											' se é acompanhamento estrutura validar se pode realizar o fechamento
											If mesPl <> Date.MinValue Then
												If mesPl <> CDate("#12:00:00 AM#") AndAlso mesPl <> New Date(1899, 12, 30) Then
													Using objGerVolta As New GerVolta
														If objGerVolta.RealizouFechamento(GerVolta.TipoVolta.Mes, acomp.Empresa_aec, obra, mesPl, True) Then
															validadeAcomp.MensValidacao = "Este acompanhamento não pode ser alterado, pois já foi realizado o fechamento do mês '" & Format(mesPl, "MM/yyyy") & "'"
															validadeAcomp.AcompValido = False
															Return validadeAcomp
														End If
													End Using
												End If
											End If
										End If
									End If
								End If
							End If
						End If
					End If

					' The chosen action is passed down and also stamped on the result afterwards,
					' so callers can tell whether a record was inserted or altered.
					validadeAcomp = GravarAcompanhamento(tipoAcao, acomp, casaDecContrato, casaDecGeral, obra, mesPl, empresaAtiva, usuarioLogado, numPerson, qtdAcompUnid,
														 retrabalho, oBoletim, realizarVerificacao)

					validadeAcomp.TipoAcaoRegistro = tipoAcao
				End If
			End If

			Return validadeAcomp
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Distributes grouped quantities without a service-unit list, checks that the items exist only
	''' when indice = 0, and then saves every listed follow-up. The acomp argument is saved only
	''' when the list is empty, because the loop reuses the same variable. The value returned is the
	''' result of the last save made.
	''' </summary>
	Public Function GravarUmAcompanhamentoDeExecucaoDeContrato(ByVal acompanhamentos As AcompContrato.Acompanhamentos, ByVal acomp As AcompContrato.Acompanhamento, ByVal casaDecContrato As CasaDecimal, ByVal casaDecGeral As CasaDecimal, ByVal obra As String, ByVal mesPl As Date, ByVal indice As Short, ByVal gravandoAcompEmMedicao As Boolean, ByVal empresaAtiva As Short, ByVal usuarioLogado As String,
														Optional ByVal NumPer As Integer = 0,
														Optional ByVal QtdeAcomp As Double = 0,
														Optional ByVal retrabalho As Boolean = False) As AcompContrato.ValidadeAcompanhamento
		Dim validadeAcomp As New AcompContrato.ValidadeAcompanhamento

		Try
			DistribuirQtdeAcompanharAgrupadaParaServicos(acompanhamentos, casaDecContrato, Nothing)

			If indice = 0 Then
				validadeAcomp = ListaDeItensAcompanharExistenteNoContrato(acompanhamentos.ListaAcomp)
				If Not validadeAcomp.AcompValido Then Return validadeAcomp
			End If
			If acompanhamentos.ListaAcomp.Count = 0 Then
				validadeAcomp = GravarAcompanhamentoDeExecucaoDeContrato(acomp, casaDecContrato, casaDecGeral, obra,
																		 mesPl, indice, gravandoAcompEmMedicao,
																		 empresaAtiva, usuarioLogado)
			End If

			For Each acomp In acompanhamentos.ListaAcomp
				' A positive NumPer forwards NumPer, QtdeAcomp and retrabalho. A zero
				' QtdeAcomp_aec forwards no optional arguments, so the callee writes nothing
				' unless TipoTotalizacao_aec rules otherwise. Any other quantity forwards only
				' retrabalho.
				If NumPer > 0 Then
					validadeAcomp = GravarAcompanhamentoDeExecucaoDeContrato(acomp, casaDecContrato,
																			casaDecGeral, obra,
																			mesPl, indice, gravandoAcompEmMedicao,
																			empresaAtiva, usuarioLogado, NumPer, QtdeAcomp, retrabalho)
				ElseIf acomp.QtdeAcomp_aec = 0 Then
					validadeAcomp = GravarAcompanhamentoDeExecucaoDeContrato(acomp, casaDecContrato,
																			casaDecGeral, obra,
																			mesPl, indice, gravandoAcompEmMedicao,
																			empresaAtiva, usuarioLogado)
				Else
					validadeAcomp = GravarAcompanhamentoDeExecucaoDeContrato(acomp, casaDecContrato,
																			casaDecGeral, obra,
																			mesPl, indice, gravandoAcompEmMedicao,
																			empresaAtiva, usuarioLogado, retrabalho:=retrabalho)
				End If
			Next

			Return validadeAcomp
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Runs one save inside the thread's TransactionMgr, always with gravandoAcompEmMedicao False.
	''' Bulletin data is persisted before the commit so it lands together with the follow-up. An
	''' invalid result rolls back every write made along the chain, and an exception also rolls back
	''' before being rethrown.
	''' </summary>
	Public Function GravarUmAcompanhamentoDeExecucaoDeContratoComTransação(ByVal acomp As AcompContrato.Acompanhamento, ByVal casaDecContrato As CasaDecimal, ByVal casaDecGeral As CasaDecimal, ByVal obra As String, ByVal mesPl As Date, ByVal indice As Short, ByVal empresaAtiva As Short, ByVal usuarioLogado As String, Optional ByVal oBoletim As BoletimMedicao = Nothing) As AcompContrato.ValidadeAcompanhamento
		Dim validadeAcomp As New AcompContrato.ValidadeAcompanhamento
		Dim transMgr As TransactionMgr = TransactionMgr.ThreadTransactionMgr
		Try
			transMgr.BeginTransaction()
			validadeAcomp = GravarAcompanhamentoDeExecucaoDeContrato(acomp, casaDecContrato, casaDecGeral, obra,
																	 mesPl, indice, False,
																	 empresaAtiva, usuarioLogado, oBoletim:=oBoletim)

			If validadeAcomp.AcompValido Then
				If Not IsNothing(oBoletim) Then oBoletim.PersistirDadosItensContratoVinculoAcomp()
				transMgr.CommitTransaction()
			Else
				' a mensagem de inconsistência será exibida no form
				transMgr.RollbackTransaction()
			End If
			Return validadeAcomp
		Catch ex As Exception
			transMgr.RollbackTransaction()
			Throw
		End Try
	End Function

	''' <summary>
	''' Saves a batch in a fixed order. It distributes grouped quantities, rejects a zero total,
	''' checks that the items exist, and checks that the contract accepts follow-up inserts. It then
	''' saves each entry, persists the bulletin and finally runs a contract-wide quantity check. The
	''' first invalid result is returned at once, so later entries are not saved. This method does
	''' not itself undo the writes already made.
	''' </summary>
	Public Function GravarListaDeAcompanhamentoDeExecucaoDeContrato(ByVal acompanhamentos As AcompContrato.Acompanhamentos, ByVal casaDecContrato As CasaDecimal, ByVal casaDecGeral As CasaDecimal, ByVal obra As String, ByVal mesPl As Date, ByVal gravandoAcompEmMedicao As Boolean, ByVal empresaAtiva As Short, ByVal usuarioLogado As String, Optional ByVal acompServUnid As AcompContrato.AcompanhamentosServicosUnidades = Nothing, Optional ByVal oBoletim As BoletimMedicao = Nothing, Optional ByVal validacaoAPI As Boolean = False, Optional ByVal realizarVerificacao As Boolean = True) As AcompContrato.ValidadeAcompanhamento

		Dim validadeAcomp As New AcompContrato.ValidadeAcompanhamento(True, String.Empty)
		Dim resultado As ResultadoExecucao
		Dim validacaoApp As Boolean = False
		Dim dataInicioApp As String = ""
		Dim dataFimApp As String = ""

		Try
			DistribuirQtdeAcompanharAgrupadaParaServicos(acompanhamentos, casaDecContrato, acompServUnid)

			' For API calls the first follow-up's start and end dates are forwarded to the
			' contract check, so the list must not be empty here, since First throws on an empty
			' sequence.
			If validacaoAPI Then
				validacaoApp = True
				dataInicioApp = acompanhamentos.ListaAcomp.First.DtInicio_aec
				dataFimApp = acompanhamentos.ListaAcomp.First.DtFim_aec

			End If

			' The check runs after distribution, so it sees the quantities already spread over
			' services.
			If acompanhamentos.ListaAcomp.Sum(Function(x) x.QtdeAcomp_aec) = 0 Then
				validadeAcomp.AcompValido = False
				validadeAcomp.MensValidacao = "Não há mais saldo de quantidade para acompanhamento."
				Return validadeAcomp
			End If

			validadeAcomp = ListaDeItensAcompanharExistenteNoContrato(acompanhamentos.ListaAcomp)
			If Not validadeAcomp.AcompValido Then Return validadeAcomp

			Dim objGerContratos As New GerContratos
			' The contract is judged once, from the first entry's company and contract, as an
			' insert of follow-ups.
			Dim validadeContrato As AcompContrato.ValidadeContrato = objGerContratos.ContratoValidoParaAlteracaoDeItensOuAcompanhamentos(TipoAlteracao.Acompanhamentos, Enumeradores.AcaoRegistro.Inserir, True, False, validacaoApp, dataInicioApp, acompanhamentos.ListaAcomp.Item(0).Empresa_aec, acompanhamentos.ListaAcomp.Item(0).Contrato_aec, Nothing, 0, "", dataFimApp)
			If Not validadeContrato.ContratoValido Then
				validadeAcomp.AcompValido = False
				validadeAcomp.MensValidacao = validadeContrato.MensValidacao
				Return validadeAcomp
			End If


			'MST-30256 - Não gera o acompanhamento de serviço na tabela do Contrato quando em um item a Quantidade do acompanhamento é maior que o Saldo no Contrato
			For i As Integer = 0 To (acompanhamentos.ListaAcomp.Count - 1)
				' With a service-unit list, each follow-up is saved once for every unit entry with
				' the same service, using that entry's NumPerson, quantity and retrabalho.
				' Example: two unit entries for service S give two saves of the S follow-up, and a
				' follow-up with no matching entry is not saved. The loop index is passed as
				' indice.
				If (acompServUnid IsNot Nothing AndAlso acompServUnid.ListaAcompUnidServ.Count > 0) Then
					For j As Integer = 0 To (acompServUnid.ListaAcompUnidServ.Count - 1)
						If (acompanhamentos.ListaAcomp(i).Serv_aec.Equals(acompServUnid.ListaAcompUnidServ(j).Servico)) Then
							'MST-30256 - Quando não informado, considerar a quantidade do arquivo 
							validadeAcomp = GravarAcompanhamentoDeExecucaoDeContrato(acompanhamentos.ListaAcomp(i), casaDecContrato,
																		casaDecGeral, obra,
																		mesPl, i, gravandoAcompEmMedicao,
																		empresaAtiva, usuarioLogado,
																		CInt(acompServUnid.ListaAcompUnidServ(j).NumPerson),
																		acompServUnid.ListaAcompUnidServ(j).QtdeAcomp,
																		acompServUnid.ListaAcompUnidServ(j).Retrabalho)
							If Not validadeAcomp.AcompValido Then Return validadeAcomp
						End If
					Next
				Else
					' Without a unit list, the bulletin and realizarVerificacao go down so the
					' save can register items on the bulletin and honour the verification switch.
					validadeAcomp = GravarAcompanhamentoDeExecucaoDeContrato(acompanhamentos.ListaAcomp(i), casaDecContrato,
																		casaDecGeral, obra,
																		mesPl, i, gravandoAcompEmMedicao,
																		empresaAtiva, usuarioLogado, oBoletim:=oBoletim, realizarVerificacao:=realizarVerificacao)
				End If
				If Not validadeAcomp.AcompValido Then
					Return validadeAcomp
				End If
			Next

			' The bulletin is persisted only after every entry has saved successfully.
			If Not IsNothing(oBoletim) Then oBoletim.PersistirDadosItensContratoVinculoAcomp()

			' Runs after all writes, so it sees the contract's quantities including this batch. A
			' failure is reported through the result, not thrown.
			resultado = ValidarQtdeAcompanhadaContrato(acompanhamentos.ListaAcomp(0).Empresa_aec, acompanhamentos.ListaAcomp(0).Contrato_aec)
			If Not resultado.Sucesso Then
				validadeAcomp.AcompValido = resultado.Sucesso
				validadeAcomp.MensValidacao = resultado.Mensagem
				Return validadeAcomp
			End If

			Return validadeAcomp
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Performs the actual write for an action already chosen. It sets the status, derives the
	''' planning-link type, checks that the item is on the contract, and then inserts or alters the
	''' row. Afterwards it rebuilds the planning and budget links. The stored code is returned in
	''' both ValorRetorno and CodAec.
	''' </summary>
	Private Function GravarAcompanhamento(ByVal tpAcao As Enumeradores.AcaoRegistro, ByVal acomp As AcompContrato.Acompanhamento, ByVal casaDecContrato As CasaDecimal, ByVal casaDecGeral As CasaDecimal, ByVal obra As String, ByVal mes As Date, ByVal empresaAtiva As Short, ByVal usuarioLogado As String, Optional ByVal numPerson As Integer = 0, Optional ByVal qtdAcompUnid As Double = 0, Optional ByVal retrabalho As Boolean = False, Optional ByRef oBoletimMedicao As BoletimMedicao = Nothing, Optional ByVal realizarVerificacao As Boolean = True) As AcompContrato.ValidadeAcompanhamento

		Dim validadeAcomp As New AcompContrato.ValidadeAcompanhamento(True, String.Empty)
		Dim tpAcompanhamento As TipoAcompanhamento
		Dim boolAcompFechadoPorTotalizacao As Boolean = False
		Dim boolAcompVinculadoAoPlanejamento As Boolean = False
		Dim boolAcompAlteradoParaCemPorCento As Boolean = False
		Dim numAcService As Integer = 0
		Dim infoOrc As New Repositorio.AcompExeOrcamentoInfo
		Dim objGerContratos As New GerContratos
		Dim repAcExecContrato As New AcompExecContrato

		Try
			'um acompanhamento ao chegar em 100% o status muda para validado, pois assim, será descontado no planejamento
			If acomp.Porc_aec <> 100 Then
				acomp.Status_aec = 0
			Else
				'Verificando se o item é aprovador
				If realizarVerificacao = True Then
					Using objGerPermissoes As New GerPermissoes
						Dim validadePermissao As Seguranca.ValidadePermissao = objGerPermissoes.UsuarioPossuiPermissao(usuarioLogado, empresaAtiva, obra, "OBACCONT", EnumPermissaoUAU.Autorizacao_Aprovacao)
						If validadePermissao.TemPermissao = False Then
							validadeAcomp.AcompValido = False
							validadeAcomp.MensValidacao = validadePermissao.MensValidacao
							Return validadeAcomp
						End If
					End Using
				End If

				'se já está validado, não validar novamente
				Dim boolAcomJaValidado As Boolean = False
				' A zero Cod_aec means nothing is stored yet, so there is no previous status to
				' keep.
				If acomp.Cod_aec <> 0 Then
					repAcExecContrato = ConsultarAcompanhamentoContratoPorChave(acomp.Empresa_aec, acomp.Contrato_aec, acomp.Cod_aec)
					If repAcExecContrato.RowCount > 0 Then
						If repAcExecContrato.Status_aec = 2 Then boolAcomJaValidado = True
					End If
				End If
				acomp.Status_aec = If(boolAcomJaValidado, 2, 1)
			End If
			' A linked plan item makes this a Servico follow-up when SeqVincPlan_aec is empty, and
			' an Estrutura follow-up otherwise. Reaching 100% on a linked item marks it closed by
			' totalization.
			If acomp.ItemVinculadoPlan_aec <> Nothing AndAlso acomp.ItemVinculadoPlan_aec <> String.Empty Then
				If acomp.SeqVincPlan_aec Is Nothing OrElse acomp.SeqVincPlan_aec = String.Empty Then
					tpAcompanhamento = TipoAcompanhamento.Servico
				Else
					tpAcompanhamento = TipoAcompanhamento.Estrutura
				End If
				If acomp.Porc_aec = 100 Then boolAcompFechadoPorTotalizacao = True
				boolAcompVinculadoAoPlanejamento = True
			End If
			'validando se item que está sendo acompanhado está vinculado ao contrato
			If realizarVerificacao = True Then
				' Validation is skipped when realizarVerificacao is False, which the bulk path can
				' request.
				validadeAcomp = ItemAcompanharExistenteNoContrato(acomp)
				If Not validadeAcomp.AcompValido Then Return validadeAcomp
			End If

			Select Case tpAcao
				Case Enumeradores.AcaoRegistro.Inserir
					'Caso o tipo de registro seja de inserção, deve ser verificado se não está acontecendo a ultrapassagem da quantidade total a ser acompanhada, assim como em qual tabela este acompanhamento deverá estar sendo inserido, se no "Planejamento Ndm:Np", se não existir, no "Acompanhamento de Servicos Estrutura", e se não, no "Acompanhamento de servicos"
					validadeAcomp = QtdeAcompanharValidaOuExcluirAcServEstrutura(tpAcao, tpAcompanhamento, acomp, casaDecGeral, obra, mes, boolAcompFechadoPorTotalizacao, numAcService, empresaAtiva, usuarioLogado, numPerson, qtdAcompUnid, retrabalho)
					If Not validadeAcomp.AcompValido Then Return validadeAcomp

					'Será realizado o registro de acompanhamento
					acomp.Usuario_aec = usuarioLogado
					' The new code returned by the insert is written back into acomp. The bulletin
					' registration and both link writes below depend on it, so they must run after
					' this call.
					acomp.Cod_aec = InserirAcompanhamentoDeExecucaoDeContrato(acomp, casaDecContrato, qtdAcompUnid)
					' Adiciona os itens de contrato acompanhados a lista de itens.
					If Not IsNothing(oBoletimMedicao) Then
						' The item-type lookup reads the "ItensContrato" table set here. Type 0 is
						' registered on the bulletin as a service, and any other type as a
						' material.
						objGerContratos.TabelaTempItensContrato = "ItensContrato"
						If objGerContratos.RetornarTipoItemContrato(acomp.Empresa_aec, acomp.Contrato_aec, acomp.Item_aec) = 0 Then
							oBoletimMedicao.AdicionarListaItensAcompanhados(acomp.Item_aec, acomp.Cod_aec, BoletimMedicao.TipoItemContrato.Servico)
						Else
							oBoletimMedicao.AdicionarListaItensAcompanhados(acomp.Item_aec, acomp.Cod_aec, BoletimMedicao.TipoItemContrato.Material)
						End If
					End If

					validadeAcomp = GravarAcompComVinculoPlanejamento(tpAcao, tpAcompanhamento, acomp, casaDecGeral, mes, boolAcompFechadoPorTotalizacao, boolAcompVinculadoAoPlanejamento, boolAcompAlteradoParaCemPorCento, numAcService, empresaAtiva, usuarioLogado, numPerson, qtdAcompUnid, retrabalho)
					If Not validadeAcomp.AcompValido Then Return validadeAcomp
					validadeAcomp = GravarAcompContratoComVinculoOrcamento(tpAcao, acomp, obra, usuarioLogado, casaDecContrato.Qtde)
					If Not validadeAcomp.AcompValido Then Return validadeAcomp

				Case Enumeradores.AcaoRegistro.Alterar
					'Caso o tipo de ação seja alteração, serão realizadas as mesmas validações da inserção, porém, antes, se o acompanhamento já foi inserido anteriormente, ele será excluído, e assim também os seus vínculos nas tabelas de "Acompanhamento estrutura" e "Planejamento", e caso ele possua vícunlo com orçamento, também será exluído o registro referente ao Acompanhamento de serviços.
					numAcService = ObterNumAcServicoPorAcompContrato(acomp.Empresa_aec, acomp.Contrato_aec, acomp.Cod_aec)
					validadeAcomp = QtdeAcompanharValidaOuExcluirAcServEstrutura(tpAcao, tpAcompanhamento, acomp, casaDecGeral, obra, mes, boolAcompFechadoPorTotalizacao, numAcService, empresaAtiva, usuarioLogado, numPerson, qtdAcompUnid, retrabalho)
					If Not validadeAcomp.AcompValido Then Return validadeAcomp

					' Worked out before AlterarAcompanhamentoDeExecucaoDeContrato rewrites the
					' stored row.
					boolAcompAlteradoParaCemPorCento = AlterouPorcentagemParaCemPorCento(acomp)

					'Se chamada vier da API, irá realizar aqui a atribuição da quantidade informada.
					'As demais chamadas, não entrarão neste if.
					If (qtdAcompUnid > 0) Then
						' The API quantity is rounded to the contract's quantity decimals by
						' formatting and parsing it back. Example: 2.3456 with Qtde = 2 becomes
						' 2.35.
						acomp.QtdeAcomp_aec = MetodosGerais.Dbl(Format(qtdAcompUnid, "N" & casaDecContrato.Qtde))
					End If

					'Valor informado será buscado e atribuido da tela de acompanhamento Manual.
					'Adiciona os itens de contrato acompanhados a lista de itens.
					If Not IsNothing(oBoletimMedicao) Then
						objGerContratos.TabelaTempItensContrato = "ItensContrato"
						If objGerContratos.RetornarTipoItemContrato(acomp.Empresa_aec, acomp.Contrato_aec, acomp.Item_aec) = 0 Then
							oBoletimMedicao.AdicionarListaItensAcompanhados(acomp.Item_aec, acomp.Cod_aec, BoletimMedicao.TipoItemContrato.Servico)
						Else
							oBoletimMedicao.AdicionarListaItensAcompanhados(acomp.Item_aec, acomp.Cod_aec, BoletimMedicao.TipoItemContrato.Material)
						End If
					End If

					' The follow-up's stored quantity, read before the change, is what its budget link put on the sheet.
					repAcExecContrato = ConsultarAcompanhamentoContratoPorChave(acomp.Empresa_aec, acomp.Contrato_aec, acomp.Cod_aec)
					' The row is updated first. The planning link is then deleted and rebuilt by
					' GravarAcompComVinculoPlanejamento, so a stale link is never left beside the
					' new values.
					AlterarAcompanhamentoDeExecucaoDeContrato(acomp)
					ExcluirAcompExecContratoPlanejadoPorChave(acomp.Empresa_aec, acomp.Contrato_aec, acomp.Cod_aec)

					validadeAcomp = GravarAcompComVinculoPlanejamento(tpAcao, tpAcompanhamento, acomp, casaDecGeral, mes, boolAcompFechadoPorTotalizacao, boolAcompVinculadoAoPlanejamento, boolAcompAlteradoParaCemPorCento, numAcService, empresaAtiva, usuarioLogado, numPerson, qtdAcompUnid, retrabalho)

					If Not validadeAcomp.AcompValido Then Return validadeAcomp
					' When the budget link carries a planning month, that month's entry is removed
					' using the quantity read before the update. The budget link is then deleted
					' and written again from the altered follow-up.
					infoOrc = CType(ConsultarAcompExeOrcamentoPorChave(acomp.Empresa_aec, acomp.Contrato_aec, acomp.Cod_aec), AcompExeOrcamento).GetInfoData
					If Not infoOrc.IsColumnNull("MesPl_AcOrc") Then RemoverAcompanhamentoMesAlterado(acomp.Empresa_aec, obra, infoOrc.NumOrca_AcOrc, acomp.Serv_aec, infoOrc.Item_AcOrc, infoOrc.MesPl_AcOrc, repAcExecContrato.Qtde_aec, acomp.Cod_aec)

					ExcluirAcomExeOrcamentoPorChave(acomp.Empresa_aec, acomp.Contrato_aec, acomp.Cod_aec)
					validadeAcomp = GravarAcompContratoComVinculoOrcamento(tpAcao, acomp, obra, usuarioLogado, casaDecContrato.Qtde)
					If Not validadeAcomp.AcompValido Then Return validadeAcomp
			End Select

			' Both fields carry the same code, which is the new one after an insert and the
			' unchanged one after an alteration.
			validadeAcomp.ValorRetorno = acomp.Cod_aec
			validadeAcomp.CodAec = acomp.Cod_aec
			Return validadeAcomp
		Catch ex As Exception
			Throw
		End Try
	End Function

#End Region

End Class
