' Serves sale endpoints that render the sale summary and the contract evolution as Base64 PDFs,
' list a client's developments and a sale's index plans, and replace a sale's deed and collection
' statuses. Each action reads the authenticated login and runs its access, permission and
' existence checks in a fixed order, returning at the first failure. Access and permission
' failures map to NaoAutorizado, and data failures map to BadRequest. Business work is handed to
' the GerVenda managers, and each action's Catch turns any exception into ServerError.
#Region " Imports "

Imports System.Data
Imports System.Net
Imports System.Web.Http
Imports Talledex.UAU.Helpers.Extensoes
Imports Talledex.UAU.Suprimentos.Gerenciadores
Imports UAUApi.ClientesOutrosServicoTalledex
Imports UAUApi.Models.Venda
Imports UAUApi.Models.Vendas.ConsultarContatosVenda
Imports UAUApi.Models.Vendas.ConsultarVendas.RHV2
Imports UAUApi.Models.Vendas.ListarSimulacoesPersonalizadas
Imports UAUApi.Models.Vendas.ObterSimulacao
Imports UAUApi.Models.Vendas.ObterSimulacaoPessoalizada
Imports UAUApi.Models.Venda.VendaIntegracao
Imports UAUApi.Models.Venda.ConsultarVendasMultipleTables
Imports Swashbuckle.Swagger.Annotations
Imports Talledex.UAU.Vendas
Imports Talledex.UAU.Comp
Imports UAUApi.POCRepositorio.ComercializacaoVenda
Imports UAUApi.POCRepositorio
Imports UAUApi.POCRepositorio.PropostaComercial
Imports System.IO
Imports GrapeCity.ActiveReports.Export.Pdf.Section
Imports System.Drawing.Printing
Imports UAUApi.ConfigGerais
Imports Talledex.UAU.Repositorio

#End Region

Namespace Venda

	Partial Public Class VendaController
		Inherits System.Web.Http.ApiController

#Region " ConsultarEmpreendimentos "

		''' <summary>
		''' The checks run in this order: access to the project, FIRESVENDA query permission, sale
		''' exists, selected installments exist. Only then is the summary computed. The response is
		''' Ok with the Base64 PDF, or Ok with an empty string when the summary has no sale number.
		''' </summary>
		<Route("GerarPDFResumoVenda")>
		<Integracao()>
		<SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
		<SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
		<SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
		Function GerarPDFResumoVenda(request As ResumoVendaRequest) As System.Web.Http.IHttpActionResult

			' The same login is used for every check and for the summary call, and it is printed
			' upper-cased on the report as the user.
			Dim login As String = CType(AutenticadorHandler.UsuarioAutenticado(), String)

			Dim gerUsuariosPermissoes As New Talledex.UAU.Comp.GerPermissoes(), gerPermissaoUsuario As New Talledex.UAU.Comp.Seguranca.ValidadePermissao()
			Dim gerObras As New Talledex.UAU.Comp.GerObras(), gerEmpresas As New Talledex.UAU.Comp.GerEmpresas()
			Dim gerVenda As New Talledex.UAU.Comp.GerVenda, resultadoExecucao As Talledex.UAU.Comp.ResultadoExecucao = New Talledex.UAU.Comp.ResultadoExecucao()
			Dim gerVendaVendas As New Talledex.UAU.Vendas.Gerenciadores.GerVenda()
			Dim resumoVenda As New Talledex.UAU.Vendas.DTOResumoVenda
			Dim resumoVendaIntegracao As New UAUApi.Models.Venda.VendaIntegracao.ResumoVenda
			Dim descontoAntecipacaoRequest As New UAUApi.Models.Venda.VendaIntegracao.DescontoAntecipacao()
			Dim listaDTODadosParcelaVenda As New List(Of DTODadosParcelaVenda)
			Dim pdfBase64 As String = String.Empty
			Dim pdf_Stream As New MemoryStream()
			Dim sectionpdf As New PdfExport()
			Dim configGeraisController As New ConfigGeraisController()
			Dim gerDescontoAntecipacao As New Talledex.UAU.Vendas.DTODescontoAntecipacao()

			Try

				' Access is tested before permission, so a user without access to the project is
				' refused even when holding FIRESVENDA.
				resultadoExecucao = gerObras.VerificarUsuarioAcessoNaObra(login, request.codigoEmpresa, request.codigoObra)

				If (Not resultadoExecucao.Sucesso) Then

					Return ResponseHandler.NaoAutorizado(resultadoExecucao.Mensagem)

				End If

				'Pemissão independe do usuário aceitar ou não o contrato.
				gerPermissaoUsuario = gerUsuariosPermissoes.UsuarioPossuiPermissao(login, "FIRESVENDA", EnumPermissaoUAU.Consulta)

				If (Not gerPermissaoUsuario.TemPermissao) Then
					Return ResponseHandler.NaoAutorizado(gerPermissaoUsuario.MensValidacao)
				End If

				' A sale missing from the summary data is answered with BadRequest, not
				' NaoAutorizado.
				resultadoExecucao = gerVenda.VerificaResumoVendaExiste(request.codigoEmpresa, request.codigoObra, request.numeroVenda)

				If (Not resultadoExecucao.Sucesso) Then
					Return ResponseHandler.BadRequest(resultadoExecucao.Mensagem)
				End If

				' Selected installments are optional. Each one becomes a DTODadosParcelaVenda
				' keyed by the request's company, project and sale, with dataCalculo filling all
				' three date slots and zeros for the values. With no parcelas, the list stays
				' empty and RetornarResumoVenda receives it empty.
				If Not IsNothing(request.parcelas) Then
					For Each item As ParcelasResumoVendaRequest In request.parcelas
						listaDTODadosParcelaVenda.Add(New DTODadosParcelaVenda(request.codigoEmpresa, request.codigoObra, request.numeroVenda, item.numeroParcela,
																		   item.numeroParcelaGeral, 0, item.tipoParcela, request.dataCalculo, 0, request.dataCalculo,
																		   request.dataCalculo, 0, False, ""))
					Next

					' A failed existence check returns its message as BadRequest before any
					' summary is computed.
					resultadoExecucao = gerVendaVendas.VerificarParcelaContasReceberExiste(listaDTODadosParcelaVenda)

					If (Not resultadoExecucao.Sucesso) Then
						Return ResponseHandler.BadRequest(resultadoExecucao.Mensagem)
					End If
				End If

				' Without descontoAntecipacao, the DTO keeps the values it was constructed with
				' and is still passed to the summary.
				If Not IsNothing(request.descontoAntecipacao) Then
					gerDescontoAntecipacao.PercentualDesconto = request.descontoAntecipacao.percentualDescAntecipacao
					gerDescontoAntecipacao.TipoDesconto = request.descontoAntecipacao.tipoDescAntecipacao
					gerDescontoAntecipacao.DescontoAteHabitese = request.descontoAntecipacao.descontoAteHabitese
				End If

				resumoVenda = gerVendaVendas.RetornarResumoVenda(request.codigoEmpresa, request.codigoObra, request.numeroVenda, request.dataCalculo, request.dataCorrecao, request.antecipar, request.aplicarDescontoGeral,
																 request.percentualDescontoGeral, request.aplicarDescontoAntecipacao, login, listaDTODadosParcelaVenda, gerDescontoAntecipacao)

				' A failed result stops the request only when it carries a message. A failure with
				' an empty message goes on to build the report.
				If (Not resumoVenda.resultado.Sucesso And Not String.IsNullOrEmpty(resumoVenda.resultado.Mensagem)) Then
					Return ResponseHandler.BadRequest(resumoVenda.resultado.Mensagem)
				End If

				' The integration model is built from the business summary so that its receivable
				' and received totals, and the applied discount, can be handed to the report.
				resumoVendaIntegracao = PreencherResumoVenda(resumoVenda)

				Dim rptResumoVenda As New rptResumoVenda

				' A summary with sale number 0 skips the report entirely, and the action returns
				' Ok with the empty pdfBase64.
				If resumoVenda.numeroVenda > 0 Then
					With rptResumoVenda
						.DataSource = resumoVenda.listaParcelas
						.dtUnidade = MetodosGerais.RetornaDataTable(gerVendaVendas.ConsultarUnidadeVenda(request.codigoEmpresa, request.codigoObra, request.numeroVenda))
						.TotaisAReceber = resumoVendaIntegracao.totaisareceber
						.TotaisRecebidos = resumoVendaIntegracao.totaisrecebido
						.DescontoAplicado = PreencherDescontoAplicado(resumoVendaIntegracao, request.aplicarDescontoGeral, request.percentualDescontoGeral, request.aplicarDescontoAntecipacao)
						.dtCalculo = request.dataCalculo
						.dtCorrecao = request.dataCorrecao
						' The company lookup result is cast to _Empresas. A result of any other
						' type throws and ends in ServerError.
						.NomeEmpresa = DirectCast(gerEmpresas.ConsultarEmpresaChave(request.codigoEmpresa), Talledex.UAU.Repositorio._Empresas).Desc_emp
						.CodigoEmpresaUauWeb = configGeraisController.RetornarConfiguracoesGerais("ConfGeral", "WCodigoEmpresaTalledex")
						.NumVenda = request.numeroVenda
						.codObra = request.codigoObra.CustomToUpper()
						.NomeCliente = resumoVenda.nomeCliente.ToUpper()
						.usuario = login.CustomToUpper()
						' totalParcSelecionadas is set only when installments were selected;
						' otherwise the report keeps its own value.
						If Not IsNothing(request.parcelas) Then .totalParcSelecionadas = request.parcelas.Count
						' Page settings must be in place before Run, since Run lays out the pages
						' with them. The contract evolution report uses the same values.
						.Document.Printer.PrinterName = ""
						.PageSettings.Margins.Left = 0.1F
						.PageSettings.Margins.Top = 0.2F
						.PageSettings.Margins.Right = 0.0F
						.PageSettings.Margins.Bottom = 0.9F
						.PageSettings.PaperWidth = 8.1F
						.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
						.PageSettings.PaperKind = PaperKind.A4
						.Run()
					End With

					' Export reads the document produced by Run, so it has to follow it. The whole
					' memory stream is then encoded as Base64.
					sectionpdf.Export(rptResumoVenda.Document, pdf_Stream)
					pdfBase64 = Convert.ToBase64String(pdf_Stream.ToArray())
				End If

				Return Ok(pdfBase64)

			Catch exception As Exception

				Return ResponseHandler.ServerError(exception)

			End Try

		End Function

		''' <summary>
		''' Uses the same project access, FIRESVENDA permission and sale existence checks as the
		''' summary PDF, but takes no installments, dates or discounts. The PDF is built only when
		''' the evolution has at least one monthly total; otherwise Ok is returned with an empty
		''' string.
		''' </summary>
		<Route("GerarPDFEvolucaoContrato")>
		<Integracao()>
		<SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
		<SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
		<SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
		Function GerarPDFEvolucaoContrato(request As EvolucaoContratoVendaRequest) As System.Web.Http.IHttpActionResult

			Dim login As String = CType(AutenticadorHandler.UsuarioAutenticado(), String)

			Dim gerUsuariosPermissoes As New Talledex.UAU.Comp.GerPermissoes(), gerPermissaoUsuario As New Talledex.UAU.Comp.Seguranca.ValidadePermissao()
			Dim gerObras As New Talledex.UAU.Comp.GerObras(), gerEmpresas As New Talledex.UAU.Comp.GerEmpresas()
			Dim gerVenda As New Talledex.UAU.Comp.GerVenda, resultadoExecucao As Talledex.UAU.Comp.ResultadoExecucao = New Talledex.UAU.Comp.ResultadoExecucao()
			Dim gerVendaVendas As New Talledex.UAU.Vendas.Gerenciadores.GerVenda()
			Dim gerEvolucaoContrato As New Talledex.UAU.Vendas.DTOEvolucaoContrato()

			Dim pdfBase64 As String = String.Empty
			Dim pdf_Stream As New MemoryStream()
			Dim sectionpdf As New PdfExport()
			Dim configGeraisController As New ConfigGeraisController()

			Try

				'O cliente envia a empresa e obra aqui para poder validar se o usuário tem acesso ou não a essa obra.
				resultadoExecucao = gerObras.VerificarUsuarioAcessoNaObra(login, request.codigoEmpresa, request.codigoObra)

				If (Not resultadoExecucao.Sucesso) Then

					Return ResponseHandler.NaoAutorizado(resultadoExecucao.Mensagem)

				End If

				'Pemissão independe do usuário aceitar ou não o contrato.
				gerPermissaoUsuario = gerUsuariosPermissoes.UsuarioPossuiPermissao(login, "FIRESVENDA", EnumPermissaoUAU.Consulta)

				If (Not gerPermissaoUsuario.TemPermissao) Then

					Return ResponseHandler.NaoAutorizado(gerPermissaoUsuario.MensValidacao)

				End If

				resultadoExecucao = gerVenda.VerificaResumoVendaExiste(request.codigoEmpresa, request.codigoObra, request.numeroVenda)

				If (Not resultadoExecucao.Sucesso) Then
					Return ResponseHandler.BadRequest(resultadoExecucao.Mensagem)
				End If

				' The evolution is computed from company, project and sale alone.
				gerEvolucaoContrato = gerVendaVendas.RetornarEvolucaoContrato(request.codigoEmpresa, request.codigoObra, request.numeroVenda)

				Dim rpt As New rptEvolucaoContrato
				If gerEvolucaoContrato.listaTotaisMesesEvolucao.Count > 0 Then
					With rpt

						' Monthly totals feed the report rows, while header, unit and holders come
						' from the Cabecalho, Unidade and Titulares tables of
						' DemonstrativoCliente. Asking a DataSet for a table name it lacks yields
						' Nothing.
						.DataSource = gerEvolucaoContrato.listaTotaisMesesEvolucao
						.NomeEmpresaUauWeb = DirectCast(gerEmpresas.ConsultarEmpresaChave(request.codigoEmpresa), _Empresas).Desc_emp
						.CodigoEmpresaUauWeb = configGeraisController.RetornarConfiguracoesGerais("ConfGeral", "WCodigoEmpresaTalledex")
						.Usuario = login.CustomToUpper()
						.dtCabecalho = gerEvolucaoContrato.DemonstrativoCliente.Tables("Cabecalho")
						.dtUnidade = gerEvolucaoContrato.DemonstrativoCliente.Tables("Unidade")
						.dtTitulares = gerEvolucaoContrato.DemonstrativoCliente.Tables("Titulares")
						' Shown as the project code, then " - ", then the description read from
						' the project record.
						.DescricaoEmpreendimento = request.codigoObra & " - " & DirectCast(gerObras.ConsultarObraChave(request.codigoEmpresa, request.codigoObra), _Obras).Descr_obr
						.Document.Printer.PrinterName = ""
						.PageSettings.Margins.Left = 0.1F
						.PageSettings.Margins.Top = 0.2F
						.PageSettings.Margins.Right = 0.0F
						.PageSettings.Margins.Bottom = 0.9F
						.PageSettings.PaperWidth = 8.1F
						.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
						.PageSettings.PaperKind = PaperKind.A4
						.Run()
					End With

					sectionpdf.Export(rpt.Document, pdf_Stream)
					pdfBase64 = Convert.ToBase64String(pdf_Stream.ToArray())

				End If

				Return Ok(pdfBase64)

			Catch exception As Exception

				Return ResponseHandler.ServerError(exception)

			End Try

		End Function


#End Region


#Region " ConsultarEmpreendimentos "

		''' <summary>
		''' Returns every table of the developments DataSet as JSON. No project access or permission
		''' check runs here; the only restriction is the login-length rule below.
		''' </summary>
		<Route("ConsultarEmpreendimentosCliente")>
		<Integracao()>
		<SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
		<SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
		<SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
		Function ConsultarEmpreendimentosCliente(request As ConsultarEmpreendimentosClienteRequest) As System.Web.Http.IHttpActionResult

			Dim gerVenda As New Talledex.UAU.Comp.GerVenda
			Dim dts As DataSet
			Dim login As String = CType(AutenticadorHandler.UsuarioAutenticado(), String)

			Try

				' A login longer than 8 characters must resolve to the same person code as
				' codigo_usuario; shorter logins skip the check. For example, a 10-character login
				' whose person code is 15, asking for codigo_usuario 20, gets NaoAutorizado.
				' AndAlso keeps the person lookup from running for short logins.
				If login.Length > 8 AndAlso New Talledex.UAU.Comp.GerPessoas().ConsultarPessoasPorLoginPortal(login).Cod_pes <> request.codigo_usuario Then
					Return ResponseHandler.NaoAutorizado("O usuário logado só pode consultar os seus próprios empreendimentos.")
				End If

				dts = MetodosGerais.RetornaDataSet(gerVenda.ConsultaEmpreendimentosClienteParaBoleto(request.codigo_usuario))

				Return Utilitarios.RetornaDataSetJson(dts)

			Catch exception As Exception

				Return ResponseHandler.ServerError(exception)

			End Try

		End Function

#End Region

#Region " ConsultarPlanoIndexadoresVenda "

		''' <summary>
		''' Only project access is checked; no permission code is needed to read the index plans.
		''' </summary>
		<Route("ConsultarPlanoIndexadoresVenda")>
		<Integracao()>
		<SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
		<SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
		<SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
		Function ConsultarPlanoIndexadoresVenda(request As ConsultarPlanoIndexadoresVendaRequest) As System.Web.Http.IHttpActionResult

			Dim gerVenda As New Talledex.UAU.Comp.GerVenda
			Dim dts As DataSet
			Dim login As String = CType(AutenticadorHandler.UsuarioAutenticado(), String)
			Dim gerObras As New Talledex.UAU.Comp.GerObras()
			Dim resultadoExecucao As Talledex.UAU.Comp.ResultadoExecucao

			Try

				resultadoExecucao = gerObras.VerificarUsuarioAcessoNaObra(login, request.empresa, request.obra)

				If (Not resultadoExecucao.Sucesso) Then
					Return ResponseHandler.NaoAutorizado(resultadoExecucao.Mensagem)
				End If

				' The query's default view is cast to a UAUADODB recordset and wrapped in a
				' DataSet whose table is named PlanoIdx. Only that first table is returned as
				' JSON.
				dts = MetodosGerais.RetornaDataSet(DirectCast(gerVenda.ConsultarPlanoIdxVenda(request.empresa, request.obra, request.venda).DefaultView, UAUADODB.Recordset), "PlanoIdx")

				Return Utilitarios.RetornaDataTableJson(dts.Tables(0))

			Catch exception As Exception

				Return ResponseHandler.ServerError(exception)

			End Try

		End Function

#End Region

#Region "ManterStatusEscrituracao"
		''' <summary>
		''' Serviço responsável por alterar o status de escritura de uma venda
		''' </summary>
		''' <remarks></remarks>
		<Route("ManterStatusEscrituracaoVenda")>
		<Integracao()>
		<SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
		<SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
		<SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição", GetType(ResponseHandler))>
		Function ManterStatusEscrituracaoVenda(request As ManterStatusEscrituracaoVendaRequest) As System.Web.Http.IHttpActionResult

			Dim resultadoExecucao As New Talledex.UAU.Comp.ResultadoExecucao
			Dim geeVenda As New Talledex.UAU.Vendas.Gerenciadores.GerVenda
			Dim login As String = CType(AutenticadorHandler.UsuarioAutenticado(), String)
			Dim lstCodigoStatus As New List(Of Classes.CodigoStatus)

			Try
				' Conservação do estado: Se por ventura a propriedade da lista de código do status estiver vazia, não faremos nada.
				' No metodo de alterar, não podemos limpar o status de escritura, apenas alterar.
				If (Not IsNothing(request.statusEscrituracao)) Then
					' A missing or empty statusEscrituracao leaves lstCodigoStatus empty, and
					' AlterarStatusEscrituracao is still called with that empty list. Only each
					' item's codigo is carried over.
					If (request.statusEscrituracao.Count) > 0 Then
						lstCodigoStatus = (request.statusEscrituracao.Select(Function(item) New Classes.CodigoStatus With {.codigo = item.codigo}).ToList())
					End If
				End If
				' Chamada a camada de negócios passando em busca de manutenção nas tabelas
				resultadoExecucao = geeVenda.AlterarStatusEscrituracao(request.empresa, request.obra, request.venda, lstCodigoStatus, login)

				If (Not resultadoExecucao.Sucesso) Then
					' A failure flagged on the field "permissao" becomes NaoAutorizado, and any
					' other failure becomes BadRequest. A failure with no CampoValidado makes
					' Equals throw, which ends in ServerError.
					If (resultadoExecucao.CampoValidado.Equals("permissao")) Then
						Return ResponseHandler.NaoAutorizado(resultadoExecucao.Mensagem)
					Else
						Return ResponseHandler.BadRequest(resultadoExecucao.Mensagem)
					End If
				End If
				' Caso passe por todas validações acima retornamos sucesso para o client
				Return ResponseHandler.OkResultadoExecusao(resultadoExecucao)

			Catch exception As Exception

				Return ResponseHandler.ServerError(exception)

			End Try
		End Function

#End Region

#Region "ManterStatusCobranca"

		''' <summary>
		''' Serviço responsável por alterar os status de cobrança de uma venda
		''' </summary>
		''' <remarks></remarks>
		<Route("ManterStatusCobrancaVenda")>
		<Integracao()>
		<SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
		<SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
		<SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição", GetType(ResponseHandler))>
		Function ManterStatusCobrancaVenda(request As ManterStatusCobrancaVendaRequest) As System.Web.Http.IHttpActionResult

			Dim resultadoExecucao As New Talledex.UAU.Comp.ResultadoExecucao
			Dim geeVenda As New Talledex.UAU.Vendas.Gerenciadores.GerVenda
			Dim login As String = CType(AutenticadorHandler.UsuarioAutenticado(), String)
			Dim lstCodigoStatus As New List(Of Classes.CodigoStatus)
			Dim validacaodeVendas As New Talledex.UAU.Vendas.Validacoes.ValidacoesDaVenda
			Dim codigosNaoNumericos As String = String.Empty
			Dim codigosNaoCadastrados As String = String.Empty
			' Filled only when both statusCobranca and tipoParcela are sent, for the
			' installment-type check.
			Dim colecaoTipoECategoriaDasParcelas As New Dictionary(Of String, Byte?)

			Try
				' Conservação do estado: Se por ventura a propriedade da lista de código do status estiver vazia, não faremos nada.
				' No metodo de alterar, não podemos limpar o status de cobrança, apenas alterar.
				If (Not IsNothing(request.statusCobranca)) Then
					If (request.statusCobranca.Count) > 0 Then
						lstCodigoStatus = (request.statusCobranca.Select(Function(item) New Classes.CodigoStatus With {.codigo = item.codigo}).ToList())
					End If

					' Every code is checked before any reply, so one response lists all bad codes.
					' Non-numeric codes are not looked up; numeric ones are looked up among active
					' collection statuses.
					For Each item As Classes.CodigoStatus In lstCodigoStatus
						If (Not (IsNumeric(item.codigo))) Then
							codigosNaoNumericos += item.codigo & ", "
						Else
							Dim statusEncontrado = ConsultarStatusCobrancaAtiva(item.codigo)

							If (statusEncontrado.RowCount = 0) Then
								codigosNaoCadastrados += item.codigo & ", "
							End If
						End If
					Next

					If (Not codigosNaoNumericos.Equals("")) Then
						' Drops the trailing ", ". For "A, B, ", Trim gives "A, B," (5
						' characters), and Left keeps 4, leaving "A, B".
						codigosNaoNumericos = Left(codigosNaoNumericos, Trim(codigosNaoNumericos).Length - 1)
						' Non-numeric codes are reported first. When both kinds occur, the
						' unregistered ones are not mentioned.
						Return ResponseHandler.BadRequest("Os códigos dos status de cobrança abaixo devem ser numéricos:" & vbNewLine & codigosNaoNumericos & ".")
					End If

					If (Not codigosNaoCadastrados.Equals("")) Then
						codigosNaoCadastrados = Left(codigosNaoCadastrados, Trim(codigosNaoCadastrados).Length - 1)
						Return ResponseHandler.BadRequest("Os códigos de status de cobrança abaixo, não estão cadastrados ou estão inativos:" & vbNewLine & codigosNaoCadastrados & ".")
					End If

					' The installment type is checked against the type catalogue only inside this
					' block, that is, only when statusCobranca is sent.
					If (Not IsNothing(request.tipoParcela)) Then
						colecaoTipoECategoriaDasParcelas = geeVenda.ColecaoTipoECategoriaDasParcelas()

						If (Not validacaodeVendas.TipoDaParcelaExiste(request.tipoParcela, colecaoTipoECategoriaDasParcelas)) Then
							Return ResponseHandler.BadRequest("O tipo de parcela informado não está cadastrado.")
						End If
					End If
				End If

				' numeroParcela, numeroParcelaGeral and tipoParcela go together: all or none. For
				' example, numeroParcela 3 with the other two missing returns BadRequest, while
				' sending none of them targets the whole sale.
				If ((Not IsNothing(request.tipoParcela) Or Not IsNothing(request.numeroParcela) Or Not IsNothing(request.numeroParcelaGeral)) And
					(IsNothing(request.tipoParcela) Or IsNothing(request.numeroParcela) Or IsNothing(request.numeroParcelaGeral))) Then
					Return ResponseHandler.BadRequest("Para alterar os status cobrança da parcela, é necessário preencher os parâmtros numeroParcela, numeroParcelaGeral e tipoParcela.")
				End If

				' The installment must exist in accounts receivable for the sale. A blank
				' tipoParcela skips this lookup.
				If (Not String.IsNullOrWhiteSpace(request.tipoParcela)) Then
					Dim contas_receber = geeVenda.ConsultarContasReceberPorParcela(request.empresa, request.obra, request.venda, request.numeroParcela, request.numeroParcelaGeral, request.tipoParcela)

					If (contas_receber.RowCount = 0) Then
						Return ResponseHandler.BadRequest("Não foram encontradas parcelas com o tipo e número preenchidos nos parâmetros. Por favor verifique se o que você informou corresponde a alguma parcela da venda informada.")
					End If
				End If

				' Missing numbers become 0 before the business call, so a sale-level change
				' reaches AlterarStatusCobranca with 0, 0 and no tipoParcela.
				If (IsNothing(request.numeroParcela)) Then
					request.numeroParcela = 0
				End If

				If (IsNothing(request.numeroParcelaGeral)) Then
					request.numeroParcelaGeral = 0
				End If

				'Chamada a camada de negócios passando em busca de manutenção nas tabelas
				resultadoExecucao = geeVenda.AlterarStatusCobranca(request.empresa, request.obra, request.venda, lstCodigoStatus, login, request.numeroParcela, request.numeroParcelaGeral, request.tipoParcela)

				' Uses the same mapping as the deed status: "permissao" failures become
				' NaoAutorizado, and others become BadRequest.
				If (Not resultadoExecucao.Sucesso) Then
					If (resultadoExecucao.CampoValidado.Equals("permissao")) Then
						Return ResponseHandler.NaoAutorizado(resultadoExecucao.Mensagem)
					Else
						Return ResponseHandler.BadRequest(resultadoExecucao.Mensagem)
					End If
				End If
				' Caso passe por todas validações acima retornamos sucesso para o client
				Return ResponseHandler.OkResultadoExecusao(resultadoExecucao)
			Catch exception As Exception
				Return ResponseHandler.ServerError(exception)
			End Try

		End Function

#End Region

	End Class
End Namespace
