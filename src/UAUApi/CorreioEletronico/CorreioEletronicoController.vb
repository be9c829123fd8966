' Sends internal application mail from one user login to others through GerMailInterno. Both
' public actions share one private routine. EnviarMailInterno, marked AllowAnonymous, forwards the
' request without checks. EnviarMailInternoUau first checks the body, the sender and the
' recipients against the active users, collecting every problem in a ResultadoExecucao before
' anything is sent. Recipients arrive as a semicolon-separated list. Each valid one is mailed
' separately, and invalid ones are reported without stopping the rest.
Imports System.Web.Http
Imports System.Web.Http.Controllers
Imports System.Web.Http.Description
Imports System.Web.Http.Filters
Imports Swashbuckle.Swagger.Annotations
Imports Talledex
Imports Talledex.UAU.Comp
Imports UAU.Geral.AppService
Imports UAU.Helpers
Imports Talledex.UAU.Repositorio
Imports UAUApi.Models
Imports Dradevio.Utils.Globalizacao

Namespace CorreioEletronico

    <RoutePrefix("api/v{version:apiVersion}/CorreioEletronico")>
    Public Class CorreioEletronicoController
        Inherits ApiController

        ''' <summary>
        ''' Envia um email interno apartir de um usuário da aplicação para outro usuário da aplicação
        ''' </summary>
        ''' <param name="request">Mensagem, login do usuário e assunto.</param>
        ''' <returns>OK</returns>
        <AllowAnonymous>
        <Route("EnviarMailInterno")>
        Public Function EnviarMailInterno(ByVal request As Models.CorreioEletronico.EnviarMailInternoRequest) As IHttpActionResult
            Try
                ' The four-string overload is chosen by argument types, so this calls the private
                ' Sub rather than recursing into the action.
                EnviarMailInterno(request.msg, request.destino, request.login, request.assunto)
                Return Ok()
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
        ''' <summary>
        ''' Envia um email de um usuário para outro usuário da aplicação.
        ''' </summary>
        Private Sub EnviarMailInterno(ByVal Msg As String, ByVal Destino As String, ByVal Login As String, ByVal Assunto As String)
            ' A new GerMailInterno is created per message. The Catch rethrows unchanged and the
            ' Finally only drops the reference, so failures reach the calling action's handler.
            Dim obj_geral As GerMailInterno = New GerMailInterno
            Try
                obj_geral.GerarMailInterno(Msg, Destino, Login, Assunto)
            Catch ex As Exception
                Throw
            Finally
                obj_geral = Nothing
            End Try
        End Sub

        ''' <summary>
        ''' Envia um email de um usuário para outro usuário da aplicação. Este end-point é completamente parametrizado.
        ''' </summary>
        ''' <param name="request">Mensagem, login usuário origem, Login(s) usuário(s) destino e assunto.</param>
        ''' <returns>OK</returns>
        <Route("EnviarMailInternoUau")>
        <Integracao>
        <SwaggerResponseAttribute(System.Net.HttpStatusCode.OK, "Requisição realizada com sucesso.")>
        <SwaggerResponseAttribute(System.Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponseAttribute(System.Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function EnviarMailInternoUau(ByVal request As Models.CorreioEletronico.EnviarMailInternoUauRequest) As IHttpActionResult

            Dim objRet As New Talledex.UAU.Comp.ResultadoExecucao
            Try
                ' The result starts out successful, and each check below can only clear it, so
                ' every failure is collected instead of stopping at the first.
                objRet.Sucesso = True
                objRet.Continua = True

                If String.IsNullOrEmpty(request.mensagem_envio) Then
                    objRet.Sucesso = False
                    objRet.Continua = False
                    objRet.AddMensagem("O corpo do e-mail é obrigatório. Não existe e-mail para ser enviado.")
                End If

                ' Active users are loaded once and reused for the sender and every recipient by
                ' changing the view filter.
                Dim objUsus As Talledex.UAU.Repositorio.Usuarios = New GerUsuarios().ConsultarUsuariosAtivos

                ' Logins are compared upper-cased; for example, sender "joao" filters on
                ' Login_usr='JOAO'. The If(...) gives ToUpper an empty string when the sender is
                ' Nothing, so the check below can report it.
                objUsus.DefaultView.Filter = String.Format("{0}='{1}'", objUsus.ColumnNamesCOM.Login_usr, If(request.usuariouau_envio, String.Empty).ToUpper())
                ' A missing sender and one not found among active users produce the same message.
                If String.IsNullOrEmpty(request.usuariouau_envio) OrElse objUsus.RowCount = 0 Then
                    objRet.Sucesso = False
                    objRet.Continua = False
                    objRet.AddMensagem(String.Format("O usuário UAU de envio '{0}' é inválido, inexistente ou está inativo.", request.usuariouau_envio))
                End If

                If String.IsNullOrEmpty(request.usuariosuau_destino) Then
                    objRet.Sucesso = False
                    objRet.Continua = False
                    objRet.AddMensagem("Não foi informado o usuário UAU de destino. Esse usuário é obrigatório para ser enviado o e-mail.")
                End If

                ' Sending happens only if all three checks passed, so no recipient is mailed when
                ' the body, the sender or the recipient list was rejected.
                If objRet.Sucesso Then
                    ' For example, "ANA;BRUNO" yields two entries, each filtered, checked and
                    ' mailed on its own.
                    For Each usuario As String In request.usuariosuau_destino.Split(";"c)
                        objUsus.DefaultView.Filter = String.Format("{0}='{1}'", objUsus.ColumnNamesCOM.Login_usr, usuario.ToUpper())
                        If objUsus.RowCount = 0 Then
                            ' An unknown recipient clears Continua but not Sucesso, so the
                            ' remaining recipients are still mailed and the response lists the
                            ' rejected ones.
                            objRet.Continua = False
                            objRet.AddMensagem(String.Format("O usuário UAU de destino '{0}' é inexistente ou está inativo.", usuario))
                        Else
                            ' Recipient and sender are passed in the same upper-case form used for
                            ' the filter.
                            EnviarMailInterno(request.mensagem_envio, usuario.ToUpper(), request.usuariouau_envio.ToUpper(), request.assunto)
                        End If
                    Next

                End If
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
            ' Validation failures reach the client through this result rather than through
            ' BadRequest.
            Return ResponseHandler.OkResultadoExecusao(objRet)
        End Function

    End Class

End Namespace
