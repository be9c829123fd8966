' Wraps the questionnaire endpoints of the remote API, one public method per endpoint, on a class
' that is itself the outgoing request because it inherits UAUApiServRequest. Each method follows
' the same order: set Resource to the endpoint path, fill a typed request model, attach it with
' AddJsonBody, run it through req.Execute(Me), and then read the RestResponse. A 200 reply becomes
' the return value. A DataSet comes through JsonConvertCustom.DeserializeDataSet, and a scalar or
' model comes through Newtonsoft's DeserializeObject. Every other status becomes an exception from
' WebApiException.CriarException. The Sub methods check only the status and ignore the body.
Imports System.Net
Imports Newtonsoft.Json.JsonConvert
Imports UAUApi.Models
Imports UAUApi.Models.Questionario

Namespace wsQuestionario

    ''' <summary>
    ''' Resource and the JSON body are state held on this instance, so each method assigns them
    ''' before calling Execute, and the endpoint reached is whichever Resource was set last.
    ''' </summary>
    Public Class Questionario
        Inherits UAUApiServRequest

        ''' <summary>
        ''' Passes the server address and token straight to UAUApiServRequest; this class adds no
        ''' setup of its own.
        ''' </summary>
        Public Sub New(ByVal URIApiServer As String, ByVal token As String)
            MyBase.New(URIApiServer, token)

        End Sub

        ''' <summary>
        ''' Sends only the login and returns whatever tables the server puts in the 200 body,
        ''' rebuilt as a DataSet.
        ''' </summary>
        Public Function ConsultarQuestionariosParaImportacao(ByVal strLogin As String) As DataSet
            Dim res As RestSharp.RestResponse = Nothing
            Try
                Resource = "Questionario\ConsultarQuestionariosParaImportacao"

                Dim request As New UAUApi.Models.Questionario.ConsultarQuestionariosParaImportacaoRequest()

                request.login = strLogin

                Me.AddJsonBody(request)

                ' DirectCast raises InvalidCastException if Execute returns anything other than a
                ' RestResponse, and the status check below reads res as that type.
                res = DirectCast(req.Execute(Me), RestSharp.RestResponse)

                ' Only exactly 200 counts as success, so 201, 204, or a transport failure that
                ' leaves StatusCode at 0 all take the throwing branch.
                If res.StatusCode = HttpStatusCode.OK Then
                    ' DeserializeDataSet is the project's own helper rather than Newtonsoft's, and
                    ' every DataSet reply in this class goes through it.
                    Return JsonConvertCustom.DeserializeDataSet(res.Content)
                Else
                    Throw WebApiException.CriarException(res)
                End If

            Catch ex As Exception
                ' A bare Throw rethrows the same exception with its stack trace, so callers see
                ' either the error built by CriarException or the original transport or parsing
                ' error.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The caller's DataSet is placed in the request through ds_add rather than assigned, and
        ''' the server's reply comes back as a new DataSet.
        ''' </summary>
        Public Function ImportarDadosQuestionario(ByVal Ds As DataSet) As DataSet
            Dim res As RestSharp.RestResponse = Nothing
            Try
                Resource = "Questionario\ImportarDadosQuestionario"

                Dim request As New UAUApi.Models.Questionario.ImportarDadosQuestionarioRequest()

                request.ds_add(Ds)

                Me.AddJsonBody(request)

                res = DirectCast(req.Execute(Me), RestSharp.RestResponse)

                If res.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(res.Content)
                Else
                    Throw WebApiException.CriarException(res)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same shape as ImportarDadosQuestionario, plus an identificador string sent alongside the
        ''' questionnaire DataSet.
        ''' </summary>
        Public Function ImportarDadosFVSQuestionario(ByVal dsQuestionario As DataSet, ByVal strIdentificador As String) As DataSet
            Dim res As RestSharp.RestResponse = Nothing
            Try
                Resource = "Questionario\ImportarDadosFVSQuestionario"

                Dim request As New UAUApi.Models.Questionario.ImportarDadosFVSQuestionarioRequest()

                request.ds_questionario_add(dsQuestionario)
                request.identificador = strIdentificador

                Me.AddJsonBody(request)

                res = DirectCast(req.Execute(Me), RestSharp.RestResponse)

                If res.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(res.Content)
                Else
                    Throw WebApiException.CriarException(res)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns the Boolean that the server writes as the JSON body, so a 200 reply with body
        ''' false is a normal result, not an error.
        ''' </summary>
        Public Function AtualizarDadosQuestionarioPocket(ByVal Ds As DataSet, ByVal strLogin As String) As Boolean
            Dim res As RestSharp.RestResponse = Nothing
            Try
                Resource = "Questionario\AtualizarDadosQuestionarioPocket"

                Dim request As New UAUApi.Models.Questionario.AtualizarDadosQuestionarioPocketRequest()

                request.ds_add(Ds)
                request.login = strLogin

                Me.AddJsonBody(request)

                res = DirectCast(req.Execute(Me), RestSharp.RestResponse)

                If res.StatusCode = HttpStatusCode.OK Then
                    ' DeserializeObject(Of Boolean) expects a JSON literal such as true; body text
                    ' that is not valid JSON raises a Newtonsoft exception, which the Catch passes
                    ' on.
                    Return DeserializeObject(Of Boolean)(res.Content)
                Else
                    Throw WebApiException.CriarException(res)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Keyed by form number and identificador; the Boolean is read straight from the body, so
        ''' its meaning is set by the server.
        ''' </summary>
        Public Function EncontrarRespostasPorQuestionario(ByVal shNumForm As Short, ByVal strIdentificador As String) As Boolean
            Dim res As RestSharp.RestResponse = Nothing
            Try
                Resource = "Questionario\EncontrarRespostasPorQuestionario"

                Dim request As New UAUApi.Models.Questionario.EncontrarRespostasPorQuestionarioRequest()

                request.num_form = shNumForm
                request.identificador = strIdentificador

                Me.AddJsonBody(request)

                res = DirectCast(req.Execute(Me), RestSharp.RestResponse)

                If res.StatusCode = HttpStatusCode.OK Then
                    Return DeserializeObject(Of Boolean)(res.Content)
                Else
                    Throw WebApiException.CriarException(res)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same request shape as EncontrarRespostasPorQuestionario, sent to a different endpoint,
        ''' with the Boolean again taken from the response body.
        ''' </summary>
        Public Function RemoverRespostasUau(ByVal shNumForm As Short, ByVal strIdentificador As String) As Boolean
            Dim res As RestSharp.RestResponse = Nothing
            Try
                Resource = "Questionario\RemoverRespostasUau"

                Dim request As New UAUApi.Models.Questionario.RemoverRespostasUauRequest()

                request.num_form = shNumForm
                request.identificador = strIdentificador

                Me.AddJsonBody(request)

                res = DirectCast(req.Execute(Me), RestSharp.RestResponse)

                If res.StatusCode = HttpStatusCode.OK Then
                    Return DeserializeObject(Of Boolean)(res.Content)
                Else
                    Throw WebApiException.CriarException(res)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sends the answers DataSet, form number, identificador, login and application date in one
        ''' body; nothing is returned, so success shows only as the absence of an exception.
        ''' </summary>
        Public Sub ExportarDadosQuestionario(ByVal DsRespostasQuest As DataSet, ByVal shNumForm As Short, ByVal strIdentificador As String, ByVal strLogin As String, ByVal dtmDataAplicacao As DateTime)
            Dim res As RestSharp.RestResponse = Nothing
            Try
                Resource = "Questionario\ExportarDadosQuestionario"

                Dim request As New UAUApi.Models.Questionario.ExportarDadosQuestionarioRequest()

                request.dsrespostas_quest_add(DsRespostasQuest)
                request.num_form = shNumForm
                request.identificador = strIdentificador
                request.login = strLogin
                ' The DateTime passes through the serializer behind AddJsonBody, so the text the
                ' server receives follows that serializer's date format.
                request.mdata_aplicacao = dtmDataAplicacao

                Me.AddJsonBody(request)

                res = DirectCast(req.Execute(Me), RestSharp.RestResponse)

                ' Any status other than 200 raises, even when the body is empty.
                If res.StatusCode <> HttpStatusCode.OK Then
                    Throw WebApiException.CriarException(res)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Sends no body: only Resource is set before Execute, and the 200 body is read as a JSON
        ''' date.
        ''' </summary>
        Public Function RetornarDataWebService() As DateTime
            Dim res As RestSharp.RestResponse = Nothing
            Try
                Resource = "Questionario\RetornarDataWebService"

                res = DirectCast(req.Execute(Me), RestSharp.RestResponse)

                If res.StatusCode = HttpStatusCode.OK Then
                    ' A body that Newtonsoft cannot read as a DateTime raises, and the Catch
                    ' passes that exception on.
                    Return DeserializeObject(Of DateTime)(res.Content)
                Else
                    Throw WebApiException.CriarException(res)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Unlike the DataSet queries, this one returns a typed QuestionarioPadrao model, and
        ''' preencheFormParaPesquisa travels as a plain flag for the server to act on.
        ''' </summary>
        Public Function ConsultarQuestionario(ByVal numForm As Short, ByVal descricaoQuest As String, ByVal chaveComent As String, ByVal constanteComent As String, ByVal empresaComent As Integer, ByVal preencheFormParaPesquisa As Boolean) As UAUApi.Models.Questionario.QuestionarioPadrao
            Dim res As RestSharp.RestResponse = Nothing
            Try
                Resource = "Questionario\ConsultarQuestionario"

                Dim request As New UAUApi.Models.Questionario.ConsultarQuestionarioRequest()

                request.num_form = numForm
                request.descricao_quest = descricaoQuest
                request.chave_coment = chaveComent
                request.constante_coment = constanteComent
                request.empresa_coment = empresaComent
                request.preencheform_para_pesquisa = preencheFormParaPesquisa
                Me.AddJsonBody(request)

                res = DirectCast(req.Execute(Me), RestSharp.RestResponse)

                If res.StatusCode = HttpStatusCode.OK Then
                    Return DeserializeObject(Of UAUApi.Models.Questionario.QuestionarioPadrao)(res.Content)
                Else
                    Throw WebApiException.CriarException(res)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' quest is ByRef but only read, so the caller's variable still points to the same object
        ''' afterwards, and the response body is never read back into it.
        ''' </summary>
        Public Sub GravarQuestionario(ByRef quest As UAUApi.Models.Questionario.QuestionarioPadrao, ByVal EhNovaResposta As Boolean)
            Dim res As RestSharp.RestResponse = Nothing
            Try
                Resource = "Questionario\GravarQuestionario"

                Dim request As New UAUApi.Models.Questionario.GravarQuestionarioRequest()

                request.quest = quest
                request.ehnova_resposta = EhNovaResposta

                Me.AddJsonBody(request)

                res = DirectCast(req.Execute(Me), RestSharp.RestResponse)

                ' Any status other than 200 raises, even when the body is empty.
                If res.StatusCode <> HttpStatusCode.OK Then
                    Throw WebApiException.CriarException(res)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Identifies the record by form number plus the three comment keys; success is known only
        ''' by the absence of an exception.
        ''' </summary>
        Public Sub ExcluirQuestionario(ByVal numForm As Short, ByVal chaveComent As String, ByVal constanteComent As String, ByVal empresaComent As Integer)
            Dim res As RestSharp.RestResponse = Nothing
            Try
                Resource = "Questionario\ExcluirQuestionario"

                Dim request As New UAUApi.Models.Questionario.ExcluirQuestionarioRequest()

                request.num_form = numForm
                request.chave_coment = chaveComent
                request.constante_coment = constanteComent
                request.empresa_coment = empresaComent

                Me.AddJsonBody(request)

                res = DirectCast(req.Execute(Me), RestSharp.RestResponse)

                ' Any status other than 200 raises, even when the body is empty.
                If res.StatusCode <> HttpStatusCode.OK Then
                    Throw WebApiException.CriarException(res)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Takes a screen name and a questionnaire identificador and returns the matching rows as a
        ''' DataSet.
        ''' </summary>
        Public Function ConsultarFormularioPesquisa(ByVal nomeTelaQuestionario As String, ByVal identificadorQuestionario As String) As DataSet
            Dim res As RestSharp.RestResponse = Nothing
            Try
                Resource = "Questionario\ConsultarFormularioPesquisa"

                Dim request As New UAUApi.Models.Questionario.ConsultarFormularioPesquisaRequest()

                request.nometela_questionario = nomeTelaQuestionario
                request.identificador_questionario = identificadorQuestionario

                Me.AddJsonBody(request)

                res = DirectCast(req.Execute(Me), RestSharp.RestResponse)

                If res.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(res.Content)
                Else
                    Throw WebApiException.CriarException(res)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same inputs as ConsultarFormularioPesquisa plus vinculoRegistro, sent to its own
        ''' endpoint.
        ''' </summary>
        Public Function ConsultarFormPesquisaVinculado(ByVal nomeTelaQuestionario As String, ByVal identificadorQuestionario As String, ByVal vinculoRegistro As String) As DataSet
            Dim res As RestSharp.RestResponse = Nothing
            Try
                Resource = "Questionario\ConsultarFormPesquisaVinculado"

                Dim request As New UAUApi.Models.Questionario.ConsultarFormPesquisaVinculadoRequest()

                request.nometela_questionario = nomeTelaQuestionario
                request.identificador_questionario = identificadorQuestionario
                request.vinculo_registro = vinculoRegistro

                Me.AddJsonBody(request)

                res = DirectCast(req.Execute(Me), RestSharp.RestResponse)

                If res.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(res.Content)
                Else
                    Throw WebApiException.CriarException(res)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Takes the same two inputs as ConsultarFormularioPesquisa but targets the
        ''' ConsultarFormPesquisaVincFornecedor endpoint.
        ''' </summary>
        Public Function ConsultarFormPesquisaVincFornecedor(ByVal nomeTelaQuestionario As String, ByVal identificadorQuestionario As String) As DataSet
            Dim res As RestSharp.RestResponse = Nothing
            Try
                Resource = "Questionario\ConsultarFormPesquisaVincFornecedor"

                Dim request As New UAUApi.Models.Questionario.ConsultarFormPesquisaVincFornecedorRequest()

                request.nometela_questionario = nomeTelaQuestionario
                request.identificador_questionario = identificadorQuestionario

                Me.AddJsonBody(request)

                res = DirectCast(req.Execute(Me), RestSharp.RestResponse)

                If res.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(res.Content)
                Else
                    Throw WebApiException.CriarException(res)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function
    End Class
End Namespace
