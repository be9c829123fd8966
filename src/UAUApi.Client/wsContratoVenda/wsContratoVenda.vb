' Wraps the service's ContratoVenda endpoints: contract templates, their links keyed by empresa
' and obra, message links, and a call that sends a byte array as stream_rtf and gets a string
' back. Every method follows the same steps: set the inherited Resource path, optionally build a
' request model and attach it with AddJsonBody, pass the instance itself to req.Execute, then
' check the status code. On 200, queries return a DataSet from
' JsonConvertCustom.DeserializeDataSet or a string from Json.NET, and Subs simply return. Non-200
' replies become exceptions from WebApiException.CriarException, except in
' AtualizarModeloContratoWeb, which returns a result from CriarResultadoExecucao instead.
Imports System.Net
Imports Newtonsoft.Json
Imports RestSharp
Imports UAUApi.Models
Imports UAUApi.Models.ContratoVenda

Namespace wsContratoVenda

    Public Class wsContratoVenda
        Inherits UAUApiServRequest

        ''' <summary>
        ''' Hands the server address and token unchanged to the base constructor, which supplies the
        ''' req executor used by every method below.
        ''' </summary>
        Public Sub New(URIApiServer As String, token As String)
            MyBase.New(URIApiServer, token)
        End Sub

        ''' <summary>
        ''' Attaches no body. The DataSet's tables and columns are whatever
        ''' JsonConvertCustom.DeserializeDataSet builds from the raw 200 body.
        ''' </summary>
        Public Function ConsultarModelosContrato() As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "ContratoVenda\ConsultarModelosContrato"

                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then

                    ' The raw body goes to the custom converter rather than to JsonConvert, so the
                    ' DataSet's shape depends entirely on that helper.
                    Dim dtsResult = UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                    Return dtsResult
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                ' A bare Throw rethrows without wrapping, so the caller gets the WebApiException
                ' or the transport error with its original stack trace.
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Does no filtering on the client. The name is only sent as nome_documento, and the
        ''' server's DataSet reply is returned as it is.
        ''' </summary>
        Public Function ConsultarModelosContratoPorNomeDocumentoModeloContrato(nomeDocumento As String) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "ContratoVenda\ConsultarModelosContratoPorNomeDocumentoModeloContrato"

                Dim info As New ConsultarModelosContratoPorNomeDocumentoModeloContratoRequest()
                info.nome_documento = nomeDocumento
                AddJsonBody(info)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then

                    Dim dtsResult = UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                    Return dtsResult
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' The only method here that does not throw on a non-200 status. It returns whatever
        ''' ResultadoExecucao CriarResultadoExecucao builds from the reply.
        ''' </summary>
        Public Function AtualizarModeloContratoWeb(info As ModeloContratoWeb) As ResultadoExecucao
            Dim response As RestResponse = Nothing
            ' Stays unassigned until CriarResultadoExecucao runs. If anything before that throws,
            ' the Catch rethrows, so Return result is reached only after the assignment.
            Dim result As ResultadoExecucao
            Try
                Resource = "ContratoVenda\AtualizarModeloContratoWeb"

                Dim request = New AtualizarModeloContratoWebRequest
                request.info = info


                ' The model is nested under the request's info field, so the body the server sees
                ' wraps the ModeloContratoWeb one level down rather than at the top.
                AddJsonBody(request)

                response = req.Execute(Me)
                ' Both the status and the full response are passed for 200 and non-200 replies
                ' alike, so whether the result signals failure is decided inside
                ' CriarResultadoExecucao.
                result = WebApiException.CriarResultadoExecucao(response.StatusCode, response)

            Catch ex As Exception
                Throw
            End Try
            Return result
        End Function


        ''' <summary>
        ''' Sends the same ModeloContratoWeb shape as AtualizarModeloContratoWeb, but signals
        ''' failure by throwing instead of returning a result.
        ''' </summary>
        Public Sub GravarModeloContrato(info As ModeloContratoWeb)
            Dim response As RestResponse = Nothing
            Try
                Resource = "ContratoVenda\GravarModeloContrato"

                Dim request = New GravarModeloContratoRequest()
                request.info = info
                AddJsonBody(request)
                response = req.Execute(Me)

                ' Any status other than 200 raises, even when the body is empty.
                If response.StatusCode <> HttpStatusCode.OK Then
                    Throw WebApiException.CriarException(response)
                End If
                Return

            Catch ex As Exception
                Throw
            End Try
        End Sub


        ''' <summary>
        ''' Identifies the template only by its id. Success is shown only by a 200 status, and the
        ''' reply body is never read.
        ''' </summary>
        Public Sub ExcluirModeloContrato(idModelo As Integer)
            Dim response As RestResponse = Nothing
            Try
                Resource = "ContratoVenda\ExcluirModeloContrato"

                Dim request = New ExcluirModeloContratoRequest()
                request.id_modelo = idModelo
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode <> HttpStatusCode.OK Then
                    Throw WebApiException.CriarException(response)
                End If
                Return

            Catch ex As Exception
                Throw
            End Try
        End Sub


        ''' <summary>
        ''' Sends the template id, company and obra in one body. Because empresa is a Short, only
        ''' values from -32768 to 32767 can be passed.
        ''' </summary>
        Public Sub ExcluirVinculosModeloContrato(idModelo As Integer, empresa As Short, obra As String)
            Dim response As RestResponse = Nothing
            Try
                Resource = "ContratoVenda\ExcluirVinculosModeloContrato"

                Dim request = New ExcluirVinculosModeloContratoRequest()
                request.id_modelo = idModelo
                request.empresa = empresa
                request.obra = obra
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode <> HttpStatusCode.OK Then
                    Throw WebApiException.CriarException(response)
                End If
                Return

            Catch ex As Exception
                Throw
            End Try
        End Sub


        ''' <summary>
        ''' Creation and the update below take the same ObraModeloContratoWeb model and differ only
        ''' in resource path and wrapper type.
        ''' </summary>
        Public Sub CriarVinculoModeloContratoObra(info As ObraModeloContratoWeb)
            Dim response As RestResponse = Nothing
            Try
                Resource = "ContratoVenda\CriarVinculoModeloContratoObra"

                Dim request = New CriarVinculoModeloContratoObraRequest()
                request.info = info
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode <> HttpStatusCode.OK Then
                    Throw WebApiException.CriarException(response)
                End If
                Return

            Catch ex As Exception
                Throw
            End Try
        End Sub


        ''' <summary>
        ''' Uses the same nesting under info as CriarVinculoModeloContratoObra, so one model
        ''' instance can be sent to either call.
        ''' </summary>
        Public Sub AtualizarVinculoModeloContratoObra(info As ObraModeloContratoWeb)
            Dim response As RestResponse = Nothing
            Try
                Resource = "ContratoVenda\AtualizarVinculoModeloContratoObra"

                Dim request = New AtualizarVinculoModeloContratoObraRequest()
                request.info = info
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode <> HttpStatusCode.OK Then
                    Throw WebApiException.CriarException(response)
                End If
                Return

            Catch ex As Exception
                Throw
            End Try
        End Sub


        ''' <summary>
        ''' Both strings are sent unchanged as empresa_obra and usuario_logado. Nothing is parsed or
        ''' checked here, so their format is up to the caller and the server.
        ''' </summary>
        Public Function ConsultarModelosContratoVinculados(empresaObra As String, usuarioLogado As String) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "ContratoVenda\ConsultarModelosContratoVinculados"

                Dim info As New ConsultarModelosContratoVinculadosRequest
                info.empresa_obra = empresaObra
                info.usuario_logado = usuarioLogado

                AddJsonBody(info)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then

                    Dim dtsResult = UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                    Return dtsResult
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sends the byte array and the six options together in one body and returns the reply
        ''' decoded as a JSON string. The whole array is serialized into the request, so a larger
        ''' document gives a larger body.
        ''' </summary>
        Public Function PreencherContratoVenda(streamRtf As Byte(), preencherDocumento As Boolean, empresa As Short, obra As String, numProposta As Integer, preencheVazio As Boolean, numContrato As Integer) As String
            Dim response As RestResponse = Nothing
            Try
                Resource = "ContratoVenda\PreencherContratoVenda"

                Dim info As New PreencherContratoVendaRequest
                info.stream_rtf = streamRtf
                info.preencher_documento = preencherDocumento
                info.empresa = empresa
                info.obra = obra
                info.num_proposta = numProposta
                info.preenche_vazio = preencheVazio
                info.num_contrato = numContrato

                AddJsonBody(info)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then

                    ' As with the other string replies, a body of "\"abc\"" becomes abc, and a
                    ' JSON null becomes Nothing.
                    Dim strResult = JsonConvert.DeserializeObject(Of String)(response.Content)
                    Return strResult
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Looks up by template number alone, sent as modelo, and returns the server's DataSet
        ''' through the custom converter.
        ''' </summary>
        Public Function ConsultarModelosContratoObras(modelo As Integer) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "ContratoVenda\ConsultarModelosContratoObras"

                Dim info As New ConsultarModelosContratoObrasRequest
                info.modelo = modelo

                AddJsonBody(info)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then

                    Dim dtsResult = UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                    Return dtsResult
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' This query and ConsultarMensagemProdutoObra take the same three keys and differ only in
        ''' path and request type.
        ''' </summary>
        Public Function ConsultarMensagemPessoaObra(empresa As Short, obra As String, modelo As Integer) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "ContratoVenda\ConsultarMensagemPessoaObra"

                Dim info As New ConsultarMensagemPessoaObraRequest
                info.empresa = empresa
                info.obra = obra
                info.modelo = modelo

                AddJsonBody(info)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then

                    Dim dtsResult = UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                    Return dtsResult
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Mirrors ConsultarMensagemPessoaObra, so a change to one usually needs the same change in
        ''' the other.
        ''' </summary>
        Public Function ConsultarMensagemProdutoObra(empresa As Short, obra As String, modelo As Integer) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "ContratoVenda\ConsultarMensagemProdutoObra"

                Dim info As New ConsultarMensagemProdutoObraRequest
                info.empresa = empresa
                info.obra = obra
                info.modelo = modelo

                AddJsonBody(info)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then

                    Dim dtsResult = UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                    Return dtsResult
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Takes no arguments and attaches no body, like ConsultarModelosContrato. Only the path
        ''' differs.
        ''' </summary>
        Public Function ConsultarDadosConfigMengPessoa() As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "ContratoVenda\ConsultarDadosConfigMengPessoa"

                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then

                    Dim dtsResult = UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                    Return dtsResult
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Same as ConsultarDadosConfigMengPessoa, except that empresa is sent in a body.
        ''' </summary>
        Public Function ConsultarDadosConfigMengProduto(empresa As Short) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "ContratoVenda\ConsultarDadosConfigMengProduto"

                Dim info As New ConsultarDadosConfigMengProdutoRequest
                info.empresa = empresa

                AddJsonBody(info)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then

                    Dim dtsResult = UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                    Return dtsResult
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Nests the ObraModContratoWebMensPes model under info. A 200 status is the only sign of
        ''' success.
        ''' </summary>
        Public Sub CriarVinculoMensagemPessoaModeloContratoObra(info As ObraModContratoWebMensPes)
            Dim response As RestResponse = Nothing
            Try
                Resource = "ContratoVenda\CriarVinculoMensagemPessoaModeloContratoObra"

                Dim request = New CriarVinculoMensagemPessoaModeloContratoObraRequest()
                request.info = info
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode <> HttpStatusCode.OK Then
                    Throw WebApiException.CriarException(response)
                End If
                Return

            Catch ex As Exception
                Throw
            End Try
        End Sub


        ''' <summary>
        ''' The product counterpart of the previous method, sending an ObraModContratoWebMensProd
        ''' nested under info.
        ''' </summary>
        Public Sub CriarVinculoMensagemProdutoModeloContratoObra(info As ObraModContratoWebMensProd)
            Dim response As RestResponse = Nothing
            Try
                Resource = "ContratoVenda\CriarVinculoMensagemProdutoModeloContratoObra"

                Dim request = New CriarVinculoMensagemProdutoModeloContratoObraRequest()
                request.info = info
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode <> HttpStatusCode.OK Then
                    Throw WebApiException.CriarException(response)
                End If
                Return

            Catch ex As Exception
                Throw
            End Try
        End Sub


        ''' <summary>
        ''' Five values go together in the body. tipocli is a Byte limited to 0 through 255, and
        ''' mensagem is a Short.
        ''' </summary>
        Public Sub ExcluirVinculosModeloContratoMensagemPessoa(empresa As Short, obra As String, contrato As Integer, tipocli As Byte, mensagem As Short)
            Dim response As RestResponse = Nothing
            Try
                Resource = "ContratoVenda\ExcluirVinculosModeloContratoMensagemPessoa"

                Dim request = New ExcluirVinculosModeloContratoMensagemPessoaRequest()
                request.empresa = empresa
                request.obra = obra
                request.contrato = contrato
                request.tipocli = tipocli
                request.mensagem = mensagem
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode <> HttpStatusCode.OK Then
                    Throw WebApiException.CriarException(response)
                End If
                Return

            Catch ex As Exception
                Throw
            End Try
        End Sub


        ''' <summary>
        ''' Takes the same keys as the person variant, plus produto and tipodocumento, where
        ''' tipodocumento is a Byte limited to 0 through 255.
        ''' </summary>
        Public Sub ExcluirVinculosModeloContratoMensagemProduto(empresa As Short, obra As String, contrato As Integer, produto As Integer, tipodocumento As Byte, mensagem As Short)
            Dim response As RestResponse = Nothing
            Try
                Resource = "ContratoVenda\ExcluirVinculosModeloContratoMensagemProduto"

                Dim request = New ExcluirVinculosModeloContratoMensagemProdutoRequest()
                request.empresa = empresa
                request.obra = obra
                request.contrato = contrato
                request.produto = produto
                request.tipodocumento = tipodocumento
                request.mensagem = mensagem
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode <> HttpStatusCode.OK Then
                    Throw WebApiException.CriarException(response)
                End If
                Return

            Catch ex As Exception
                Throw
            End Try
        End Sub


        ''' <summary>
        ''' Sends empresa and obra and returns the DataSet built by the custom converter from the
        ''' 200 body.
        ''' </summary>
        Public Function ConsultarModelosContratoProposta(empresa As Short, obra As String) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "ContratoVenda\ConsultarModelosContratoProposta"

                Dim info As New ConsultarModelosContratoPropostaRequest
                info.empresa = empresa
                info.obra = obra

                AddJsonBody(info)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then

                    Dim dtsResult = UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                    Return dtsResult
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Does not change the text on the client. strTexto is sent as texto, and whatever string
        ''' the server returns is decoded and handed back.
        ''' </summary>
        Public Function RetirarTagRTF(strTexto As String) As String
            Dim response As RestResponse = Nothing
            Try
                Resource = "ContratoVenda\RetirarTagRTF"

                Dim info As New RetirarTagRTFRequest
                info.texto = strTexto

                AddJsonBody(info)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then

                    Dim dtsResult = JsonConvert.DeserializeObject(Of String)(response.Content)
                    Return dtsResult
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                ' Rethrows unchanged, so a failed call reaches the caller with the exception
                ' CriarException built from the response.
                Throw
            End Try
        End Function

    End Class
End Namespace
