' Wraps the server's Anexo endpoints as blocking client calls, one public method per endpoint, on
' an object that is itself the request. Each method runs the same sequence: assign Resource to the
' endpoint path, fill a request model or take one built by the caller, attach it with AddJsonBody,
' then pass the object itself to req.Execute. A 200 response becomes the return value in one of
' three ways: through Json.NET, through JsonConvertCustom.DeserializeDataSet for DataSet results,
' or as the raw body text. Any other status is thrown as an exception built by
' WebApiException.CriarException. Because Resource belongs to the instance, its value at Execute
' time is whatever the running method assigned just before.
Imports RestSharp
Imports UAUApi.Models.Anexo
Imports Dradevio.Utils
Imports System.Data
Imports Newtonsoft.Json

Namespace wsAnexo
    ''' <summary>
    ''' Inherits UAUApiServRequest and hands itself to req.Execute, so one instance is both the
    ''' wrapper the caller holds and the request that gets sent; req, Resource and AddJsonBody are
    ''' not declared in this class.
    ''' </summary>
    Public Class Anexo
        Inherits UAUApiServRequest

#Region "Construtores"
        ''' <summary>
        ''' Passes the server URI and token straight to the base constructor and sets nothing else,
        ''' so every method depends on what the base prepares from these two values.
        ''' </summary>
        Public Sub New(URIApiServer As String, token As String)
            MyBase.New(URIApiServer, token)
        End Sub
#End Region

#Region "Métodos"
#Region "Anexo"
        ''' <summary>
        ''' Sends the attachment type, key and company together with the two flags exactly as given.
        ''' A 200 body is read as a JSON string, so a body of "ok" in quotes comes back as ok
        ''' without them.
        ''' </summary>
        Public Function AtualizarVinculos(intTipoAnexo As Integer,
                                          strChave As String,
                                          strEmpresa As String,
                                          blnSepararChaveEmpresa As Boolean,
                                          blnPodeExecutar As Boolean) As String

            Dim response As RestResponse = Nothing
            Try
                ' Resource is assigned at the start of every method, before the body is added and
                ' Execute runs; a method that skipped this step would be sent to whatever path the
                ' previous call left.
                Resource = "Anexo\AtualizarVinculos"

                Dim objAtualizarVinculosRequest As New AtualizarVinculosRequest()
                objAtualizarVinculosRequest.tipo_anexo = intTipoAnexo
                objAtualizarVinculosRequest.chave = strChave
                objAtualizarVinculosRequest.empresa = strEmpresa
                objAtualizarVinculosRequest.separarchave_empresa = blnSepararChaveEmpresa
                objAtualizarVinculosRequest.pode_executar = blnPodeExecutar

                Call AddJsonBody(objAtualizarVinculosRequest)

                ' Execute receives this object carrying the Resource and body set above; the
                ' status code is checked before Content is read.
                response = req.Execute(Me)

                Dim retorno As String

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    retorno = JsonConvert.DeserializeObject(Of String)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

                Return retorno
            Catch ex As Exception
                ' The bare Throw rethrows the same exception with its stack trace, so both
                ' WebApiException and transport errors reach the caller unchanged.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Takes the same key, company and flag trio as AtualizarVinculos but no type. A 200 body
        ''' of true or false becomes the Boolean result; a non-200 throws rather than returning
        ''' False.
        ''' </summary>
        Public Function VerificarExistenciaRegistro(
                                                    strChave As String,
                                                    strEmpresa As String,
                                                    blnSepararChaveEmpresa As Boolean) As Boolean

            Dim response As RestResponse = Nothing
            Try
                Resource = "Anexo\VerificarExistenciaRegistro"

                Dim objVerificarExistenciaRegistroRequest As New VerificarExistenciaRegistroRequest()
                objVerificarExistenciaRegistroRequest.chave = strChave
                objVerificarExistenciaRegistroRequest.empresa = strEmpresa
                objVerificarExistenciaRegistroRequest.separarchave_empresa = blnSepararChaveEmpresa

                Call AddJsonBody(objVerificarExistenciaRegistroRequest)

                response = req.Execute(Me)

                Dim retorno As Boolean

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    retorno = JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

                Return retorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sends the command text unchanged in the comando field and returns nothing, so the caller
        ''' learns of success only from the absence of an exception.
        ''' </summary>
        Public Sub ExecutarComandosSql(strComando As String)

            Dim response As RestResponse = Nothing
            Try
                Resource = "Anexo\ExecutarComandosSql"

                Dim objExecutarComandosSqlRequest As New ExecutarComandosSqlRequest()
                objExecutarComandosSqlRequest.comando = strComando

                Call AddJsonBody(objExecutarComandosSqlRequest)

                response = req.Execute(Me)

                ' Any status other than 200 raises, even when the body is empty.
                If response.StatusCode <> Net.HttpStatusCode.OK Then
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Filters by the status enum alone. The DataSet is built by
        ''' JsonConvertCustom.DeserializeDataSet rather than by JsonConvert directly, and every
        ''' DataSet method in this class does the same.
        ''' </summary>
        Public Function ConsultarOcorrencia(status As EnumStatusAtivoInativoFiltro) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Anexo\ConsultarOcorrencia"

                Dim objConsultarOcorrenciaRequest As New ConsultarOcorrenciaRequest()
                objConsultarOcorrenciaRequest.status = status

                Call AddJsonBody(objConsultarOcorrenciaRequest)

                response = req.Execute(Me)

                Dim retorno As DataSet

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    ' Only a 200 reaches the DataSet helper; error bodies never go through it.
                    retorno = UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

                Return retorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Json.NET reads a byte array from a base64 JSON string. For example, a body of "AQID"
        ''' becomes the three bytes 1, 2, 3.
        ''' </summary>
        Public Function RetornaArquivoEmBytes(nomeArquivo As String) As Byte()
            Dim response As RestResponse = Nothing
            Try
                Resource = "Anexo\RetornaArquivoEmBytes"

                Dim objRetornaArquivoEmBytesRequest As New RetornaArquivoEmBytesRequest()
                objRetornaArquivoEmBytesRequest.nome_arquivo = nomeArquivo

                Call AddJsonBody(objRetornaArquivoEmBytesRequest)

                response = req.Execute(Me)

                Dim retorno As Byte()

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    retorno = JsonConvert.DeserializeObject(Of Byte())(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

                Return retorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sends one identifier with the array of file names. The 200 body must be a JSON array,
        ''' and each element is mapped onto an EstruturaAnexo.
        ''' </summary>
        Public Function RetornarArquivosEmListaBytes(
                                                     identificador As String,
                                                     listaNomesArquivos As String()) As EstruturaAnexo()
            Dim response As RestResponse = Nothing
            Try
                Resource = "Anexo\RetornarArquivosEmListaBytes"

                Dim objRetornarArquivosEmListaBytesRequest As New RetornarArquivosEmListaBytesRequest()
                objRetornarArquivosEmListaBytesRequest.identificador = identificador
                objRetornarArquivosEmListaBytesRequest.listanomes_arquivos = listaNomesArquivos

                Call AddJsonBody(objRetornarArquivosEmListaBytesRequest)

                response = req.Execute(Me)

                Dim retorno As EstruturaAnexo()

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    retorno = JsonConvert.DeserializeObject(Of EstruturaAnexo())(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

                Return retorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Company is declared as Short here, so a caller holding an Integer company code must keep
        ''' it within -32768 to 32767 before calling.
        ''' </summary>
        Public Function ConsultarOcorrenciaVinculoPorRestricao(
                                                            EnumOcoRestricao As EnumOcorrenciaRestricao,
                                                            strChave As String,
                                                            shEmpresa As Short) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Anexo\ConsultarOcorrenciaVinculoPorRestricao"

                Dim objConsultarOcorrenciaVinculoPorRestricao As New ConsultarOcorrenciaVinculoPorRestricaoRequest()
                objConsultarOcorrenciaVinculoPorRestricao.enumoco_restricao = EnumOcoRestricao
                objConsultarOcorrenciaVinculoPorRestricao.chave = strChave
                objConsultarOcorrenciaVinculoPorRestricao.empresa = shEmpresa

                Call AddJsonBody(objConsultarOcorrenciaVinculoPorRestricao)

                response = req.Execute(Me)

                Dim retorno As DataSet

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    retorno = UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

                Return retorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' strMensagem is ByRef but is only copied into the request's mensagem field. Nothing from
        ''' the response is written back, so the caller's variable keeps the value it had, and the
        ''' Boolean is the only result.
        ''' </summary>
        Public Function ValidarRestOcorrenciaVinculo(
                                                    EnumOcoRestricao As EnumOcorrenciaRestricao,
                                                    strChave As String,
                                                    lngEmp As Integer,
                                                    ByRef strMensagem As String) As Boolean
            Dim response As RestResponse = Nothing
            Try
                Resource = "Anexo\ValidarRestOcorrenciaVinculo"

                Dim objValidarRestOcorrenciaVinculoRequest As New ValidarRestOcorrenciaVinculoRequest()
                objValidarRestOcorrenciaVinculoRequest.enumoco_restricao = EnumOcoRestricao
                objValidarRestOcorrenciaVinculoRequest.chave = strChave
                objValidarRestOcorrenciaVinculoRequest.lng_emp = lngEmp
                objValidarRestOcorrenciaVinculoRequest.mensagem = strMensagem

                Call AddJsonBody(objValidarRestOcorrenciaVinculoRequest)

                response = req.Execute(Me)

                Dim retorno As Boolean

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    ' The Boolean comes from a 200 body of true or false; any other status throws
                    ' before a value is returned.
                    retorno = JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

                Return retorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Takes the same three arguments as ConsultarOcorrenciaVinculoPorRestricao, including the
        ''' Short company, but reads the 200 body as a JSON string instead of a DataSet.
        ''' </summary>
        Public Function RetornaMensRestricaoOcorrenciaVinculo(
                                                              EnumOcoRestricao As EnumOcorrenciaRestricao,
                                                              strChave As String,
                                                              shEmpresa As Short) As String
            Dim response As RestResponse = Nothing
            Try
                Resource = "Anexo\RetornaMensRestricaoOcorrenciaVinculo"

                Dim objRetornaMensRestricaoOcorrenciaVinculoRequest = New RetornaMensRestricaoOcorrenciaVinculoRequest()
                objRetornaMensRestricaoOcorrenciaVinculoRequest.enumoco_restricao = EnumOcoRestricao
                objRetornaMensRestricaoOcorrenciaVinculoRequest.chave = strChave
                objRetornaMensRestricaoOcorrenciaVinculoRequest.empresa = shEmpresa

                Call AddJsonBody(objRetornaMensRestricaoOcorrenciaVinculoRequest)

                response = req.Execute(Me)

                Dim retorno As String

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    retorno = JsonConvert.DeserializeObject(Of String)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

                Return retorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns nothing. As in ExecutarComandosSql, any non-OK status throws.
        ''' </summary>
        Public Sub TestaFuncionalidadeAnexo(File As [Byte](), nomeArquivo As String)
            Dim response As RestResponse = Nothing
            Try
                Resource = "Anexo\TestaFuncionalidadeAnexo"

                Dim objTestaFuncionalidadeAnexoRequest = New TestaFuncionalidadeAnexoRequest()
                objTestaFuncionalidadeAnexoRequest.file = File
                objTestaFuncionalidadeAnexoRequest.nome_arquivo = nomeArquivo

                Call AddJsonBody(objTestaFuncionalidadeAnexoRequest)

                response = req.Execute(Me)

                If response.StatusCode <> Net.HttpStatusCode.OK Then
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Identifies the attachment by identifier plus file name. The Boolean is whatever the
        ''' server returns in a 200 body, and a failed request throws instead of giving False.
        ''' </summary>
        Public Function ExcluirAnexos(identificador As String, nomeArquivo As String) As Boolean
            Dim response As RestResponse = Nothing
            Try
                Resource = "Anexo\ExcluirAnexos"

                Dim objExcluirAnexos = New ExcluirAnexosRequest()
                objExcluirAnexos.identificador = identificador
                objExcluirAnexos.nome_arquivo = nomeArquivo

                Call AddJsonBody(objExcluirAnexos)

                response = req.Execute(Me)

                Dim retorno As Boolean

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    retorno = JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

                Return retorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Looks files up by identifier alone and returns the DataSet built by JsonConvertCustom
        ''' from the 200 body.
        ''' </summary>
        Public Function ConsultarArquivoPorIdentificador(identificador As String) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Anexo\ConsultarArquivoPorIdentificador"

                Dim objConsultarArquivoPorIdentificador = New ConsultarArquivoPorIdentificadorRequest()
                objConsultarArquivoPorIdentificador.identificador = identificador

                Call AddJsonBody(objConsultarArquivoPorIdentificador)

                response = req.Execute(Me)

                Dim retorno As DataSet

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    retorno = UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

                Return retorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sends the caller's array with the user login and returns a new array deserialized from
        ''' the response, not the array that was passed in.
        ''' </summary>
        Public Function VincularListaArquivos(listaArquivos As EstruturaAnexo(), usuario As String) As EstruturaAnexo()
            Dim response As RestResponse = Nothing
            Try
                Resource = "Anexo\VincularListaArquivos"

                Dim objVincularListaArquivos = New VincularListaArquivosRequest()
                objVincularListaArquivos.lista_arquivos = listaArquivos
                objVincularListaArquivos.usuario = usuario

                Call AddJsonBody(objVincularListaArquivos)

                response = req.Execute(Me)

                Dim retorno As EstruturaAnexo()

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    retorno = JsonConvert.DeserializeObject(Of EstruturaAnexo())(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

                Return retorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The caller builds the whole request model, which is sent as given. On 200 the response
        ''' body is ignored and a fixed text, {"Sucesso":true,"Messagem":""}, is returned, so the
        ''' result never carries server data and failure shows only as an exception.
        ''' </summary>
        Public Function AnexarArquivo(requestParams As AnexarArquivoRequest) As String
            Dim response As RestResponse = Nothing
            Try
                Resource = "Anexo\AnexarArquivo"

                Call AddJsonBody(requestParams)

                response = req.Execute(Me)

                Dim retorno As String

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    ' Json.NET writes anonymous-type properties in declaration order, so this text
                    ' is identical on every successful call.
                    retorno = JsonConvert.SerializeObject(New With {.Sucesso = True, .Messagem = ""})
                Else
                    Throw WebApiException.CriarException(response)
                End If

                Return retorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same pattern as AnexarArquivo: the caller's model is sent as given, and a 200 returns
        ''' the same fixed success JSON whatever the server replied.
        ''' </summary>
        Public Function AnexarBase64Imagem(requestParams As AnexarBase64ImagemRequest) As String
            Dim response As RestResponse = Nothing
            Try
                Resource = "Anexo\AnexarBase64Imagem"

                Call AddJsonBody(requestParams)

                response = req.Execute(Me)

                Dim retorno As String

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    retorno = JsonConvert.SerializeObject(New With {.Sucesso = True, .Messagem = ""})
                Else
                    Throw WebApiException.CriarException(response)
                End If

                Return retorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Also returns the fixed success JSON on 200; the Resource path assigned below is what
        ''' decides the endpoint reached.
        ''' </summary>
        Public Function AnexarArquivosBase64(requestParams As AnexarArquivosBase64Request) As String
            Dim response As RestResponse = Nothing
            Try
                Resource = "Anexo\AnexarArquivosBase64Request"

                Call AddJsonBody(requestParams)

                response = req.Execute(Me)

                Dim retorno As String

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    retorno = JsonConvert.SerializeObject(New With {.Sucesso = True, .Messagem = ""})
                Else
                    Throw WebApiException.CriarException(response)
                End If

                Return retorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns Content unparsed, so JSON quoting is kept. A body of "abc" in quotes comes back
        ''' with its quotes, unlike the methods above that use DeserializeObject(Of String).
        ''' </summary>
        Public Function ConsultarComentariosPorConstante(requestParams As ConsultarComentariosRequest) As String
            Dim response As RestResponse = Nothing
            Try
                Resource = "Anexo\ConsultarComentariosPorConstante"

                Call AddJsonBody(requestParams)

                response = req.Execute(Me)

                Dim retorno As String

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    retorno = response.Content
                Else
                    Throw WebApiException.CriarException(response)
                End If

                Return retorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns the count as raw body text. A body of 3 gives the string "3", and parsing it to
        ''' a number is left to the caller.
        ''' </summary>
        Public Function QuantidadeComentariosPorConstante(requestParams As ConsultarComentariosRequest) As String
            Dim response As RestResponse = Nothing
            Try
                Resource = "Anexo\QuantidadeComentariosPorConstante"

                Call AddJsonBody(requestParams)

                response = req.Execute(Me)

                Dim retorno As String

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    retorno = response.Content
                Else
                    Throw WebApiException.CriarException(response)
                End If

                Return retorno
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Takes the same ConsultarComentariosRequest as the two methods above and also returns the
        ''' raw body text, here from the comments-and-files count endpoint.
        ''' </summary>
        Public Function QuantidadeComentariosArquivosPorConstante(requestParams As ConsultarComentariosRequest) As String
            Dim response As RestResponse = Nothing
            Try
                Resource = "Anexo\QuantidadeComentariosArquivosPorConstante"

                Call AddJsonBody(requestParams)

                response = req.Execute(Me)

                Dim retorno As String

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    retorno = response.Content
                Else
                    Throw WebApiException.CriarException(response)
                End If

                Return retorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The only method here that takes ConsultarComentariosArquivosRequest. Like the other
        ''' comment queries, it returns the 200 body as raw text.
        ''' </summary>
        Public Function QuantidadeComentariosArquivosSomenteConstante(requestParams As ConsultarComentariosArquivosRequest) As String
            Dim response As RestResponse = Nothing
            Try
                Resource = "Anexo\QuantidadeComentariosArquivosSomenteConstante"

                Call AddJsonBody(requestParams)

                response = req.Execute(Me)

                Dim retorno As String

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    retorno = response.Content
                Else
                    Throw WebApiException.CriarException(response)
                End If

                Return retorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Reuses RetornaArquivoEmBytesRequest, but returns the file's base64 text instead of decoding
        ''' it to bytes as RetornaArquivoEmBytes does.
        ''' </summary>
        Public Function RetornaArquivoEmBytesBase64(nomeArquivo As String) As String
            Dim response As RestResponse = Nothing
            Try
                Resource = "Anexo\RetornaArquivoEmBytesBase64"

                Dim request As New RetornaArquivoEmBytesRequest
                request.nome_arquivo = nomeArquivo

                Call AddJsonBody(request)

                response = req.Execute(Me)

                Dim retorno As String

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    ' DeserializeObject(Of String) strips the JSON quotes, so the caller gets bare
                    ' base64 text that Convert.FromBase64String can read directly.
                    retorno = JsonConvert.DeserializeObject(Of String)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

                Return retorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Reuses the caller's RetornarArquivosEmListaBytesRequest but returns the raw 200 body
        ''' rather than an EstruturaAnexo array, so the caller parses the file information itself.
        ''' </summary>
        Public Function RetonarInfoArquivos(requestParams As RetornarArquivosEmListaBytesRequest) As String
            Dim response As RestResponse

            Try
                Resource = "Anexo\RetonarInfoArquivos"

                Call AddJsonBody(requestParams)

                response = req.Execute(Me)

                Dim retorno As String

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    retorno = response.Content
                Else
                    Throw WebApiException.CriarException(response)
                End If

                Return retorno
            Catch ex As Exception
                Throw
            End Try
        End Function
#End Region
#End Region

    End Class
End Namespace
