' Exposes the server's Atendimento routes as typed methods. Each method writes its route into
' Resource on this same request object, optionally builds a request model and attaches it with
' AddJsonBody, runs the instance through the inherited req, and converts the reply. Replies become
' a DataSet through JsonConvertCustom, an object or scalar through Newtonsoft, a ResultadoExecucao
' through WebApiException, or nothing for the Subs. Only HTTP 200 counts as success: most methods
' throw the exception that WebApiException.CriarException builds, while GravarAtendimento and
' GerarPendencia return a ResultadoExecucao instead. Resource, and in some methods JsonSerializer,
' stay set on the instance after a call, so each call starts from what the previous one left.
Imports System.Data
Imports Newtonsoft.Json
Imports RestSharp
Imports UAUApi.Models
Imports UAUApi.Models.Atendimento

Namespace wsAtendimento

    ''' <summary>
    ''' The class declares no fields of its own. All state carried between calls is the inherited
    ''' request state that the methods assign, chiefly Resource and JsonSerializer, so one instance
    ''' used from two threads at once would mix routes.
    ''' </summary>
    Public Class WsAtendimento
        Inherits UAUApiServRequest

        ''' <summary>
        ''' Hands the server address and token to the base class unchanged; this class does no
        ''' checking of either value.
        ''' </summary>
        Public Sub New(URIApiServer As String, token As String)
            MyBase.New(URIApiServer, token)
        End Sub

        ''' <summary>
        ''' Calls a route that takes no arguments and deserializes a 200 body with Newtonsoft into
        ''' StatusAtendimento. The comparison is exact, so a 204 No Content reply is not OK and goes
        ''' to CriarException rather than returning an empty value.
        ''' </summary>
        Public Function RetornaEnumStatusAtendimento() As StatusAtendimento
            Dim response As RestResponse = Nothing
            Try
                ' The instance itself is the request handed to req.Execute, so the route must be
                ' in place before Execute runs. It replaces whatever route the previous call on
                ' this object left.
                Me.Resource = "Atendimento\RetornaEnumStatusAtendimento"
                response = req.Execute(Me)
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of StatusAtendimento)(response.Content)
                Else
                    ' CriarException only builds the exception from the response; the Throw here
                    ' is what stops the method, so no value is returned on a non-200 status.
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                ' Throw without an operand rethrows the caught exception with its original stack
                ' trace, so callers see failures from Execute, the deserializer or CriarException
                ' unchanged.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same shape as RetornaEnumStatusAtendimento, with no request body, but the 200 content is
        ''' read as StatusPendencia.
        ''' </summary>
        Public Function RetornaEnumStatusPendencia() As StatusPendencia
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\RetornaEnumStatusPendencia"
                response = req.Execute(Me)
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of StatusPendencia)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sends the person code in a one-field request model and returns the server's rows as a
        ''' DataSet. The table layout inside the DataSet is whatever the route returns; this method
        ''' does not inspect it.
        ''' </summary>
        Public Function ConsultarAtendimentoPorPessoa(codigoPessoa As Integer) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\ConsultarAtendimentoPorPessoa"

                ' A fresh request model is built on every call, so no field value from an earlier
                ' call can reach this body.
                Dim argRequest As New ConsultarAtendimentoPorPessoaRequest
                argRequest.codigo_pessoa = codigoPessoa

                ' No serializer is chosen here, so the body is written with whatever
                ' JsonSerializer the instance currently holds. After a call to ManterPendencia on
                ' the same object, that is still the Newtonsoft one.
                Me.AddJsonBody(argRequest)

                response = req.Execute(Me)
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    ' The raw JSON text is handed to JsonConvertCustom.DeserializeDataSet. A
                    ' malformed body therefore fails there, and the exception passes through the
                    ' Catch unchanged.
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same person-code lookup as ConsultarAtendimentoPorPessoa, but against a different route
        ''' with its own request model.
        ''' </summary>
        Public Function ConsultarAtendimentoPorCategoriasUauWeb(codigoPessoa As Integer) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\ConsultarAtendimentoPorCategoriasUauWeb"

                Dim argRequest As New ConsultarAtendimentoPorCategoriasUauWebRequest
                argRequest.codigo_pessoa = codigoPessoa

                Me.AddJsonBody(argRequest)

                response = req.Execute(Me)
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Looks up one atendimento by its code and returns the rows as a DataSet. There is no
        ''' local check of the code, so 0 or a negative value is sent as given.
        ''' </summary>
        Public Function ConsultarAtendimento(codigoAtendimento As Integer) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\ConsultarAtendimento"

                Dim argRequest As New ConsultarAtendimentoRequest
                argRequest.codigo_atendimento = codigoAtendimento

                Me.AddJsonBody(argRequest)

                response = req.Execute(Me)
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Uses the same single-key request as ConsultarAtendimento on a separate route, whose
        ''' reply is read the same way into a DataSet.
        ''' </summary>
        Public Function ConsultarAtendimentoDetalhadoPorChave(codigoAtendimento As Integer) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\ConsultarAtendimentoDetalhadoPorChave"

                Dim argRequest As New ConsultarAtendimentoDetalhadoPorChaveRequest
                argRequest.codigo_atendimento = codigoAtendimento

                Me.AddJsonBody(argRequest)

                response = req.Execute(Me)
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sends only numero_vinculo; the pendencies matching it come back as a DataSet.
        ''' </summary>
        Public Function ConsultarPendenciasPorNumeroVinculo(numeroVinculo As Integer) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\ConsultarPendenciasPorNumeroVinculo"

                Dim argRequest As New ConsultarPendenciasPorNumeroVinculoRequest
                argRequest.numero_vinculo = numeroVinculo

                Me.AddJsonBody(argRequest)

                response = req.Execute(Me)
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' All three values go into the body together. The Short limits numeroPendencia to
        ''' -32768..32767 before the call is even made, and usuarioResolve is sent as given,
        ''' including Nothing.
        ''' </summary>
        Public Function ConsultarPendenciaObservacao(numeroPendencia As Short, dataQuandoLancou As Date, usuarioResolve As String) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\ConsultarPendenciaObservacao"

                Dim argRequest As New ConsultarPendenciaObservacaoRequest
                argRequest.numero_pendencia = numeroPendencia
                argRequest.dataquando_lancou = dataQuandoLancou
                argRequest.usuario_resolve = usuarioResolve

                Me.AddJsonBody(argRequest)

                response = req.Execute(Me)
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' No request model is added. The call carries only what the base class puts on every
        ''' request, so its result cannot depend on any argument of this method.
        ''' </summary>
        Public Function ConsultarPendenciasUsuarioDestino() As DataSet
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\ConsultarPendenciasUsuarioDestino"

                response = req.Execute(Me)
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Both dates are sent exactly as passed. Nothing here checks that dataIni is not after
        ''' dataFim; a reversed range reaches the server as is.
        ''' </summary>
        Public Function ConsultarPendenciasUsuarioLogadoPorData(dataIni As Date, dataFim As Date) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\ConsultarPendenciasUsuarioLogadoPorData"

                Dim argRequest As New ConsultarPendenciasUsuarioLogadoPorDataRequest
                argRequest.data_ini = dataIni
                argRequest.data_fim = dataFim

                Me.AddJsonBody(argRequest)

                response = req.Execute(Me)
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The single string tipoAtend filters the categories on the server; an empty string is
        ''' sent like any other value.
        ''' </summary>
        Public Function ConsultarCategoriaAtendimentoWeb(tipoAtend As String) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\ConsultarCategoriaAtendimentoWeb"

                Dim argRequest As New ConsultarCategoriaAtendimentoWebRequest
                argRequest.tipo_atend = tipoAtend

                Me.AddJsonBody(argRequest)

                response = req.Execute(Me)
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Takes no arguments and sends no body; a 200 reply is read as a DataSet like the other
        ''' listing routes.
        ''' </summary>
        Public Function ConsultarCategDeComentAtivas() As DataSet
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\ConsultarCategDeComentAtivas"

                response = req.Execute(Me)
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Unlike the listing methods, the 200 body is deserialized with Newtonsoft straight into a
        ''' ConfigAtendimentoUAUWEB object rather than a DataSet.
        ''' </summary>
        Public Function ConsultarConfiguracaoAtendimentoUAUWEB() As ConfigAtendimentoUAUWEB
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\ConsultarConfiguracaoAtendimentoUAUWEB"

                response = req.Execute(Me)
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of ConfigAtendimentoUAUWEB)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Saves a whole Atendimento model wrapped in GravarAtendimentoRequest. The caller learns
        ''' the outcome from the returned ResultadoExecucao, not from an exception.
        ''' </summary>
        Public Function GravarAtendimento(atendimento As Models.Atendimento.Atendimento) As ResultadoExecucao
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\GravarAtendimento"

                Dim argRequest As New GravarAtendimentoRequest
                argRequest.atendimento = atendimento

                Me.AddJsonBody(argRequest)

                response = req.Execute(Me)
                ' Every status, 200 or not, goes to CriarResultadoExecucao, so an HTTP error does
                ' not throw here. Only exceptions raised while building or sending the request, or
                ' by CriarResultadoExecucao itself, reach the caller.
                Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' A Sub, so success is signalled only by returning without an exception. The response body
        ''' of a 200 reply is never read.
        ''' </summary>
        Public Sub GravarAtendimentoAuto(tipoBol As Byte, banco As String, seuNumero As String)
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\GravarAtendimentoAuto"

                Dim argRequest As New GravarAtendimentoAutoRequest
                ' tipoBol is a Byte, so values are limited to 0..255 on the caller's side before
                ' anything is sent.
                argRequest.tipo_bol = tipoBol
                argRequest.banco = banco
                argRequest.seu_numero = seuNumero

                Me.AddJsonBody(argRequest)

                response = req.Execute(Me)
                ' Any status other than OK raises an exception, even when the body is empty.
                If response.StatusCode <> Net.HttpStatusCode.OK Then
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Sends the file bytes inside the JSON body together with its name, the atendimento number
        ''' and the user. It returns nothing, so success is only the absence of an exception.
        ''' </summary>
        Public Sub VincularArquivoAoAtendimento(arquivo() As Byte, nomeArquivo As String, numAtendimento As Integer, usuario As String)
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\VincularArquivoAoAtendimento"

                Dim argRequest As New VincularArquivoAoAtendimentoRequest
                ' With a Newtonsoft serializer a byte array is written as a base64 string, which
                ' is about four characters for every three bytes. A 3,000,000-byte file therefore
                ' becomes roughly 4,000,000 characters of body text.
                argRequest.arquivo = arquivo
                argRequest.nome_arquivo = nomeArquivo
                argRequest.num_atendimento = numAtendimento
                argRequest.usuario = usuario

                Me.AddJsonBody(argRequest)

                response = req.Execute(Me)
                ' As in GravarAtendimentoAuto, any non-OK response raises an exception.
                If response.StatusCode <> Net.HttpStatusCode.OK Then
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' The 200 body must be a bare JSON number, for example 17, because it is deserialized
        ''' directly into an Integer.
        ''' </summary>
        Public Function ConsultarNumeroVinculoCategoriaDeComentarioComWorkFlow(codigoCategoria As String) As Integer
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\ConsultarNumeroVinculoCategoriaDeComentarioComWorkFlow"

                Dim argRequest As New ConsultarNumeroVinculoCategoriaDeComentarioComWorkFlowRequest
                argRequest.codigo_categoria = codigoCategoria

                Me.AddJsonBody(argRequest)

                response = req.Execute(Me)
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Integer)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Here empresa is a Short, while ConsultarUnidadesDoEmpreendimentoCliente takes an Integer
        ''' and GravarAtendimentoAutomatico takes a String. Callers converting between these methods
        ''' must respect each signature.
        ''' </summary>
        Public Function ConsultarNumeroWorkFlowVinculado(numeroVinculoWorkflow As Integer, empresa As Short, obra As String) As Integer
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\ConsultarNumeroWorkFlowVinculado"

                Dim argRequest As New ConsultarNumeroWorkFlowVinculadoRequest
                argRequest.numerovinculo_workflow = numeroVinculoWorkflow
                argRequest.empresa = empresa
                argRequest.obra = obra

                Me.AddJsonBody(argRequest)

                response = req.Execute(Me)
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Integer)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The body must be a JSON date value, because it is deserialized directly into a DateTime.
        ''' Any other content fails in the deserializer and is rethrown.
        ''' </summary>
        Public Function ConsultarDataPrevistaDeTerminoAtendimento(numeroVinculoWorkflow As Integer, numeroWorkflow As Integer) As DateTime
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\ConsultarDataPrevistaDeTerminoAtendimento"

                Dim argRequest As New ConsultarDataPrevistaDeTerminoAtendimentoRequest
                argRequest.numerovinculo_workflow = numeroVinculoWorkflow
                argRequest.numero_workflow = numeroWorkflow

                Me.AddJsonBody(argRequest)

                response = req.Execute(Me)
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of DateTime)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Combines obra, empresa and the person code in one request; the matching units come back
        ''' as a DataSet.
        ''' </summary>
        Public Function ConsultarUnidadesDoEmpreendimentoCliente(obra As String, empresa As Integer, codPessoa As Integer) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\ConsultarUnidadesDoEmpreendimentoCliente"

                Dim argRequest As New ConsultarUnidadesDoEmpreendimentoClienteRequest
                argRequest.obra = obra
                argRequest.empresa = empresa
                argRequest.cod_pessoa = codPessoa

                Me.AddJsonBody(argRequest)

                response = req.Execute(Me)
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Narrower than ConsultarUnidadesDoEmpreendimentoCliente: only the person code is sent,
        ''' and a DataSet comes back.
        ''' </summary>
        Public Function ConsultarEmpreendimentosCliente(codPessoa As Integer) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\ConsultarEmpreendimentosCliente"

                Dim argRequest As New ConsultarEmpreendimentosClienteRequest
                argRequest.cod_pessoa = codPessoa

                Me.AddJsonBody(argRequest)

                response = req.Execute(Me)
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Records an atendimento from sale data plus an action and a comment. Like the other Subs,
        ''' it reports failure only by throwing.
        ''' </summary>
        Public Sub GravarAtendimentoAutomatico(Empresa As String, Obra As String, NumeroVenda As String, AcaoAtendimento As AcaoAtendimento, Comentario As String)
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\GravarAtendimentoAutomatico"
                Dim argRequest As New GravarAtendimentoAutomaticoRequest
                argRequest.empresa = Empresa
                argRequest.obra = Obra
                argRequest.numero_venda = NumeroVenda
                ' AcaoAtendimento is an enum, and how it appears in the body (number or name)
                ' depends on the serializer the instance holds at this point, since this method
                ' does not set one.
                argRequest.acao_atendimento = AcaoAtendimento
                argRequest.comentario = Comentario

                Me.AddJsonBody(argRequest)

                response = req.Execute(Me)
                ' A non-OK response throws, even with an empty body.
                If response.StatusCode <> Net.HttpStatusCode.OK Then
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' A Sub like GravarAtendimentoAuto, with the same handling of failure.
        ''' </summary>
        Public Sub GravarAvaliacaoAtendimento(numAtend As String, avaliacao As String, descricao As String, acao As AcaoRegistro)
            ' acao is an AcaoRegistro enum, so its JSON form depends on the serializer currently
            ' on the instance, just as AcaoAtendimento does in GravarAtendimentoAutomatico.
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\GravarAvaliacaoAtendimento"
                Dim argRequest As New GravarAvaliacaoAtendimentoRequest
                argRequest.num_atend = numAtend
                argRequest.avaliacao = avaliacao
                argRequest.descricao = descricao
                argRequest.acao = acao

                Me.AddJsonBody(argRequest)

                response = req.Execute(Me)
                ' As in the other Subs in this class, any status other than OK throws, even when
                ' the response body is empty.
                If response.StatusCode <> Net.HttpStatusCode.OK Then
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Creates or updates a pendency and asks the server to send e-mail and notices according
        ''' to the flags. The Boolean in a 200 reply is the server's own answer, so false is a
        ''' normal result the caller must check.
        ''' </summary>
        Public Function ManterPendencia(pendInfo As Models.Atendimento.Pendencia, chaveVinculo As String, geraEmail As Boolean, geraAviso As Boolean, usuarioLogado As String, emailExterno As Boolean) As Boolean
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\ManterPendencia"

                Dim argRequest As New ManterPendenciaRequest
                argRequest.pend_info = pendInfo
                argRequest.chave_vinculo = chaveVinculo
                argRequest.gera_email = geraEmail
                argRequest.gera_aviso = geraAviso
                argRequest.usuario_logado = usuarioLogado
                argRequest.email_externo = emailExterno

                ' The serializer is set before the body is added, and it stays on the instance
                ' afterwards. Later calls on this object that never set one will also write their
                ' bodies with Newtonsoft.
                Me.JsonSerializer = NewtonsoftJsonSerializer.Default

                Me.AddJsonBody(argRequest)

                response = req.Execute(Me)
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sends the pendency, its observation and its workflow-step answers in one request. A 200
        ''' body is read as a single Boolean.
        ''' </summary>
        Public Function GerenciaManutencaoPendencia(pendInfo As Pendencia, pendObsInfo As PendenciaObs, pendPassoInfo As PendenciaPassoWorkflowPendRespostas) As Boolean
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\GerenciaManutencaoPendencia"

                Dim argRequest As New GerenciaManutencaoPendenciaRequest
                argRequest.pend_info = pendInfo
                argRequest.pendobs_info = pendObsInfo
                argRequest.pendpasso_info = pendPassoInfo
                ' This is one of five methods here that switch the instance to
                ' NewtonsoftJsonSerializer.Default. The others are ManterPendencia, GravaObsPend,
                ' ConsultarRespostaPassoWorkflow and BuscarNumPedObserv.
                Me.JsonSerializer = NewtonsoftJsonSerializer.Default

                Me.AddJsonBody(argRequest)

                response = req.Execute(Me)
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Saves one observation. Note that false inside a 200 reply does not throw; only non-200
        ''' statuses do.
        ''' </summary>
        Public Function GravaObsPend(pendObsInfo As PendenciaObs) As Boolean
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\GravaObsPend"

                Dim argRequest As New GravaObsPendRequest
                argRequest.pendobs_info = pendObsInfo
                Me.JsonSerializer = NewtonsoftJsonSerializer.Default

                Me.AddJsonBody(argRequest)

                response = req.Execute(Me)
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Unlike GravaObsPend, this method does not set JsonSerializer. The same kind of
        ''' PendenciaObs model may therefore be written differently depending on which method ran
        ''' last on this instance.
        ''' </summary>
        Public Function AlterarObservPend(pendObsInfo As PendenciaObs) As Boolean
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\AlterarObservPend"

                Dim argRequest As New AlterarObservPendRequest
                argRequest.pendobs_info = pendObsInfo

                Me.AddJsonBody(argRequest)

                response = req.Execute(Me)
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Removal also returns the server's Boolean. The caller gets an exception only for a
        ''' non-200 status or a body that is not a JSON Boolean.
        ''' </summary>
        Public Function ExcluirObservPend(pendObsInfo As PendenciaObs) As Boolean
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\ExcluirObservPend"

                Dim argRequest As New ExcluirObservPendRequest
                argRequest.pendobs_info = pendObsInfo

                Me.AddJsonBody(argRequest)

                response = req.Execute(Me)
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sends the current observation together with its previous text and the atendimento
        ''' number. The Boolean reply is the server's report on the e-mail step.
        ''' </summary>
        Public Function EnviarEmailInternoAlteracaoObsPendencia(pendObsInfo As PendenciaObs, oldObservPend As String, numAtend As String) As Boolean
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\EnviarEmailInternoAlteracaoObsPendencia"

                Dim argRequest As New EnviarEmailInternoAlteracaoObsPendenciaRequest
                argRequest.pendobs_info = pendObsInfo
                argRequest.oldobserv_pend = oldObservPend
                argRequest.num_atend = numAtend

                Me.AddJsonBody(argRequest)

                response = req.Execute(Me)
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Reads the ratings recorded for one atendimento code as a DataSet. Ratings are written
        ''' through GravarAvaliacaoAtendimento.
        ''' </summary>
        Public Function ConsultarAvaliacaoAtendimento(codigoAtend As Integer) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\ConsultarAvaliacaoAtendimento"

                Dim argRequest As New ConsultarAvaliacaoAtendimentoRequest
                argRequest.codigo_atend = codigoAtend

                Me.AddJsonBody(argRequest)

                response = req.Execute(Me)
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Given an atendimento code, returns the client rows for it as a DataSet.
        ''' </summary>
        Public Function ConsultarClienteAtendimento(codigoAtendimento As Integer) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\ConsultarClienteAtendimento"

                Dim argRequest As New ConsultarClienteAtendimentoRequest
                argRequest.codigo_atendimento = codigoAtendimento

                Me.AddJsonBody(argRequest)

                response = req.Execute(Me)
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' novoNum is ByRef but only read here: its value is copied into the request, and nothing
        ''' assigns it afterwards. The caller's variable therefore keeps its old value whatever the
        ''' server answers.
        ''' </summary>
        Public Function AlterarResponsPend(numPend As Integer, quemR As String, qdoL As String, novoResp As String, ByRef novoNum As Integer) As Boolean
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\AlterarResponsPend"

                Dim argRequest As New AlterarResponsPendRequest
                argRequest.num_pend = numPend
                argRequest.quem_r = quemR
                ' qdoL travels as a String, so its format is whatever the caller supplies; no
                ' conversion or check is made here.
                argRequest.qdo_l = qdoL
                argRequest.novo_resp = novoResp
                argRequest.novo_num = novoNum

                Me.AddJsonBody(argRequest)

                response = req.Execute(Me)
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The pendency key is sent with QdoLPen as a String. ConsultarRespostaPassoWorkflow and
        ''' ConsultaPendObsConclusao send the same field as a DateTime, so callers must convert
        ''' accordingly.
        ''' </summary>
        Public Function ConsultarObsPendPorChave(QuemRPen As String, QdoLPen As String, NumPen As Integer) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\ConsultarObsPendPorChave"

                Dim argRequest As New ConsultarObsPendPorChaveRequest
                argRequest.quemr_pen = QuemRPen
                argRequest.qdol_pen = QdoLPen
                argRequest.num_pen = NumPen

                Me.AddJsonBody(argRequest)

                response = req.Execute(Me)
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' TipoResp is an extra Integer filter on top of the three-part pendency key. It is sent as
        ''' given, with no range check here.
        ''' </summary>
        Public Function ConsultarRespostaPassoWorkflow(QuemRPen As String, QdoLPen As DateTime, NumPen As Integer, TipoResp As Integer) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\ConsultarRespostaPassoWorkflow"

                Dim argRequest As New ConsultarRespostaPassoWorkflowRequest
                argRequest.quemr_pen = QuemRPen
                argRequest.qdol_pen = QdoLPen
                argRequest.num_pen = NumPen
                argRequest.tipo_resp = TipoResp

                ' The Newtonsoft serializer is chosen before the body is added, which fixes how
                ' QdoLPen, a DateTime, is written for this route.
                Me.JsonSerializer = NewtonsoftJsonSerializer.Default
                Me.AddJsonBody(argRequest)

                response = req.Execute(Me)
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' A 200 body is deserialized into one PendenciaObs object. What a JSON null body yields is
        ''' left to Newtonsoft and is not checked here.
        ''' </summary>
        Public Function ConsultaPendObsConclusao(QuemRPen As String, QdoLPen As DateTime, NumPen As Integer) As PendenciaObs
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\ConsultaPendObsConclusao"

                Dim argRequest As New ConsultaPendObsConclusaoRequest
                argRequest.quemr_pen = QuemRPen
                argRequest.qdol_pen = QdoLPen
                argRequest.num_pen = NumPen

                Me.AddJsonBody(argRequest)

                response = req.Execute(Me)
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of PendenciaObs)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sends the whole Pendencia model; the 200 body is read as a single Boolean.
        ''' </summary>
        Public Function GravaUltimaObsConcluida(pendInfo As Pendencia) As Boolean
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\GravaUltimaObsConcluida"

                Dim argRequest As New GravaUltimaObsConcluidaRequest
                argRequest.pend_info = pendInfo

                Me.AddJsonBody(argRequest)

                response = req.Execute(Me)
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The reply is deserialized into a Short. A number outside -32768..32767, such as 40000,
        ''' cannot be converted and fails in the deserializer instead of wrapping around.
        ''' </summary>
        Public Function BuscarNumPedObserv(pendObsInfo As PendenciaObs) As Short
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\BuscarNumPedObserv"

                Dim argRequest As New BuscarNumPedObservRequest
                argRequest.pendobs_info = pendObsInfo
                Me.JsonSerializer = NewtonsoftJsonSerializer.Default

                Me.AddJsonBody(argRequest)

                response = req.Execute(Me)
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Short)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds a pendency request from nine separate values. The notice date and notice time
        ''' travel as two separate Date values, so the caller decides which part of each one is
        ''' meaningful.
        ''' </summary>
        Public Function GerarPendencia(usuarioUAUDestino As String, dataPrevista As Date, dataAviso As Date, HoraAviso As Date, mensagem As String, gerarEmailInterno As Boolean, gerarEmailExterno As Boolean, gerarAviso As Boolean, Categoria As String) As ResultadoExecucao
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\GerarPendencia"

                Dim argRequest As New GerarPendenciaRequest
                argRequest.usuariouau_destino = usuarioUAUDestino
                argRequest.data_prevista = dataPrevista
                argRequest.data_aviso = dataAviso
                argRequest.hora_aviso = HoraAviso
                argRequest.mensagem = mensagem
                argRequest.geraremail_interno = gerarEmailInterno
                argRequest.gerar_email_externo = gerarEmailExterno
                argRequest.gerar_aviso = gerarAviso
                argRequest.categoria = Categoria

                Me.AddJsonBody(argRequest)

                response = req.Execute(Me)
                ' The route answers 200 with its ResultadoExecucao, which tells whether the pendency was
                ' made; its refusals in plain text (400) go to CriarResultadoExecucao.
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of ResultadoExecucao)(response.Content)
                End If
                ' Reached only for non-200 statuses. Unlike most methods in this class, an HTTP
                ' error here produces a returned ResultadoExecucao rather than an exception.
                Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Fetches one pendency by number, launch date and the user responsible. A 200 body becomes
        ''' a Models.Atendimento.Pendencia object.
        ''' </summary>
        Public Function ConsultarPendencia(numero As Short, dataLancamento As Date, responsavelResolucao As String) As Models.Atendimento.Pendencia
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\ConsultarPendencia"

                Dim argRequest As New ConsultarPendenciaRequest
                argRequest.numero = numero
                argRequest.data_lancamento = dataLancamento
                argRequest.responsavel_resolucao = responsavelResolucao

                Me.AddJsonBody(argRequest)

                response = req.Execute(Me)
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Models.Atendimento.Pendencia)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The category list is sent as an array; an empty array goes out as an empty JSON list.
        ''' The period limits are passed through without any order check.
        ''' </summary>
        Public Function ConsultarAtendimentoPorPessoaComentario(listaCategoria As String(), periodoIncio As Date, periodoFim As Date) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Me.Resource = "Atendimento\ConsultarAtendimentoPorPessoaComentario"

                Dim argRequest As New ConsultarAtendimentoPorPessoaComentarioRequest
                argRequest.lista_categoria = listaCategoria
                argRequest.periodo_incio = periodoIncio
                argRequest.periodo_fim = periodoFim

                Me.AddJsonBody(argRequest)

                response = req.Execute(Me)
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

    End Class

End Namespace
