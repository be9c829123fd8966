' Provides Web API endpoints that import fiscal and accounting entries from XML and list active
' service codes and CAPs. Both import routes run the same sequence. They validate the XML against
' its XSD, call PossuiPermissao(usuario, "CLIMPDADOS", 8) for the authenticated user, import, and
' then wrap the outcome in a LancFiscalLog that is serialized into the response.
' ImportarLancamentosFiscais reaches that sequence through two private string overloads, while
' ImportarLancamentosContabeis repeats it inline, so a change to one path must be copied to the
' other. The lookup routes create a GerDadosBasicosFiscal per request and return its results
' directly.
Imports Talledex.UAU.Comp
Imports Swashbuckle.Swagger.Annotations
Imports System.Web.Http
Imports System.Net
Imports UAUApi.Models.Fiscal


Namespace Fiscal
    <RoutePrefix("api/v{version:apiVersion}/Fiscal")>
    Public Class FiscalController
        Inherits ApiController
        ''' <summary>
        ''' Runs the shared import sequence for the fiscal route. Each step overwrites
        ''' resultadoExecucao, so the last step that ran decides the message and flag written to the
        ''' log.
        ''' </summary>
        Private Function ImportarLancamentosContabeis(dadosLacamentosXml As String) As String
            Try
                Dim resultadoExecucao As New Talledex.UAU.Comp.ResultadoExecucao
                Dim gerlancamentoFiscalImp As New Talledex.UAU.Fiscal.GerLancamentoFiscalImp
                Dim logFiscal As New Talledex.UAU.Fiscal.Importacao.LancFiscalLog

                Dim usuario As String = AutenticadorHandler.UsuarioAutenticado
                Dim senha As String = String.Empty

                Dim op_perissoes As New Talledex.UAU.Comp.GerPermissoes

                ' If XSD validation fails, neither the permission check nor the import runs, and
                ' the validation result's message and flag go straight into the log.
                resultadoExecucao = gerlancamentoFiscalImp.ValidaXMLcomXSD(dadosLacamentosXml)
                If resultadoExecucao.Sucesso Then
                    If op_perissoes.PossuiPermissao(usuario, "CLIMPDADOS", 8) Then
                        resultadoExecucao = gerlancamentoFiscalImp.ImportarLancamentosContabeis(dadosLacamentosXml, usuario, False)
                    Else
                        ' A refused permission reuses the validation result object, turning its
                        ' flag off and replacing its message, so the log reports the refusal.
                        resultadoExecucao.Sucesso = False
                        resultadoExecucao.Mensagem = "O Usuario " + usuario + " não tem permissão para incluir lançamento fiscal!"
                    End If

                End If

                logFiscal.mensagem = resultadoExecucao.Mensagem
                logFiscal.sucesso = resultadoExecucao.Sucesso
                logFiscal.data_importacao = DateTime.Now

                ' Returns the serialized log as a string. The caller wraps it in a 200 response,
                ' so validation, permission or import failures still answer OK, with sucesso false
                ' inside the body.
                Return gerlancamentoFiscalImp.Serializar(logFiscal)
            Catch ex As Exception
                ' Any exception reaches the public action, whose Catch turns it into a
                ' server-error response.
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Only forwards to the contabeis sequence, so fiscal and accounting XML are processed
        ''' identically.
        ''' </summary>
        Private Function ImportarLancamentosFiscais(dadosLacamentosXml As String) As String
            Return ImportarLancamentosContabeis(dadosLacamentosXml)
        End Function


        <Route("ImportarLancamentosFiscais")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.")>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Function ImportarLancamentosFiscais(request As ImportarLancamentosFiscaisRequest) As IHttpActionResult
            Try
                ' The XML string selects the private string overload, not this action, and the
                ' serialized log becomes the OK body.
                Return Ok(ImportarLancamentosFiscais(request.dadoslacamentos_xml))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("ImportarLancamentosContabeis")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.")>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Function ImportarLancamentosContabeis(request As ImportarLancamentosContabeisRequest) As IHttpActionResult
            Try
                Dim resultadoExecucao As New Talledex.UAU.Comp.ResultadoExecucao
                Dim gerlancamentoFiscalImp As New Talledex.UAU.Fiscal.GerLancamentoFiscalImp
                Dim logFiscal As New Talledex.UAU.Fiscal.Importacao.LancFiscalLog

                Dim usuario As String = AutenticadorHandler.UsuarioAutenticado
                Dim senha As String = String.Empty

                Dim op_perissoes As New Talledex.UAU.Comp.GerPermissoes

                ' This action reads request.dadoslacamentos_xml directly and wraps the serialized
                ' log in Ok itself, giving the same outcomes as the fiscal route.
                resultadoExecucao = gerlancamentoFiscalImp.ValidaXMLcomXSD(request.dadoslacamentos_xml)
                If resultadoExecucao.Sucesso Then
                    If op_perissoes.PossuiPermissao(usuario, "CLIMPDADOS", 8) Then
                        resultadoExecucao = gerlancamentoFiscalImp.ImportarLancamentosContabeis(request.dadoslacamentos_xml, usuario, False)
                    Else
                        resultadoExecucao.Sucesso = False
                        resultadoExecucao.Mensagem = "O Usuario " + usuario + " não tem permissão para incluir lançamento fiscal!"
                    End If

                End If

                logFiscal.mensagem = resultadoExecucao.Mensagem
                logFiscal.sucesso = resultadoExecucao.Sucesso
                logFiscal.data_importacao = DateTime.Now

                Return Ok(gerlancamentoFiscalImp.Serializar(logFiscal))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        <Route("BuscarCodigoServicoFiscal")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", Type:=GetType(List(Of Talledex.UAU.Fiscal.CodigoServicoFiscalDTO)))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Function BuscarCodigoServicoFiscal() As IHttpActionResult
            Try
                Dim g_dadosBasicosFiscal As New Talledex.UAU.Fiscal.GerDadosBasicosFiscal
                ' Returns the active service codes unchanged, documented as a list of
                ' CodigoServicoFiscalDTO. Any exception becomes a server error.
                Return Ok(g_dadosBasicosFiscal.ConsultarCodigosServicoFiscalAtivos)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("BuscarCAPs")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", Type:=GetType(List(Of Talledex.UAU.Fiscal.CapDTO)))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Function BuscarCAPs() As IHttpActionResult
            ' The object is created outside the Try so that the Finally can clear it. A failure
            ' while constructing it therefore escapes this action's Catch.
            Dim g_dadosBasicosFiscal As New Talledex.UAU.Fiscal.GerDadosBasicosFiscal
            Try
                Return Ok(g_dadosBasicosFiscal.ConsultarCAPsAtivos)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            Finally
                ' Runs after the Ok result is built, on both the success and error paths, dropping
                ' the local reference.
                g_dadosBasicosFiscal = Nothing
            End Try
        End Function


    End Class
End Namespace
