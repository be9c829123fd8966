' Exposes two payroll import endpoints that turn each request item into an internal import DTO
' stamped with the uppercased caller name, check one inclusion permission, and then import every
' item on its own. Failures do not stop the batch: each rejected item is echoed back with the
' messages collected for it. Both actions answer 200 either way, with no body when every item went
' in and with the list of failures otherwise. RetornaMensagem is the shared step that copies a
' ResultadoExecucao's messages into the response's Motivo list.
Imports System.Web.Http
Imports UAUApi.Models
Imports System.Web.Http.Results
Imports Swashbuckle.Swagger.Annotations
Imports System.Net
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.Comp

Namespace Folha
<RoutePrefix("api/v{version:apiVersion}/Folha")>
Public Class FolhaController
    Inherits ApiController

    ''' <summary>
    ''' Gravação de movimentação mensal de obras
    ''' </summary>
    <Route("GravarMovimentacaoMensalObra")>
    <Integracao>
    <SwaggerResponse(HttpStatusCode.OK, "A importação ocorrerá de forma parcial. Caso o retorno esteja vazio toda importação foi realizada com sucesso. Se encontrado inconsistência que impede a importação de algum registro será retornado o seu motivo.", GetType(List(Of Models.MovimentacaoObra.MovimentacaoObraResponse)))>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.Unauthorized, "Usuário não está logado!", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Public Function GravarMovimentacaoMensalObra(request As Models.MovimentacaoObra.MovimentacaoObraRequest) As IHttpActionResult
        ' This single ResultadoExecucao and the single GerMovFunc are reused for every item in the
        ' loop below, so per-item state has to be reset there.
        Dim resultadoExecucao As New Talledex.UAU.Comp.ResultadoExecucao
        Dim gerMovFunc As New GerMovFunc
        Dim usuario As String = AutenticadorHandler.UsuarioAutenticado.ToUpper
        Dim listaMovimentacao As New List(Of Talledex.UAU.Comp.DTOImportaMovimentacao)
        Dim validadePermissao As New ValidadePermissao
        Dim listaErros As New List(Of Models.MovimentacaoObra.MovimentacaoObraResponse)
        Try
            ' A request that is Nothing is rejected before any permission lookup or mapping
            ' happens.
            If IsNothing(request) Then
                Return ResponseHandler.BadRequest("Lista está vazia.")
            End If
            ' The Using block disposes GerPermissoes even when the unauthorized branch returns
            ' from inside it.
            Using GerPermissoes = New Talledex.UAU.Comp.GerPermissoes()
                ' The user needs inclusion rights on the FLFICHAREG permission code. Without them
                ' the validation message is returned as an unauthorized response.
                validadePermissao = GerPermissoes.UsuarioPossuiPermissao(usuario, "FLFICHAREG", EnumPermissaoUAU.Inclusao)
                If Not validadePermissao.TemPermissao Then
                    Return ResponseHandler.NaoAutorizado(validadePermissao.MensValidacao)
                End If
            End Using

            ' The public request fields are renamed onto the DTO here, for example Proporcao
            ' becomes Quantidade and MesFolha becomes MesMovimento. Usuario and IsApi = True are
            ' set the same way on every item.
            listaMovimentacao = request.ListaMovimentacaoObra.Select(Function(item) New Talledex.UAU.Comp.DTOImportaMovimentacao() With {.EmpresaLotacao = item.CodEmpresaLotacao,
                                                          .MatriculaFuncionario = item.Matricula,
                                                          .CodigoRubrica = item.CodigoRubrica,
                                                          .MesMovimento = item.MesFolha,
                                                          .EmpresaRateio = item.CodEmpresaRateio,
                                                          .ObraRateio = item.CodObraRateio,
                                                          .Quantidade = item.Proporcao,
                                                          .Usuario = usuario,
                                                          .IsApi = True
                                                      }).ToList()
            For Each movimentacao In listaMovimentacao

                ' Sucesso is forced back to True and the old messages are cleared before each
                ' item. Otherwise one failed item would make every later item look failed and
                ' carry the earlier messages into its Motivo.
                resultadoExecucao.Sucesso = True
                resultadoExecucao.LimparMensagem()

                ' The call reports its outcome through the shared resultadoExecucao that is passed
                ' in, and nothing is read from a return value.
                gerMovFunc.GravarMovimentacaoMensalObraImportacao(movimentacao, resultadoExecucao)
                If Not resultadoExecucao.Sucesso Then
                    ' The failure entry copies the DTO values back under the public field names,
                    ' so the caller can match it to the item it sent.
                    listaErros.Add(New Models.MovimentacaoObra.MovimentacaoObraResponse() With {
                                    .CodEmpresaLotacao = movimentacao.EmpresaLotacao,
                                    .CodEmpresaRateio = movimentacao.EmpresaRateio,
                                    .CodigoRubrica = movimentacao.CodigoRubrica,
                                    .CodObraRateio = movimentacao.ObraRateio,
                                    .Matricula = movimentacao.MatriculaFuncionario,
                                    .MesFolha = movimentacao.MesMovimento,
                                    .Proporcao = movimentacao.Quantidade,
                                    .Motivo = RetornaMensagem(resultadoExecucao)
                                    })

                End If
            Next

            ' An empty error list means every item was written and the response has no body.
            ' Otherwise the 200 response carries only the rejected items.
            If listaErros.Count = 0 Then
                Return Ok()
            Else
                Return Ok(listaErros)
            End If

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Gravação de alocação mensal de obras
    ''' </summary>
    <Route("GravarAlocacaoMaoObra")>
    <Integracao>
    <SwaggerResponse(HttpStatusCode.OK, "A importação ocorrerá de forma parcial. Caso o retorno esteja vazio toda importação foi realizada com sucesso. Se encontrado inconsistência que impede a importação de algum registro será retornado o seu motivo.", GetType(List(Of Models.AlocacaoMaoObra.AlocacaoMaoObraResponse)))>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.Unauthorized, "Usuário não está logado!", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Public Function GravarAlocacaoMaoObra(request As Models.AlocacaoMaoObra.AlocacaoMaoObraRequest) As IHttpActionResult
        ' No instance is shared here. Each item gets its own importer and result object inside the
        ' loop.
        Dim resultadoExecucao As Talledex.UAU.Comp.ResultadoExecucao
        Dim usuario As String = AutenticadorHandler.UsuarioAutenticado.ToUpper
        Dim listaAlocacao As New List(Of Talledex.UAU.Comp.DTOImportaAlocacao)
        Dim validadePermissao As New ValidadePermissao
        Dim listaErros As New List(Of Models.AlocacaoMaoObra.AlocacaoMaoObraResponse)
        Try
            If IsNothing(request) Then
                Return ResponseHandler.BadRequest("Lista está vazia.")
            End If
            Using GerPermissoes = New Talledex.UAU.Comp.GerPermissoes()
                ' Allocation imports are gated by inclusion rights on FLALOCACAOMAODEOBRA instead
                ' of the monthly movement permission.
                validadePermissao = GerPermissoes.UsuarioPossuiPermissao(usuario, "FLALOCACAOMAODEOBRA", EnumPermissaoUAU.Inclusao)
                If Not validadePermissao.TemPermissao Then
                    Return ResponseHandler.NaoAutorizado(validadePermissao.MensValidacao)
                End If
            End Using


            ' Unlike the movement mapping, the allocation fields keep the same names on the DTO.
            ' Only Usuario and IsApi are added.
            listaAlocacao = request.ListaAlocacao.Select(Function(item) New Talledex.UAU.Comp.DTOImportaAlocacao() With {.CodEmpresaLotacao = item.CodEmpresaLotacao,
                                                          .Matricula = item.Matricula,
                                                          .MesFolha = item.MesFolha,
                                                          .CodEmpresaAlocacao = item.CodEmpresaAlocacao,
                                                          .CodObraAlocacao = item.CodObraAlocacao,
                                                          .QtdeAlocada = item.QtdeAlocada,
                                                          .Usuario = usuario,
                                                          .IsApi = True
                                                      }).ToList()
            For Each alocacao In listaAlocacao
                ' Each ImportarArquivo is built around one allocation DTO, so one item's outcome
                ' cannot affect the next one's.
                Dim gerenciadorCargaAlocacao = New Talledex.UAU.Comp.ImportarArquivo(alocacao)
                resultadoExecucao = New Talledex.UAU.Comp.ResultadoExecucao
                ' The result checked below is the object returned by ImportaArquivo, which
                ' replaces the instance created on the line above.
                resultadoExecucao = gerenciadorCargaAlocacao.ImportaArquivo

                If Not resultadoExecucao.Sucesso Then
                    listaErros.Add(New Models.AlocacaoMaoObra.AlocacaoMaoObraResponse() With {
                                    .CodEmpresaLotacao = alocacao.CodEmpresaLotacao,
                                    .CodEmpresaAlocacao = alocacao.CodEmpresaAlocacao,
                                    .CodObraAlocacao = alocacao.CodObraAlocacao,
                                    .Matricula = alocacao.Matricula,
                                    .MesFolha = alocacao.MesFolha,
                                    .QtdeAlocada = alocacao.QtdeAlocada,
                                    .Motivo = RetornaMensagem(resultadoExecucao)
                                    })

                End If
            Next

            ' This applies the same rule as the movement import: a plain 200 when nothing failed,
            ' and a 200 with the failed allocations otherwise.
            If listaErros.Count = 0 Then
                Return Ok()
            Else
                Return Ok(listaErros)
            End If

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try

    End Function

    ''' <summary>
    ''' Builds the Motivo list by reading messages by position from the result, in order, up to its
    ''' QuantidadeMensagens count.
    ''' </summary>
    Private Function RetornaMensagem(resultado As Talledex.UAU.Comp.ResultadoExecucao) As List(Of String)
        Dim listaMensagem As New List(Of String)
        ' With QuantidadeMensagens = 2 the loop reads positions 0 and 1. With a count of 0 the
        ' range is 0 To -1, so the loop does not run and an empty list is returned.
        For i As Int16 = 0 To resultado.QuantidadeMensagens - 1
            listaMensagem.Add(resultado.MensagemPosicao(i))
        Next
        Return listaMensagem
    End Function

End Class
End Namespace
