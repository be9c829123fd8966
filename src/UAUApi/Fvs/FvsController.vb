' Exposes HTTP endpoints for service inspection records (FVS): listing responsible users,
' approving, recording and deleting records, linking questionnaires, dashboard and service
' listings, contract lookup and recording an inspection run with attachments. Each action creates
' its own GerFVS, GerQuestionario, GerAnexo, FvsIntegration or ArquivosService instance, so no
' state is shared between requests. Some actions get SQL text from GerFVS and run it through
' MetodosGerais.RetornaDataSet. Others build quoted, comma-separated filter strings with
' EscaparAspasSql before passing them to FvsIntegration. Unhandled exceptions in every action
' become a ResponseHandler.ServerError response.
Imports System.Data.OleDb
Imports System.Text
Imports System.Web.Http
Imports Swashbuckle.Swagger.Annotations
Imports UAU.Injector
Imports UAU.WUI.Utils
Imports UAUApi.Models.Fvs
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Geral.AppService.Integracao.Armazenamento.BO
Imports Talledex.UAU.Geral.AppService.Integracao.Armazenamento.Entidade
Imports Talledex.UAU.Geral.AppService.Arquivos
Imports System.Web
Imports Talledex.UAU.Comp.Enumeradores
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.FVS
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.FVS.DTOs
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Questionarios
Imports UAU.Comp
Imports UAUApi.Models.Anexo

Namespace Fvs
    <RoutePrefix("api/v{version:apiVersion}/Fvs")>
    Public Class FvsController
        Inherits ApiController

        ''' <summary>
        ''' Doubles each single quote so the value can sit inside a quoted SQL literal, e.g. O'Brien
        ''' becomes O''Brien; Convert.ToString turns Nothing into an empty string.
        ''' </summary>
        Private Shared Function EscaparAspasSql(valor As Object) As String
            Return Convert.ToString(valor).Replace("'", "''")
        End Function

        <Route("BuscarResponsaveis")>
        Public Function BuscarResponsaveis() As System.Web.Http.IHttpactionResult
            ' Returns the responsible-user table from GerFVS serialized as the 200 body.
            Dim response As System.Web.Http.IHttpactionResult
            Dim dtresponsaveis As New DataTable
            Dim comp_FVS As New GerFVS()
            Try
                dtresponsaveis = comp_FVS.BuscarResponsaveisFVS()
                response = Me.Ok(dtresponsaveis)
            Catch ex As Exception
                response = ResponseHandler.ServerError(ex, "")
            End Try

            Return response
        End Function

        <Route("AprovarFvsNivelServico")>
        Public Function AprovarFvsNivelServico(ByVal request As AprovarFvsNivelServicoRequest) As System.Web.Http.IHttpactionResult
            Dim response As System.Web.Http.IHttpActionResult
            Dim comp_FVS As New GerFVS()
            Try

                ' The approval flag, user and the contract, service, company and work keys come
                ' straight from the request, with an empty string as the last argument; success
                ' returns an empty 200.
                comp_FVS.AtualizarStatusFVSServico(request.Aprovado_ContServ, request.usuario, request.Num_ContServ, request.CodServico_ContServ, request.Emp_ContServ, request.Obra_ContServ, "")

                response = Ok()
            Catch ex As Exception
                response = ResponseHandler.ServerError(ex, "")
            End Try

            Return response
        End Function

        <Route("ConsultarParaComboServicoPorEmpObra")>
        Public Function ConsultarParaComboServicoPorEmpObra(ByVal request As ConsultarParaComboServicoPorEmpObraRequest) As System.Web.Http.IHttpactionResult
            Dim sqlBuscarServicosPorEmpObra As String = String.Empty
            Dim response As System.Web.Http.IHttpactionResult
            Dim sqlStr As String

            Try
                ' The Using block disposes GerFVS once the generated SQL has been executed and
                ' converted to the JSON result.
                Using comp As New GerFVS()
                    sqlStr = comp.GerarSqlParaConsultarComposicoesSGQ(request.empresa, request.obra)
                    response = Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(sqlStr, Nothing, CommandType.Text))
                End Using
            Catch ex As Exception
                response = ResponseHandler.ServerError(ex, "")
            End Try

            Return response
        End Function


        <Route("GravarFvs")>
        Public Function GravarFvs(ByVal request As GravarFvsRequest) As System.Web.Http.IHttpActionResult
            Dim response As System.Web.Http.IHttpactionResult
            Dim validadeFVS As New Talledex.UAU.Comp.FVS.ValidadeFVS
            Dim comp_fvs As New GerFVS()
            Dim defImprimirFvs As Boolean = True
            Dim mensagemRetorno As String = String.Empty

            Try

                ' Runs the unit-structure approval check on the converted record before any write,
                ' so an invalid record is never saved.
                validadeFVS = comp_fvs.AprovarUnidadeEstrutura(Utilitarios.ConvertModelOrInfo(Of RegistroControleServicoInfo)(request.regcontserv_info, Nothing), False, False, False, True, request.usuario_logado, CType(-1, GerFVSUnidadeEstrutura.TipoEstrutura), 0, 0, Nothing)

                ' The early return happens only when the record is invalid and a message exists;
                ' an invalid result with an empty message falls through to the save. And evaluates
                ' both sides.
                If Not validadeFVS.FVSValida And Not validadeFVS.MensValidacao = "" Then
                    mensagemRetorno = validadeFVS.MensValidacao
                    Return Me.Ok(mensagemRetorno)
                End If

                ' Inserir passes True as the last GravarFVS argument and Excluir passes False. Any
                ' other action skips the save, and the message from the approval check above is
                ' returned.
                Select Case request.acao_registro
                    Case UAUApi.Models.Fvs.AcaoRegistro.Inserir
                        validadeFVS = comp_fvs.GravarFVS(Enumeradores.AcaoRegistro.Inserir, Utilitarios.ConvertModelOrInfo(Of RegistroControleServicoInfo)(request.regcontserv_info, Nothing), request.usuario_logado, defImprimirFvs, True)
                    Case UAUApi.Models.Fvs.AcaoRegistro.Excluir
                        validadeFVS = comp_fvs.GravarFVS(Enumeradores.AcaoRegistro.Excluir, Utilitarios.ConvertModelOrInfo(Of RegistroControleServicoInfo)(request.regcontserv_info, Nothing), request.usuario_logado, defImprimirFvs, False)
                End Select

                ' Only a Nothing message is skipped; an empty message is still returned as an
                ' empty 200 body.
                If Not IsNothing(validadeFVS.MensValidacao) Then
                    mensagemRetorno = validadeFVS.MensValidacao
                End If
                response = Me.Ok(mensagemRetorno)
            Catch ex As Exception
                response = ResponseHandler.ServerError(ex, "")
            End Try

            Return response
        End Function


        <Route("ConsultarFvsExistente")>
        Public Function ConsultarFvsExistente(ByVal request As ConsultarFvsExistenteRequest) As System.Web.Http.IHttpactionResult
            Dim sqlBuscarFvs As String = String.Empty
            Dim response As System.Web.Http.IHttpactionResult
            Dim sqlStr As String

            Try
                Using comp As New GerFVS()
                    ' Builds the detail query with the mobile-services origin type, and 0 fixed as
                    ' the fourth argument.
                    sqlStr = comp.GerarSqlParaConsultarDetalhesFVS(GerFVS.TipoOrigemFVS.ServicosMobile, request.emp_obra, request.servico, 0, request.chave_controle, request.contrato, request.codigo_acomp)
                    response = Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(sqlStr, Nothing, CommandType.Text))
                End Using
            Catch ex As Exception
                response = ResponseHandler.ServerError(ex, "")
            End Try
            Return response
        End Function


        <Route("ValidarAporvarFvs")>
        Public Function ValidarAporvarFvs(ByVal request As ValidarAporvarFvsRequest) As System.Web.Http.IHttpactionResult
            Dim response As System.Web.Http.IHttpactionResult
            Dim comp_FVS As New GerFVS()
            Dim validadeFVS As New Talledex.UAU.Comp.FVS.ValidadeFVS
            Try

                ' Responds 200 with no body whenever AprovarServico completes without throwing;
                ' only an exception changes the response.
                comp_FVS.AprovarServico(Utilitarios.ConvertModelOrInfo(Of RegistroControleServicoInfo)(request.regcontserv_info, Nothing), False, False, False, GerFVSUnidadeEstrutura.TipoEstrutura.SGQ, True, request.usuario_logado, 0, 0, Nothing)

                response = Me.Ok()
            Catch ex As Exception
                response = ResponseHandler.ServerError(ex, "")
            End Try

            Return response
        End Function

        <Route("VincularQuestionario")>
        Public Function VincularQuestionario(ByVal request As VincularQuestionarioRequest) As System.Web.Http.IHttpactionResult
            Dim response As System.Web.Http.IHttpactionResult
            Dim compFvs As New GerFVS()
            Dim compQuestionario As New GerQuestionario
            Dim validadeFVS As New Talledex.UAU.Comp.FVS.ValidadeFVS

            Try

                ' Checks whether the questionnaire application is valid for the given level,
                ' structure flag, company, work, service and contract. Only the validation message
                ' is sent back, always with status 200 when no exception occurs.
                validadeFVS = compFvs.AplicacaoDeQuestionarioValida(request.nivelaplicfv_s,
                request.temunidade_estrutura, request.empresa, request.obra, request.cod_servico,
                request.numcont_serv, 0, 0, Nothing, GerFVSUnidadeEstrutura.TipoEstrutura.SGQ)

                response = Me.Ok(validadeFVS.MensValidacao)
            Catch ex As Exception
                response = ResponseHandler.ServerError(ex, "")
            End Try

            Return response
        End Function

        <Route("RetornaInfoDashboard")>
        Public Function RetornaInfoDashboard(ByVal request As RetornaInfoDashboardRequest) As System.Web.Http.IHttpActionResult
            Dim response As System.Web.Http.IHttpactionResult
            Dim contratosParam As String = ""
            Dim obrasParam As String = ""

            Try
                ' Company/work values are escaped and each is wrapped in quotes, e.g. 1|A and O'B
                ' become '1|A','O''B'. A null or empty list leaves an empty string.
                If Not IsNothing(request.EmpresasObras) AndAlso request.EmpresasObras.Count > 0 Then
                    obrasParam = "'" + String.Join("','", request.EmpresasObras.Select(Function(v) EscaparAspasSql(v)).ToArray) + "'"
                End If

                ' Contract identifiers are joined by commas without quotes or escaping, e.g. 7,9.
                If Not IsNothing(request.Contratos) AndAlso request.Contratos.Count > 0 Then
                    contratosParam = String.Join(",", request.Contratos.Select(Function(C) C.Identificador).ToArray)
                End If

                Dim fvsIntegration As New FvsIntegration()
                Dim dashboard As RetornaInfoDashboardResponse = fvsIntegration.RetornaInfoDashboard(obrasParam, request.Usuario, contratosParam, request.Status, request.DtInicio, request.DtFim)

                response = Me.Ok(dashboard)
            Catch ex As Exception
                response = ResponseHandler.ServerError(ex, "")
            End Try
            Return response
        End Function


        <Route("RetornaServicos")>
        Public Function RetornaServicos(ByVal request As RetornaServicosRequest) As System.Web.Http.IHttpactionResult
            Dim response As System.Web.Http.IHttpactionResult
            Dim contratosParam As String = ""
            Dim obrasParam As String = ""
            Dim estruturasParam As String = ""

            Try
                If Not IsNothing(request.EmpresasObras) AndAlso request.EmpresasObras.Count > 0 Then
                    ' Same quoted, escaped list as the dashboard, e.g. '1|A','2|B'.
                    obrasParam = "'" + String.Join("','", request.EmpresasObras.Select(Function(v) EscaparAspasSql(v)).ToArray) + "'"
                End If

                If Not IsNothing(request.Contratos) AndAlso request.Contratos.Count > 0 Then
                    ' Each contract becomes a quoted company|code pair, e.g. company 1 and
                    ' contract 5 give '1|5', and pairs are joined by commas.
                    contratosParam = String.Join(",", request.Contratos.Select(Function(C) String.Format("'{0}|{1}'", EscaparAspasSql(C.Empresa), EscaparAspasSql(C.CodContrato))).ToArray)
                End If

                ' Unlike the lists above, only Nothing is tested here, so an empty list produces
                ' two quotes with nothing between them.
                If Not IsNothing(request.Estruturas) Then
                    estruturasParam = "'" + String.Join("','", request.Estruturas.Select(Function(v) EscaparAspasSql(v)).ToArray) + "'"
                End If

                Dim fvsIntegration As New FvsIntegration()
                ' Type 2 uses RetornaServicosFVS with the company/work values joined by plain
                ' commas, without quotes or escaping. The contract and structure filters are
                ' ignored there.
                If (request.TipoConsulta = 2) Then
                    Dim servicosDashboardFg As RetornaServicosResponse = fvsIntegration.RetornaServicosFVS(If(IsNothing(request.EmpresasObras), "", String.Join(",", request.EmpresasObras.ToArray)), request.DtInicio, request.DtFim, request.Servico, request.Page, request.PageSize, request.Usuario)
                    response = Me.Ok(servicosDashboardFg)
                Else
                    Dim servicosDashboard As RetornaServicosResponse = fvsIntegration.RetornaServicos(obrasParam, contratosParam, request.DtInicio, request.DtFim, request.Servico, estruturasParam, request.Page, request.PageSize, request.Usuario)
                    response = Me.Ok(servicosDashboard)
                End If

            Catch ex As Exception
                response = ResponseHandler.ServerError(ex, "")
            End Try
            Return response
        End Function


        <Route("RetornaContratosPorEmpresaObra")>
        Public Function RetornaContratosPorEmpresaObra(ByVal params As RetornaContratosRequest) As System.Web.Http.IHttpactionResult
            Dim response As System.Web.Http.IHttpactionResult
            Dim totalPage As Integer = 1

            Try
                Dim fvsIntegration As New FvsIntegration()
                Dim contratos As List(Of FVSContratoDTO) = fvsIntegration.RetornaContratosPorEmpresaObra(params.EmpresaObra, params.TextoPesquisa, params.Page, params.PageSize, params.Contrato)

                If (contratos.Count > 0) Then
                    ' The first row's TotalPage is divided by the page size and rounded up, e.g.
                    ' 45 / 10 = 4.5 gives 5. With no rows the page count stays 1.
                    totalPage = Math.Ceiling(contratos.First().TotalPage / params.PageSize)
                End If

                ' Wraps the list with the requested page and the computed page count in an
                ' anonymous object.
                Dim contratosPage = New With {
                    .Lista = contratos,
                    .Page = params.Page,
                    .TotalPage = totalPage
                }

                response = Me.Ok(contratosPage)
            Catch ex As Exception
                response = ResponseHandler.ServerError(ex, "")
            End Try
            Return response
        End Function


        <Route("RetornaIdentificadorQuest")>
        Public Function RetornaIdentificadorQuest(ByVal request As RetornaIdentificadorQuestRequest) As System.Web.Http.IHttpactionResult
            Dim response As System.Web.Http.IHttpactionResult

            Try
                Dim fvsIntegration As New FvsIntegration()
                Dim responseIdentQuestName As RetornaIdentificadorQuestResponse

                responseIdentQuestName = fvsIntegration.RetornaIdentificadorQuest(request.Usuario, request.CodServ, request.CodEmpresa, request.CodObra, request.CodContrato, request.CodAcompanhamento, request.QuestionarioSelecionado, request.NumeroFVS)

                ' In Visual Basic a Nothing string compares equal to "", so only a non-empty Erro
                ' produces the 400 response with that message.
                If responseIdentQuestName.Erro <> "" Then
                    Return BadRequest(responseIdentQuestName.Erro)
                Else
                    response = Me.Ok(responseIdentQuestName)
                End If

            Catch ex As Exception
                response = ResponseHandler.ServerError(ex, "")
            End Try

            Return response
        End Function


        <Route("GravarExecucaoFVS")>
        Public Function GravarExecucaoFVS(params As GravarExecucaoFVSRequest) As System.Web.Http.IHttpactionResult
            Dim response As System.Web.Http.IHttpactionResult

            Try
                Dim resultado As New ResultadoExecucao
                Dim compAnexo As New GerAnexo
                Dim fvsIntegration As New FvsIntegration()
                Dim questionarioIntegration As New QuestionarioIntegration
                Dim anexoGerComp As New GerAnexo
                Dim existeAnexo As Boolean = False
                Dim anexoMobile As New UAUApi.Models.Anexo.EstruturaAnexoBase64()
                Dim arquivo As New Talledex.UAU.Geral.AppService.Integracao.Armazenamento.Entidade.Arquivo
                Dim service As New ArquivosService
                Dim _Execucao As UAUApi.Models.Fvs.ExecucaoFVS = params.Execucao

                ' The concluded check runs only for a positive follow-up number. An approved FVS
                ' whose follow-up is fully complete is rejected with Sucesso False and no record
                ' is written.
                If _Execucao.Acompanhamento > 0 Then
                    If fvsIntegration.SeFvsConcluida(_Execucao.Empresa, _Execucao.Contrato, _Execucao.Acompanhamento) Then
                        resultado.Sucesso = False
                        resultado.Mensagem = "A FVS já está aprovada e o acompanhamento de execução do contrato já está 100% concluída"
                        Return Me.Ok(resultado)
                    End If
                End If

                ' A missing FVS/follow-up still answers with Sucesso True, but with the message
                ' and a Nothing infoFvs; no attachment is stored.
                If Not fvsIntegration.ValidarExisteAcompanhamentoFVS(_Execucao.Empresa, _Execucao.Obra, _Execucao.Acompanhamento, _Execucao.Contrato, _Execucao.NumeroFVS, _Execucao.Servico) Then
                    resultado.Sucesso = True
                    resultado.AddMensagem("FVS/Acompanhamento não encontrado!")
                    Return Me.Ok(New With {
                    .resultado = resultado,
                    .infoFvs = Nothing
                })
                End If

                ' Collects the messages of attachments whose storage fails with
                ' InvalidOperationException, so the loop can try all files before rejecting the
                ' request.
                Dim stb As New StringBuilder
                existeAnexo = False

                ' Attachments are stored before the run is recorded. If a later attachment fails,
                ' files already stored in this loop remain.
                If params.Execucao.Anexos.Count > 0 Then

                    For Each anexo As UAUApi.Models.Anexo.EstruturaAnexoBase64 In params.Execucao.Anexos

                        ' A fresh copy per attachment keeps values from the previous iteration
                        ' from reaching MapRequestToArquivo.
                        anexoMobile = New UAUApi.Models.Anexo.EstruturaAnexoBase64()

                        anexoMobile.ConteudoArquivo = anexo.ConteudoArquivo
                        anexoMobile.Identificador = anexo.Identificador
                        anexoMobile.NomeArquivo = anexo.NomeArquivo
                        anexoMobile.Extension = anexo.Extension
                        anexoMobile.CaminhoPadrao = anexo.CaminhoPadrao
                        anexoMobile.CaminhoArquivo = anexo.CaminhoArquivo

                        arquivo = Utilitarios.MapRequestToArquivo(_Execucao.Usuario, _Execucao.Empresa, anexoMobile)

                        Try
                            ' A Dropbox origin is passed to storage as 99 and any other origin as
                            ' it stands. IIf evaluates both branches.
                            Dim isGravado As Boolean = service.GravarArquivo(arquivo, IIf(anexoMobile.Origem = Enumeradores.OrigemAnexo.Dropbox, 99, anexoMobile.Origem))
                            If isGravado Then
                                'Validando se o identificador é diferente do padrao, para gravar
                                'O tipo de entidade é FVS(Unidade estrutura), mas informamos nivel de serviço (FVS), quando confirgurados no app
                                If _Execucao.Contrato > 0 AndAlso anexo.Identificador.ToLower <> String.Format("Contrato-Acompanhamento {0}-{1}", _Execucao.Contrato, _Execucao.Acompanhamento).ToLower Then
                                    anexoGerComp.GravarCaminhoArqVinculado(String.Format("Contrato-Acompanhamento {0}-{1}", _Execucao.Contrato, _Execucao.Acompanhamento), $"\{anexo.NomeArquivo}.{anexo.Extension}", _Execucao.Usuario, _Execucao.Empresa, "", anexoMobile.Origem, False, "", False, Nothing)
                                End If
                                ' Set when at least one file is stored, and passed to
                                ' GravarExecucaoFVS.
                                existeAnexo = True
                            End If
                        Catch exc As InvalidOperationException
                            stb.AppendLine(exc.Message)
                        Catch ex As Exception
                            ' Any other exception aborts the loop and reaches the outer catch as a
                            ' server error.
                            Throw
                        End Try
                    Next
                    ' Any collected storage message turns the whole request into a 400 listing all
                    ' the messages, and the run is not recorded.
                    If Not String.IsNullOrEmpty(stb.ToString) Then
                        Return ResponseHandler.BadRequest(stb.ToString(), "")
                    End If
                End If

                resultado = fvsIntegration.GravarExecucaoFVS(_Execucao.Empresa, _Execucao.Obra, _Execucao.Contrato, _Execucao.Acompanhamento, _Execucao.Conforme, _Execucao.Servico, _Execucao.Observacao, params.Questionarios, _Execucao.NumeroFVS, _Execucao.Usuario, existeAnexo)

                Dim infoResp = Nothing

                ' FVS details are looked up only after a successful save; otherwise infoFvs is
                ' Nothing beside the result.
                If resultado.Sucesso Then
                    infoResp = fvsIntegration.RetornaInformacaoFVS(_Execucao.Empresa, _Execucao.Contrato, _Execucao.Acompanhamento, _Execucao.NumeroFVS, _Execucao.Servico, _Execucao.Obra)
                End If

                response = Me.Ok(New With {
                    .resultado = resultado,
                    .infoFvs = infoResp
                })
            Catch ex As Exception
                response = ResponseHandler.ServerError(ex, "")
            End Try

            Return response
        End Function

    End Class
End Namespace
