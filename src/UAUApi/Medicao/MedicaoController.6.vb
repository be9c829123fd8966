' Provides Web API actions that approve, create and delete contract measurements, and that list
' measurements or measurement items by a service or material code. The write actions share one
' shape: they read the authenticated user, check permission or request data, run business checks
' that return objects with Sucesso and Mensagem, and turn any failure into a 400 response.
' Database changes go through the per-thread manager from DAL.TransactionMgr, which is fetched
' before each Try so that the Catch can roll it back and return a 500 through
' ResponseHandler.ServerError. ManterMedicao commits all of its steps before it reads back the
' full measurement it returns. The two query actions map the rows of the first table of a data set
' into response models.
Imports System.Net
Imports System.Web.Http
Imports System.Web.Http.Description
Imports System.Web.Services.Description
Imports FluentValidation.WebApi
Imports Talledex.UAU
Imports Talledex.UAU.Comp
Imports Talledex.UAU.AppServices.Base.AppService
Imports Talledex.UAU.AppServices.Base.AppService.Jobs
Imports Talledex.UAU.Cobranca.Services.DTO
Imports Talledex.UAU.Suprimentos.Interfaces.Services
Imports Talledex.UAU.Suprimentos.Infra.WcfHelper
Imports Talledex.UAU.Geral.AppService
Imports Swashbuckle.Swagger.Annotations
Imports Talledex.UAU.Vendas.Validacoes
Imports UAUApi.Models.Descontos
Imports UAUApi.Models.Medicao
Imports UAUApi.Models.Principal
Imports UAUApi.Models.Sindicos
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.Reports.Services.DTO
Imports Talledex.UAU.Obras

Namespace Medicao
    Partial Public Class MedicaoController

        Inherits ApiController

        ''' <summary>
        ''' Aprovar medição.
        ''' </summary>
        <Route("AprovarMedicaoContrato")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Medição de contrato", GetType(ResultadoExecucaoResponse))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function AprovarMedicaoContrato(request As AprovarMedicaoContratoRequest) As IHttpActionResult

            ' The manager is taken outside the Try so the Catch can reach it. In this action it is
            ' opened only around the last-measurement contract update near the end, so the earlier
            ' checks and the approval call run before any BeginTransaction issued here.
            Dim transactionMgr = DAL.TransactionMgr.ThreadTransactionMgr()
            Try
                Dim ctrlMedicao As New GerMedicao
                Dim contMedicao As MedicaoContrato = New MedicaoContrato
                Dim resultado As New ResultadoExecucao
                Dim regUsuario As New GerUsuarios
                Dim vlrLiquido As Double

                Dim resultadoAprova As Talledex.UAU.Comp.ResultadoExecucaoResponse = New Talledex.UAU.Comp.ResultadoExecucaoResponse
                Dim mensErroAdto As String = ""
                Dim regMedicao As New Repositorio.Medicoes
                Dim resultadoAlcada As New ResultadoExecucao


                Dim regContrato As New GerContratos
                Dim regComp As New Talledex.UAU.Repositorio.Contratos

                'Validações
                Dim regValidacoes As New ValidacoesDaVenda
                Dim varusertmp As String
                Dim contDesc As New GerDescontosContrato
                Dim regAnexos As New GerAnexo
                Dim codComentario As String = ""
                Dim regAlcada As New GerAlcada

                ' The authenticated user name is passed unchanged to the checks and upper-cased
                ' where the approval and the comment are recorded.
                varusertmp = AutenticadorHandler.UsuarioAutenticado

                ' A measurement number of zero is rejected before any database lookup is made.
                If request.medicao = 0 Then
                    Return ResponseHandler.BadRequest("Nenhuma medição foi informada.")
                End If

                'Valida o departamento/cargo informado no request.
                If Not String.IsNullOrEmpty(request.departamento) Then
                    ' This check runs only when a department is sent. The cargo may be empty: for
                    ' departamento "D1" with no cargo, the message ends at "Departamento: D1", and
                    ' " Cargo: x" is appended only when a cargo is given.
                    If Not regUsuario.ValidarDepartamentoCargoExisteLotacaoUsuario(varusertmp, request.departamento, request.cargo).Sucesso Then
                        Return ResponseHandler.BadRequest("Usuário não pertence ao departamento/cargo informado." & vbNewLine &
                                                      "Departamento: " & request.departamento &
                                                      IIf(Not String.IsNullOrEmpty(request.cargo), " Cargo: " & request.cargo, ""))
                    End If
                End If
                'Valida os dados informados para empresa/contrato. Não é possível fazer via controle porque feito dessa forma gera erro de referencia circular no UAU.
                'Envolve as seguintes atividades: 29 - 129
                'Empresa
                If regValidacoes.EmpresaExiste(request.empresa) = False Then
                    ' The company is checked here by hand, not by a request validator, as the
                    ' existing comment above explains.
                    Return ResponseHandler.BadRequest("A empresa " & request.empresa & " não existe no sistema UAU.")
                End If
                'Contrato
                regComp = regContrato.ConsultarContratoPorChave(request.empresa, request.contrato)
                ' From this point, failures return a ResultadoExecucaoResponse body with sucesso
                ' False instead of a ResponseHandler body. The Obra_cont of the loaded contract is
                ' the obra used by every later approval check.
                If regComp.RowCount = 0 Then
                    resultadoAprova.sucesso = False
                    resultadoAprova.mensagem = String.Format("O contrato informado <{0}> não existe para a empresa informada <{1}>.", request.contrato, request.empresa)
                    Return Content(HttpStatusCode.BadRequest, resultadoAprova)
                End If

                'Verifica se a medição pode ser aprovada.
                resultado = ValidarAprovacaoMedicaoContrato(request.empresa, CStr(request.contrato), CStr(request.medicao),
                                                            varusertmp,
                                                            regComp.Obra_cont,
                                                            request.departamento,
                                                            request.cargo,
                                                            IIf(request.Codigojustificativa > 0, True, False),
                                                            True,
                                                            True,
                                                            0)
                ' The justification flag is True only when Codigojustificativa is above zero, so
                ' code 7 gives True and 0 gives False. The other trailing arguments are fixed for
                ' this route, and any failure message from ValidarAprovacaoMedicaoContrato is
                ' passed to the caller unchanged.
                If resultado.Sucesso = False Then
                    resultadoAprova.sucesso = False
                    resultadoAprova.mensagem = resultado.Mensagem
                    Return Content(HttpStatusCode.BadRequest, resultadoAprova)
                End If

                ' The net value of the measurement is read once and then used by both the
                ' approval-limit check and the advance test below.
                vlrLiquido = ctrlMedicao.BuscarValorLiquidoMedicao(request.empresa, request.contrato, request.medicao)

                ' Checks the user's approval limit of type AprovCentral for this company and obra
                ' against the net value. A failure stops the approval and returns the limit's own
                ' message.
                resultadoAlcada = regAlcada.ValidaAlcadaUsuario(request.empresa, regComp.Obra_cont, "", "", vlrLiquido, varusertmp, GerAlcada.EnumTipoAlcada.AprovCentral, 0)

                If resultadoAlcada.Sucesso = False Then
                    resultadoAprova.sucesso = False
                    resultadoAprova.mensagem = resultadoAlcada.Mensagem
                    Return Content(HttpStatusCode.BadRequest, resultadoAprova)
                End If

                ' Tests whether pending advances would push the contract past its value if this
                ' net amount were approved. mensErroAdto is handed in so its text can be added to
                ' the failure message, and the format string shows values with six decimal places.
                Dim testeAdto = contMedicao.TestaAdiantamento(request.empresa, request.contrato, vlrLiquido,
                                                           True,
                                                           regComp.Obra_cont,
                                                           0,
                                                           False,
                                                           0,
                                                           mensErroAdto,
                                                           True,
                                                           request.medicao,
                                                           False,
                                                           "###,###,###,###,##0.000000")
                ' The failure message gets the "Verifique…" line only when mensErroAdto is not
                ' empty. In that case a blank line is left in its place, followed by the company,
                ' contract and measurement numbers.
                If testeAdto = False Then
                    resultadoAprova.sucesso = False
                    resultadoAprova.mensagem = "A medição não pode ser aprovada, ainda existem adiantamentos a serem vinculados." & vbNewLine &
                                               "Sem vincular os adiantamentos, o valor do seu contrato será extrapolado." & vbNewLine &
                                               If(mensErroAdto <> "", "Verifique no contrato e suas medições o(s) item(ns): " & mensErroAdto, "") & vbNewLine &
                                               "Empresa: " & request.empresa & vbNewLine &
                                               "Contrato: " & request.contrato & vbNewLine &
                                               "Medição: " & request.medicao

                    Return Content(HttpStatusCode.BadRequest, resultadoAprova)
                End If

                'Validar Retencao Calc Desc Medicao
                resultadoAlcada = contDesc.ValidarValorMinimoRetencaoCalcDescMedicao(request.empresa, request.contrato, request.medicao, "$")
                ' A failed minimum-retention check does not block approval. Its message is saved
                ' as a negotiation comment keyed like "MEDICAO: 1-10-3" for company 1, contract
                ' 10, measurement 3, the CalcComentMed attachment links for that key are
                ' refreshed, and the flow continues.
                If resultadoAlcada.Sucesso = False Then
                    codComentario = "MEDICAO: " & request.empresa & "-" & request.contrato & "-" & request.medicao
                    regAnexos.InserirComentario(GerAnexo.TipoComentario.Negociacao, codComentario, resultadoAlcada.Mensagem, Now, varusertmp.ToUpper, request.empresa, Nothing, GerAnexo.TipoSelecaoComentario.Todos, Nothing)
                    regAnexos.AtualizarVinculos(GerAnexo.TipoAnexo.CalcComentMed, codComentario, request.empresa, True)
                End If

                ' This is the approval itself. It records the upper-cased user, the department and
                ' cargo, and the justification code and note, and its result decides between the
                ' success and failure branches below.
                resultado = contMedicao.AprovaMedicao(request.empresa, request.contrato, request.medicao, varusertmp.ToUpper, regComp.Obra_cont, request.departamento, request.cargo, request.Codigojustificativa, request.Observacaojustificativa, True)
                If resultado.Sucesso Then
                    ' The measurement is reloaded after approval so that the stored status and the
                    ' last-measurement flag are read as they stand after AprovaMedicao.
                    regMedicao.LoadByPrimaryKey(request.medicao, request.contrato, request.empresa)
                    ' Discounts and additions are recalculated only when the reloaded status is 1
                    ' or 2. Any other status skips both the recalculation and the contract update.
                    If (regMedicao.Status_med = 1 Or regMedicao.Status_med = 2) Then
                        ' The measurement object is prepared before CalcularDescontosEAcrescimos
                        ' runs on the reloaded company, contract and measurement keys.
                        contMedicao.PrepararAmbiente(False, New Comp.FormatarUtil().FormatarCasasDecPreco(2), False)
                        contMedicao.CalcularDescontosEAcrescimos(regMedicao.Empresa_med, regMedicao.Contrato_med, regMedicao.Cod_med, 1, "", True, False, 0)

                        ' Only a measurement stored as the last one (Ultima_med = 1) updates the
                        ' contract situation, inside its own transaction. A failed update rolls
                        ' back and returns 400 with the update's message.
                        If (regMedicao.Ultima_med = 1) Then
                            transactionMgr.BeginTransaction()
                            resultado = contMedicao.AtualizaSituacaoContratoUltimaMedicao(request.empresa, request.contrato)
                            If Not (resultado.Sucesso) Then
                                transactionMgr.RollbackTransaction()
                                resultadoAprova.sucesso = False
                                resultadoAprova.mensagem = resultado.Mensagem
                                Return Content(HttpStatusCode.BadRequest, resultadoAprova)
                            End If
                            transactionMgr.CommitTransaction()
                        End If
                    End If

                    resultadoAprova.sucesso = True
                    ' When the last-measurement update ran, resultado holds its result, so its
                    ' message (if any) replaces the default text. For example, company 1, contract
                    ' 10, measurement 3 with no message gives "Medição aprovada com sucesso!"
                    ' followed by the Empresa: 1, Contrato: 10 and Medição: 3 lines.
                    resultadoAprova.mensagem = IIf(resultado.Mensagem <> "", resultado.Mensagem & vbNewLine, "Medição aprovada com sucesso!" & vbNewLine) &
                                               "Empresa: " & request.empresa & vbNewLine &
                                               "Contrato: " & request.contrato & vbNewLine &
                                               "Medição: " & request.medicao & vbNewLine
                    Return Ok(resultadoAprova)
                Else
                    ' A failed AprovaMedicao returns its own message as a 400 with sucesso False.
                    resultadoAprova.sucesso = False
                    resultadoAprova.mensagem = resultado.Mensagem
                    Return Content(HttpStatusCode.BadRequest, resultadoAprova)

                End If
            Catch ex As Exception
                ' The manager is checked for Nothing before rollback because the exception may
                ' come from any step, including ones before a transaction was opened.
                If transactionMgr IsNot Nothing Then
                    transactionMgr.RollbackTransaction()
                End If
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Excluir dos dados gerados pela medição.
        ''' </summary>
        ''' <param name="request">Param contendo os dados para exclusão de medição.</param>
        ''' <returns>Retorna statusCode: 200 - Caso retorne os dados para exclusão de medição.</returns>
        <Route("ExcluirMedicao")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Medição de contrato", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ExcluirMedicao(request As ExcluirMedicaoRequest) As IHttpActionResult
            ' This first instance is replaced by the permission result at the start of the Try.
            Dim regSeg As New Comp.Seguranca.ValidadePermissao
            Dim regSegCOM As New GerPermissoes
            ' The deletion object is created with origin Integracao, so ExcluirDadosMedicao knows
            ' it was called through this API.
            Dim oGerMedicao As New GerMedicaoCOM(GerMedicaoCOM.EnOrigemExclusao.Integracao)
            Dim retornoExecucaoCore As ResultadoExecucao
            ' The user is upper-cased once here and used for both the permission check and the
            ' deletion record.
            Dim varUserTmp As String = UCase(AutenticadorHandler.UsuarioAutenticado)
            Dim transactionMgr = DAL.TransactionMgr.ThreadTransactionMgr()

            Try

                ' Deletion needs the Exclusao permission on OBMEDCONT. Without it, the action
                ' returns NaoAutorizado with the validation message before any transaction opens.
                regSeg = regSegCOM.UsuarioPossuiPermissao(varUserTmp, "OBMEDCONT", Comp.EnumPermissaoUAU.Exclusao)
                If Not regSeg.TemPermissao Then
                    Return ResponseHandler.NaoAutorizado(regSeg.MensValidacao)
                End If

                transactionMgr.BeginTransaction()
                ' All deletion work runs in one transaction. It commits only when
                ' ExcluirDadosMedicao reports success and rolls back otherwise, so a failed delete
                ' leaves the data unchanged by this call. The second argument is passed as an
                ' empty string.
                retornoExecucaoCore = oGerMedicao.ExcluirDadosMedicao(request.Empresa, "", request.Contrato, request.NumeroMedicao, varUserTmp)

                If retornoExecucaoCore.Sucesso Then
                    transactionMgr.CommitTransaction()
                Else
                    transactionMgr.RollbackTransaction()
                    Return ResponseHandler.BadRequest(retornoExecucaoCore.Mensagem.ToString)
                End If

                ' The 200 body is the ResultadoExecucao returned by the deletion.
                Return Ok(retornoExecucaoCore)

            Catch ex As Exception
                If transactionMgr IsNot Nothing Then
                    transactionMgr.RollbackTransaction()
                End If

                Return ResponseHandler.ServerError(ex)
            End Try
        End Function


        ''' <summary>
        ''' Lança uma medição do contrato.
        ''' </summary>
        ''' <param name="request">Param contendo os dados para criação da medição.</param>
        ''' <returns>Retorna statusCode: 200 - Caso retorne os dados da medição.</returns>
        <Route("ManterMedicao")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Medição de contrato", GetType(List(Of MedicaoCompleta)))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ManterMedicao(request As ManterMedicaoRequest) As IHttpActionResult

            ' Filled by the permission check below and not used after it.
            Dim regSeg As Comp.Seguranca.ValidadePermissao
            Dim regSegCOM As New GerPermissoes
            Dim varUserTmp As String = UCase(AutenticadorHandler.UsuarioAutenticado)
            Dim transactionMgr = DAL.TransactionMgr.ThreadTransactionMgr()

            Dim regMedicao As New GerMedicao
            Dim regMedicaoCOM As New GerMedicaoCOM
            Dim contMedicao As New MedicaoContrato
            Dim listaItensMedicaoContrato As New List(Of MedicaoContrato.ItemMedicao)
            ' Starts at 0 so a new measurement (NumeroMedicao 0) is treated as one that was not
            ' already marked as the last.
            Dim ultimaMedicao As Byte = 0
            Dim regComp As New Repositorio.Medicoes

            Try
                ' Saving a measurement needs the Inclusao permission on OBMEDCONT.
                regSeg = regSegCOM.UsuarioPossuiPermissao(varUserTmp, "OBMEDCONT", Comp.EnumPermissaoUAU.Inclusao)
                If Not regSeg.TemPermissao Then
                    Return ResponseHandler.NaoAutorizado(regSeg.MensValidacao)
                End If

                ' The request data is checked with the user before any record is loaded or
                ' written.
                Dim executeResult = ValidarGravarMedicao(request, varUserTmp)
                If Not executeResult.Sucesso Then
                    Return ResponseHandler.BadRequest(executeResult.Mensagem)
                End If

                If request.NumeroMedicao <> 0 Then
                    ' For an existing measurement number, the stored record is loaded to remember
                    ' its previous Ultima_med. regComp is used again in the last-measurement
                    ' condition after GerarMedicao.
                    regComp.LoadByPrimaryKey(request.NumeroMedicao, request.NumeroContrato, request.Empresa)
                    If regComp.RowCount <> 0 Then
                        ultimaMedicao = regComp.Ultima_med
                    End If
                End If

                ' The links between the items in listaItensMedicao are checked for this company
                ' and contract before the transaction opens, so a failure here needs no rollback.
                executeResult = regMedicao.ValidarVinculoEntreItens(request.Empresa, request.NumeroContrato, listaItensMedicao)
                If Not executeResult.Sucesso Then
                    Return ResponseHandler.BadRequest(executeResult.Mensagem)
                End If


                Dim retornoGerMedicao As GerMedicao.RetornoMedicao

                ' From here on, every failure rolls back before it returns, so the measurement,
                ' its items, discounts and advances are saved together or not at all.
                transactionMgr.BeginTransaction()

                ' GerarMedicao receives a one-element list built from the request by
                ' GerarListaInfoMedicao, with action Insercao. Its numeroMedicao is the number
                ' every later step uses.
                retornoGerMedicao = regMedicao.GerarMedicao(
                    New List(Of Repositorio.MedicoesInfo) From {GerarListaInfoMedicao(request)},
                    Comp.Enumeradores.AcaoRegistro.Insercao)
                If Not retornoGerMedicao.sucesso Then
                    transactionMgr.RollbackTransaction()
                    Return ResponseHandler.BadRequest(retornoGerMedicao.mensagemValidacao.ToString)
                End If


                ' The contract situation is updated only when an existing row was loaded, the
                ' request now marks it as the last measurement, it was not the last before, and
                ' its stored status is 1. For example, request 1, stored 0, status 1 updates; a
                ' stored flag already 1 skips the update.
                If regComp.RowCount <> 0 AndAlso request.UltimaMedicao = 1 And ultimaMedicao = 0 And regComp.Status_med = 1 Then
                    executeResult = contMedicao.AtualizaSituacaoContratoUltimaMedicao(request.Empresa, request.NumeroContrato)
                    If Not executeResult.Sucesso Then
                        transactionMgr.RollbackTransaction()
                        Return ResponseHandler.BadRequest(menssagem:=executeResult.Mensagem)
                    End If
                End If


                ' The request takes the generated number because AtualizarAdiantamentosMedicao
                ' receives the whole request and must see the number just saved.
                request.NumeroMedicao = retornoGerMedicao.numeroMedicao

                'Inserção
                listaItensMedicao.ForEach(Sub(itemMedicao)
                                              ' Each item gets the new measurement number before
                                              ' it is wrapped in an ItemMedicao for insertion.
                                              itemMedicao.CodMed_Item = request.NumeroMedicao
                                              listaItensMedicaoContrato.Add(New MedicaoContrato.ItemMedicao With {.ItensMedicaoInfo = itemMedicao})
                                          End Sub)

                ' Items are inserted under the generated number, and a failure undoes the
                ' measurement inserted above.
                executeResult = contMedicao.InserirDadosItensMedicao(request.Empresa, request.NumeroContrato, request.NumeroMedicao, listaItensMedicaoContrato)
                If Not executeResult.Sucesso Then
                    transactionMgr.RollbackTransaction()
                    Return ResponseHandler.BadRequest(menssagem:=executeResult.Mensagem)
                End If

                ' Discounts from the request are written for the same company, contract and
                ' measurement number.
                InserirDescontosMedicao(request.Empresa, request.NumeroContrato, request.NumeroMedicao, request.DescontosMedicao)

                ' Advances are updated from the request, which already carries the new number.
                executeResult = AtualizarAdiantamentosMedicao(request)
                If Not executeResult.Sucesso Then
                    transactionMgr.RollbackTransaction()
                    Return ResponseHandler.BadRequest(menssagem:=executeResult.Mensagem)
                End If

                ' The last step checks the supplier from the request. A failure here rolls back
                ' everything inserted so far and returns its message.
                executeResult = regMedicaoCOM.BloquearPagamentoFornecedorDesqualificadoComMensagem(request.Empresa, request.CodigoFornecedor)
                If Not executeResult.Sucesso Then
                    transactionMgr.RollbackTransaction()
                    Return ResponseHandler.BadRequest(menssagem:=executeResult.Mensagem)
                End If

                ' Committing before the read lets RetornarMedicaoCompleta see the saved
                ' measurement and its items.
                transactionMgr.CommitTransaction()

                Dim requestConsulta As ConsultarMedicaoCompletaRequest = New ConsultarMedicaoCompletaRequest
                requestConsulta.Empresa = request.Empresa
                requestConsulta.Contrato = request.NumeroContrato
                ' retornoGerMedicao.numeroMedicao equals request.NumeroMedicao at this point,
                ' since the request was overwritten above.
                requestConsulta.Medicao = retornoGerMedicao.numeroMedicao

                ' The response is the full measurement list read back after the commit, not the
                ' request that was sent.
                Dim medicao As List(Of MedicaoCompleta) = RetornarMedicaoCompleta(requestConsulta)
                Return Ok(medicao)
            Catch ex As Exception
                If transactionMgr IsNot Nothing Then
                    transactionMgr.RollbackTransaction()
                End If
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function


        ''' <summary>
        ''' Consultar Medição utilizando um Serviço ou material.
        ''' </summary>
        ''' <param name="request">Contém a empresa e Serviço Material para consultar a Medição.</param>
        ''' <returns>Retorna statusCode: 200 - Caso retorne os dados de Medição.</returns>
        <Route("ConsultarMedicaoPorServMat")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Medição de contrato", GetType(List(Of Models.Medicao.Medicao)))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarMedicaoPorServMat(request As ConsultarItensMedicaoPorServMatRequest) As IHttpActionResult

            Dim regMedicao As New GerMedicao
            Dim consultamedicao As New Repositorio.Medicoes

            ' Starts as an empty list, so a query with no rows returns 200 with an empty array.
            Dim MedicaoResponse = New List(Of Models.Medicao.Medicao)

            Try
                ' Rows come from the first table of the query result. The two date columns pass
                ' through ValidarDataNulaComRetorno, UsrAprov_med is concatenated with "" so a
                ' null becomes an empty string, and the other columns are assigned directly with
                ' implicit conversion.
                MedicaoResponse = (From item In regMedicao.ConsultarMedicaoPorServMat(request.empresa, request.servMat).GetDataSet.Tables(0).AsEnumerable
                                   Select New Models.Medicao.Medicao With {
                                            .Empresa_med = item.Item("Empresa_med"),
                                            .Contrato_med = item.Item("Contrato_med"),
                                            .DescrContrato_med = item.Item("DescrContrato_med"),
                                            .Valor_med = item.Item("Valor_med"),
                                            .Status_med = item.Item("Status_med"),
                                            .Cod_med = item.Item("Cod_med"),
                                            .CodPes_med = item.Item("CodPes_med"),
                                            .DescrPes_med = item.Item("DescrPes_med"),
                                            .Acres_med = item.Item("Acres_med"),
                                            .CalcAprov_med = item.Item("CalcAprov_med"),
                                            .DataAprov_med = Utilitarios.ValidarDataNulaComRetorno(item.Item("DataAprov_med")),
                                            .DataReajuste_med = Utilitarios.ValidarDataNulaComRetorno(item.Item("DataReajuste_med")),
                                            .DescVinc_med = item.Item("DescVinc_med"),
                                            .Desc_med = item.Item("Desc_med"),
                                            .DtCriacao_med = item.Item("DtCriacao_med"),
                                            .NumCid_med = item.Item("NumCid_med"),
                                            .Obs_med = item.Item("Obs_med"),
                                            .Quem_med = item.Item("Quem_med"),
                                            .Ultima_med = item.Item("Ultima_med"),
                                            .UsrAprov_med = item.Item("UsrAprov_med") & "",
                                            .ValorExcedente_med = item.Item("ValorExcedente_med")
                                       }).ToList

            Catch ex As Exception
                ' Any error, whether from the query or a column conversion, becomes a 500 through
                ' ResponseHandler.ServerError.
                Return ResponseHandler.ServerError(ex)
            End Try

            Return Ok(MedicaoResponse)
        End Function


        ''' <summary>
        ''' Consultar Itens de Medição utilizando um Serviço ou material.
        ''' </summary>
        ''' <param name="request">Contém a empresa e Serviço Material para consultar o Item de Medição.</param>
        ''' <returns>Retorna statusCode: 200 - Caso retorne os dados de Itens de Medição.</returns>
        <Route("ConsultarItensMedicaoPorServMat")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Itens de medição de contrato", GetType(List(Of ItensMedicao)))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarItensMedicaoPorServMat(request As ConsultarItensMedicaoPorServMatRequest) As IHttpActionResult

            Dim regMedicao As New GerMedicao
            Dim consultaItensMedicao As New Repositorio.ItensMedicao

            ' Starts as an empty list, so a service or material code with no items returns 200
            ' with an empty array.
            Dim ItensMedicaoResponse = New List(Of ItensMedicao)

            Try
                ' Each row of the first table becomes one ItensMedicao with every column assigned
                ' directly. A query or conversion error goes to the Catch below.
                ItensMedicaoResponse = (From item In regMedicao.ConsultarItensMedicaoPorServico(request.empresa, request.servMat).GetDataSet.Tables(0).AsEnumerable
                                        Select New ItensMedicao With {
                                            .Empresa_Item = item.Item("Empresa_item"),
                                            .CodMed_Item = item.Item("CodMed_Item"),
                                            .Contrato_Item = item.Item("Contrato_Item"),
                                            .DescrCont_item = item.Item("DescrCont_item"),
                                            .Desc_Item = item.Item("Desc_Item"),
                                            .Ins_Item = item.Item("Ins_Item"),
                                            .DescrIns_Item = item.Item("DescrIns_Item"),
                                            .ItensCont_Item = item.Item("ItensCont_Item"),
                                            .PrecoUnit_Item = item.Item("PrecoUnit_Item"),
                                            .Qtde_Item = item.Item("Qtde_Item"),
                                            .Reaj_item = item.Item("Reaj_item"),
                                            .Unid_Item = item.Item("Unid_Item"),
                                            .ValDiferenca_Item = item.Item("ValDiferenca_Item"),
                                            .Total_Item = item.Item("Total_Item")
                                       }).ToList

            Catch ex As Exception
                ' Errors from the item query or mapping return a 500 instead of a partial list.
                Return ResponseHandler.ServerError(ex)
            End Try

            Return Ok(ItensMedicaoResponse)
        End Function

    End Class
End Namespace
