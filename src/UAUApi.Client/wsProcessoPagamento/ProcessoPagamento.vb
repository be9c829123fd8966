' Turns each payment-process operation on the API server into a typed method call. Every method
' sets Resource on the instance, optionally builds a request model and attaches it with
' AddJsonBody, then hands the instance itself to req.Execute. The response is mapped in one of
' four ways: a DataSet through JsonConvertCustom.DeserializeDataSet, a typed object through
' Newtonsoft's JsonConvert, the raw body string, or a ResultadoExecucao. A status other than
' exactly 200 OK becomes a thrown WebApiException in every method except ValidarAprovacaoProcesso
' and AprovarProcesso, which build a ResultadoExecucao whatever the status.
Imports UAUApi.Models
Imports Newtonsoft.Json
Imports System.Net
Imports System.Collections.Generic

Namespace wsProcessoPagamento

    ''' <summary>
    ''' The class declares no fields; each call writes Resource on this same instance just before
    ''' executing, so the endpoint used is whatever the current method assigned last.
    ''' </summary>
    Public Class ProcessoPagamento
        Inherits UAUApiServRequest

        ''' <summary>
        ''' Both arguments go unchanged to the base constructor; nothing else is stored here.
        ''' </summary>
        Sub New(URIApiServer As String, token As String)
            MyBase.New(URIApiServer, token)
        End Sub

        ''' <summary>
        ''' Método responsável por retornar uma lista de Processo de Pagamento filtrado por empresa, obra, departamento, valor e periodo em que esse processo foi gerado, que tem nos seus campos o numero do processo, parcela, empresa, obra, historico, data emissão, data vencimento, usuario resposnsavel, sigla do departamento
        ''' </summary>
        Public Function ConsultarProcessosPagamento(empresaObra As String, periodoInicio As DateTime, periodoFim As DateTime, mostrarProcessosAssistentePagamento As Boolean, mostrarProcessosPagamentoAAprovar As Boolean, numeroDepartamento As String, valorInicial As Double, valorFinal As Double) As DataSet
            ' resp stays Nothing until req.Execute returns; it is declared outside the Try so
            ' every branch reads the same variable.
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                ' Resource is assigned before the body is attached and before Execute, because
                ' req.Execute receives this instance and the call targets whatever Resource holds
                ' at that moment.
                Resource = "ProcessoPagamento\ConsultarProcessosPagamento"
                Dim objReq As New Models.ProcessoPagamento.ConsultarProcessosPagamentoRequest
                objReq.empresa_obra = empresaObra
                objReq.periodo_inicio = periodoInicio
                objReq.periodo_fim = periodoFim
                objReq.mostrar_processosassistente_pagamento = mostrarProcessosAssistentePagamento
                objReq.mostrarprocessospagamento_a_aprovar = mostrarProcessosPagamentoAAprovar
                ' The numeroDepartamento argument fills the codigo_departamento field, so a
                ' department code is expected even though the parameter says number.
                objReq.codigo_departamento = numeroDepartamento
                ' No check here that valorInicial is at most valorFinal, or that periodoInicio
                ' precedes periodoFim; the values go to the server exactly as passed.
                objReq.valor_inicial = valorInicial
                objReq.valor_final = valorFinal
                ' The filled request model becomes the JSON body, and only then is the request
                ' executed.
                AddJsonBody(objReq)
                resp = req.Execute(Me)

                ' Only exactly 200 counts as success; a 201 or 204 reply, although in the 2xx
                ' range, takes the Else branch and throws.
                If (resp.StatusCode = Net.HttpStatusCode.OK) Then
                    ' The body is handed whole to the custom DataSet deserializer rather than to
                    ' JsonConvert, which is how the DataSet-returning methods here differ from the
                    ' typed ones.
                    Return Models.JsonConvertCustom.DeserializeDataSet(resp.Content)
                Else
                    ' The exception is built from the entire response, so the status and body of
                    ' the failed call travel with it to the caller.
                    Throw WebApiException.CriarException(resp)
                End If

            Catch ex As Exception
                ' A bare Throw rethrows the same exception with its original stack, so transport
                ' errors, deserialization errors and the WebApiException above all reach the
                ' caller unchanged.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Método o valor da faixa de valor do usuario logado
        ''' </summary>
        Public Function ConsultarFaixaValorUsuario() As Double()
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                ' No JSON body is attached for this call; only the resource is sent.
                Resource = "ProcessoPagamento\ConsultarFaixaValorUsuario"
                resp = req.Execute(Me)


                If (resp.StatusCode = Net.HttpStatusCode.OK) Then
                    ' A body such as [0,1500.5] yields a Double array of length 2; a JSON null
                    ' body yields Nothing rather than an empty array.
                    Return JsonConvert.DeserializeObject(Of Double())(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Método Aprova Processsos de Pagamento
        ''' </summary>
        Public Function AlterarProcessoPagamentoV(processosPagamentosAAprovar() As Models.ProcessoPagamento.parametrosProcessoPagamento) As Models.ProcessoPagamento.retornoProcQueNaoForamConfirmados()
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "ProcessoPagamento\AlterarProcessoPagamentoV"
                Dim objReq As New Models.ProcessoPagamento.AlterarProcessoPagamentoVRequest
                ' ToList copies the array into a new list; a Nothing array raises
                ' ArgumentNullException here, before any request is sent, while an empty array
                ' sends an empty list.
                objReq.processospagamentos_a_aprovar = processosPagamentosAAprovar.ToList
                AddJsonBody(objReq)
                resp = req.Execute(Me)


                If (resp.StatusCode = Net.HttpStatusCode.OK) Then
                    ' The reply is read as an array of retornoProcQueNaoForamConfirmados; a JSON
                    ' null body returns Nothing.
                    Return JsonConvert.DeserializeObject(Of Models.ProcessoPagamento.retornoProcQueNaoForamConfirmados())(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Company and process number are integers while the obra code is a string, matching the
        ''' field types of ConsultarItensProcessosPagamentoRequest.
        ''' </summary>
        Public Function ConsultarItensProcessosPagamento(codigoEmpresa As Integer, codigoObra As String, numeroProcesso As Integer, codigoContrato As Integer) As DataSet
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "ProcessoPagamento\ConsultarItensProcessosPagamento"
                Dim objReq As New Models.ProcessoPagamento.ConsultarItensProcessosPagamentoRequest
                objReq.codigo_empresa = codigoEmpresa
                objReq.codigo_obra = codigoObra
                objReq.numero_processo = numeroProcesso
                objReq.codigo_contrato = codigoContrato
                AddJsonBody(objReq)
                resp = req.Execute(Me)

                If (resp.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Models.JsonConvertCustom.DeserializeDataSet(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The Boolean result is whatever the server returns in the body, not the status: a 200
        ''' reply whose body is false returns False without throwing.
        ''' </summary>
        Public Function AlterarProcessoPagamentoObservacao(codigoEmpresa As Integer, codigoObra As String, numeroProcesso As Integer, numeroParcela As Integer, observacao As String) As Boolean
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "ProcessoPagamento\AlterarProcessoPagamentoObservacao"
                Dim objReq As New Models.ProcessoPagamento.AlterarProcessoPagamentoObservacaoRequest
                objReq.codigo_empresa = codigoEmpresa
                objReq.codigo_obra = codigoObra
                objReq.numero_processo = numeroProcesso
                objReq.numero_parcela = numeroParcela
                objReq.observacao = observacao
                AddJsonBody(objReq)
                resp = req.Execute(Me)

                If (resp.StatusCode = Net.HttpStatusCode.OK) Then
                    ' A body of true or false maps straight to the Boolean result.
                    Return JsonConvert.DeserializeObject(Of Boolean)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Takes no arguments and sends no body; ConsultarDepartamentosUsuario below has the same
        ''' shape and differs only in the resource name.
        ''' </summary>
        Public Function ConsultarTodosDepartamentos() As DataSet
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "ProcessoPagamento\ConsultarTodosDepartamentos"
                resp = req.Execute(Me)

                If (resp.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Models.JsonConvertCustom.DeserializeDataSet(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function ConsultarDepartamentosUsuario() As DataSet
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "ProcessoPagamento\ConsultarDepartamentosUsuario"
                resp = req.Execute(Me)

                If (resp.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Models.JsonConvertCustom.DeserializeDataSet(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same pattern as AlterarProcessoPagamentoObservacao, but it has no parcela field, so it
        ''' addresses the process as a whole.
        ''' </summary>
        Public Function AlterarProcessoPagamentoDepartamento(codigoEmpresa As Integer, codigoObra As String, numeroProcesso As Integer, codigoDepartamento As String) As Boolean
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "ProcessoPagamento\AlterarProcessoPagamentoDepartamento"
                Dim objReq As New Models.ProcessoPagamento.AlterarProcessoPagamentoDepartamentoRequest
                objReq.codigo_empresa = codigoEmpresa
                objReq.codigo_obra = codigoObra
                objReq.numero_processo = numeroProcesso
                objReq.codigo_departamento = codigoDepartamento
                AddJsonBody(objReq)
                resp = req.Execute(Me)

                If (resp.StatusCode = Net.HttpStatusCode.OK) Then
                    Return JsonConvert.DeserializeObject(Of Boolean)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' The argument order is process, parcela, obra, empresa, the reverse of the neighbouring
        ''' methods that put empresa first, so positional callers must follow this order.
        ''' </summary>
        Public Function ConsultarAprovacaoEmissao(numeroProcesso As Integer, numeroParcela As Integer, Obra As String, empresa As Integer) As DataSet
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "ProcessoPagamento\ConsultarAprovacaoEmissao"
                Dim objReq As New Models.ProcessoPagamento.ConsultarAprovacaoEmissaoRequest
                objReq.numero_processo = numeroProcesso
                objReq.numero_parcela = numeroParcela
                objReq.obra = Obra
                objReq.empresa = empresa
                AddJsonBody(objReq)
                resp = req.Execute(Me)

                If (resp.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Models.JsonConvertCustom.DeserializeDataSet(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' limit and whereClausule are placed in the request untouched; any filtering or paging
        ''' they express is applied only by the server.
        ''' </summary>
        Public Function ConsultarProcessoEmissaoPagamentoResumidoPorEmpresaObra(loginUsuario As String, limit As Integer, whereClausule As String, empresa As Integer, obra As String) As DataSet
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "ProcessoPagamento\ConsultarProcessoEmissaoPagamentoResumidoPorEmpresaObra"
                Dim objReq As New Models.ProcessoPagamento.ConsultarProcessoEmissaoPagamentoResumidoPorEmpresaObraRequest
                objReq.login_usuario = loginUsuario
                objReq.limit = limit
                ' The text of whereClausule goes into where_clausule verbatim, with no change made
                ' in this method.
                objReq.where_clausule = whereClausule
                objReq.empresa = empresa
                objReq.obra = obra
                AddJsonBody(objReq)
                resp = req.Execute(Me)

                If (resp.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Models.JsonConvertCustom.DeserializeDataSet(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sends only the login; ContaProcessoEmissaoPagamentoPorObra below builds the same
        ''' one-field body and differs only in resource and request type.
        ''' </summary>
        Public Function ContaProcessoEmissaoPagamentoResumido(loginUsuario As String) As DataSet
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "ProcessoPagamento\ContaProcessoEmissaoPagamentoResumido"
                Dim objReq As New Models.ProcessoPagamento.ContaProcessoEmissaoPagamentoResumidoRequest
                objReq.login_usuario = loginUsuario
                AddJsonBody(objReq)
                resp = req.Execute(Me)

                If (resp.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Models.JsonConvertCustom.DeserializeDataSet(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function ContaProcessoEmissaoPagamentoPorObra(loginUsuario As String) As DataSet
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "ProcessoPagamento\ContaProcessoEmissaoPagamentoPorObra"
                Dim objReq As New Models.ProcessoPagamento.ContaProcessoEmissaoPagamentoPorObraRequest
                objReq.login_usuario = loginUsuario
                AddJsonBody(objReq)
                resp = req.Execute(Me)

                If (resp.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Models.JsonConvertCustom.DeserializeDataSet(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' numeroProcesso and numeroParcela are strings here, unlike the Integer versions in the
        ''' query methods, so callers converting numbers must pass text.
        ''' </summary>
        Public Function ValidarAprovacaoProcesso(codEmpresa As Integer, codObra As String, numeroProcesso As String, numeroParcela As String, tipoProcesso As Integer, loginUsuario As String, aprovarProcesso As Models.ProcessoPagamento.StatusAprovacaoProcesso) As Models.ResultadoExecucao
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "ProcessoPagamento\ValidarAprovacaoProcesso"
                Dim objReq As New Models.ProcessoPagamento.ValidarAprovacaoProcessoRequest
                objReq.cod_empresa = codEmpresa
                objReq.cod_obra = codObra
                objReq.numero_processo = numeroProcesso
                objReq.numero_parcela = numeroParcela
                objReq.tipo_processo = tipoProcesso
                objReq.login_usuario = loginUsuario
                objReq.aprovar_processo = aprovarProcesso
                AddJsonBody(objReq)
                resp = req.Execute(Me)

                ' No status check happens here: every reply, error statuses included, becomes a
                ' ResultadoExecucao, so this method throws only if Execute or
                ' CriarResultadoExecucao itself throws.
                Return WebApiException.CriarResultadoExecucao(resp.StatusCode, resp)

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same inputs as ValidarAprovacaoProcesso, but aprovarOProcesso comes before loginUsuario,
        ''' so swapping the two calls positionally mismatches arguments.
        ''' </summary>
        Public Function AprovarProcesso(codEmpresa As Integer, codObra As String, numeroProcesso As String, numeroParcela As String, tipoProcesso As Integer, aprovarOProcesso As Models.ProcessoPagamento.StatusAprovacaoProcesso, loginUsuario As String) As Models.ResultadoExecucao
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "ProcessoPagamento\AprovarProcesso"
                Dim objReq As New Models.ProcessoPagamento.AprovarProcessoRequest
                objReq.cod_empresa = codEmpresa
                objReq.cod_obra = codObra
                objReq.numero_processo = numeroProcesso
                objReq.numero_parcela = numeroParcela
                objReq.tipo_processo = tipoProcesso
                ' The approval status is written to the aprovaro_processo field, spelled
                ' differently from aprovar_processo in ValidarAprovacaoProcessoRequest.
                objReq.aprovaro_processo = aprovarOProcesso
                objReq.login_usuario = loginUsuario
                AddJsonBody(objReq)
                resp = req.Execute(Me)


                ' As in ValidarAprovacaoProcesso, a non-200 reply is returned inside the
                ' ResultadoExecucao rather than thrown.
                Return WebApiException.CriarResultadoExecucao(resp.StatusCode, resp)

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Método responsável por agrupas as parcelas dos DVQs por obra
        ''' </summary>
        Public Function ConsultarDVQAgrupadoPorEmpresaEObra(usuario As String) As List(Of Models.ProcessoPagamento.DVQPorObra)
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "ProcessoPagamento\ConsultarDVQAgrupadoPorEmpresaEObra"
                ' The usuario argument is the only field set on the request model.
                Dim obj As New Models.ProcessoPagamento.DVQPorEmpresaEObraRequest
                obj.login_usuario = usuario
                AddJsonBody(obj)

                resp = req.Execute(Me)

                If (resp.StatusCode = Net.HttpStatusCode.OK) Then
                    ' A body of [] gives an empty list and a JSON null body gives Nothing, so
                    ' callers that iterate the result must handle both.
                    Return JsonConvert.DeserializeObject(Of List(Of Models.ProcessoPagamento.DVQPorObra))(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function ConsultarDVQParcelasPorProcesso(usuario As String, empresa As Integer, obra As String, processo As List(Of Integer)) As List(Of Models.ProcessoPagamento.DVQ)
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "ProcessoPagamento\ConsultarDVQParcelasPorProcesso"
                Dim obj As New Models.ProcessoPagamento.DVQPorProcessoRequest
                obj.login_usuario = usuario
                obj.cod_empresa = empresa
                obj.cod_obra = obra
                ' The request holds the caller's List(Of Integer) itself, not a copy, so several
                ' process numbers go out in one call as a JSON array.
                obj.numero_processo = processo

                AddJsonBody(obj)

                resp = req.Execute(Me)

                If (resp.StatusCode = Net.HttpStatusCode.OK) Then
                    Return JsonConvert.DeserializeObject(Of List(Of Models.ProcessoPagamento.DVQ))(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sends the same five-field DVQPorParcelaRequest as ConsultarQuemAprovouDVQPorParcela; the
        ''' two differ only in resource and element type of the returned list.
        ''' </summary>
        Public Function ConsultarDVQPorParcela(usuario As String, empresa As Integer, obra As String, processo As Integer, parcela As Integer) As List(Of Models.ProcessoPagamento.DVQ)
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "ProcessoPagamento\ConsultarDVQPorParcela"
                Dim obj As New Models.ProcessoPagamento.DVQPorParcelaRequest
                obj.login_usuario = usuario
                obj.cod_empresa = empresa
                obj.cod_obra = obra
                obj.numero_processo = processo
                obj.numero_parcela = parcela

                AddJsonBody(obj)

                resp = req.Execute(Me)

                If (resp.StatusCode = Net.HttpStatusCode.OK) Then
                    Return JsonConvert.DeserializeObject(Of List(Of Models.ProcessoPagamento.DVQ))(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function ConsultarQuantidadeProcessosAprovarDVQ(usuario As String) As Integer
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "ProcessoPagamento\ConsultarQuantidadeProcessosAprovarDVQ"
                Dim obj As New Models.ProcessoPagamento.DVQQuantidadeProcessoRequest
                obj.login_usuario = usuario

                AddJsonBody(obj)

                resp = req.Execute(Me)

                If (resp.StatusCode = Net.HttpStatusCode.OK) Then
                    ' A body of 3 returns 3; a non-numeric body makes JsonConvert throw, and that
                    ' exception is rethrown below.
                    Return JsonConvert.DeserializeObject(Of Integer)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function ConsultarQuemAprovouDVQPorParcela(usuario As String, empresa As Integer, obra As String, processo As Integer, parcela As Integer) As List(Of Models.ProcessoPagamento.DVQUsuarioAprovacao)
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                ' Same request body as ConsultarDVQPorParcela, read back as a list of
                ' DVQUsuarioAprovacao instead of DVQ.
                Resource = "ProcessoPagamento\ConsultarQuemAprovouDVQPorParcela"
                Dim obj As New Models.ProcessoPagamento.DVQPorParcelaRequest
                obj.login_usuario = usuario
                obj.cod_empresa = empresa
                obj.cod_obra = obra
                obj.numero_processo = processo
                obj.numero_parcela = parcela

                AddJsonBody(obj)

                resp = req.Execute(Me)

                If (resp.StatusCode = Net.HttpStatusCode.OK) Then
                    Return JsonConvert.DeserializeObject(Of List(Of Models.ProcessoPagamento.DVQUsuarioAprovacao))(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' This overload posts to the GravarDVQ resource, not AprovarDVQ, and returns a parsed
        ''' DVQResultadoAprovacao; the overload taking a DVQGravarRequest goes elsewhere.
        ''' </summary>
        Public Function AprovarDVQ(usuario As String, dvq As String, aprovar As Boolean, sobrepor As Boolean, parcela As List(Of Models.ProcessoPagamento.DVQParcelas)) As Models.ProcessoPagamento.DVQResultadoAprovacao
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "ProcessoPagamento\GravarDVQ"
                Dim obj As New Models.ProcessoPagamento.DVQGravarRequest
                obj.usuario = usuario
                obj.dvq = dvq
                obj.aprovar = aprovar
                ' The sobrepor flag fills sobreporAprovacoesDeOutrosUsuarios; the parcel list is
                ' assigned by reference, as with the process list above.
                obj.sobreporAprovacoesDeOutrosUsuarios = sobrepor
                obj.parcelas = parcela

                AddJsonBody(obj)

                resp = req.Execute(Me)

                If (resp.StatusCode = Net.HttpStatusCode.OK) Then
                    Return JsonConvert.DeserializeObject(Of Models.ProcessoPagamento.DVQResultadoAprovacao)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Caller-built request sent as is; the reply body comes back as an unparsed string, so the
        ''' caller does any JSON parsing. ContarProcessos takes the same request type but targets a
        ''' different resource.
        ''' </summary>
        Public Function ContarProcessosAgrupados(request As Models.ProcessoPagamento.ContaProcessoEmissaoPagamentoResumidoRequest) As String
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "ProcessoPagamento\ContarProcessosAgrupados"

                AddJsonBody(request)

                resp = req.Execute(Me)

                If (resp.StatusCode = Net.HttpStatusCode.OK) Then
                    ' resp.Content is returned without deserialization, so a 200 reply with an
                    ' empty body returns that empty content rather than throwing.
                    Return resp.Content
                Else
                    Throw WebApiException.CriarException(resp)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Takes the same request type that ConsultarDVQAgrupadoPorEmpresaEObra builds internally,
        ''' but targets another resource and returns the raw body.
        ''' </summary>
        Public Function RetornarDVQAgrupadoPorEmpresaObra(request As Models.ProcessoPagamento.DVQPorEmpresaEObraRequest) As String
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "ProcessoPagamento\RetornarDVQAgrupadoPorEmpresaObra"

                AddJsonBody(request)

                resp = req.Execute(Me)

                If (resp.StatusCode = Net.HttpStatusCode.OK) Then
                    Return resp.Content
                Else
                    Throw WebApiException.CriarException(resp)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Overload resolution chooses between the two AprovarDVQ methods by argument list: this
        ''' one takes a single request object, posts to AprovarDVQ and returns the raw body.
        ''' </summary>
        Public Function AprovarDVQ(request As Models.ProcessoPagamento.DVQGravarRequest) As String
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "ProcessoPagamento\AprovarDVQ"

                AddJsonBody(request)

                resp = req.Execute(Me)

                If (resp.StatusCode = Net.HttpStatusCode.OK) Then
                    Return resp.Content
                Else
                    Throw WebApiException.CriarException(resp)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Uses the request type of ConsultarQuantidadeProcessosAprovarDVQ, but the count comes
        ''' back as raw text instead of an Integer.
        ''' </summary>
        Public Function ContarDVQ(request As Models.ProcessoPagamento.DVQQuantidadeProcessoRequest) As String
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "ProcessoPagamento\ContarDVQ"

                AddJsonBody(request)

                resp = req.Execute(Me)

                If (resp.StatusCode = Net.HttpStatusCode.OK) Then
                    Return resp.Content
                Else
                    Throw WebApiException.CriarException(resp)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sends a DVQPorProcessoRequest, which may carry several process numbers, and returns the
        ''' reply body unparsed.
        ''' </summary>
        Public Function RetornarDVQ(request As Models.ProcessoPagamento.DVQPorProcessoRequest) As String
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "ProcessoPagamento\RetornarDVQ"

                AddJsonBody(request)

                resp = req.Execute(Me)

                If (resp.StatusCode = Net.HttpStatusCode.OK) Then
                    Return resp.Content
                Else
                    Throw WebApiException.CriarException(resp)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' RetornaItensProcesso and RetornaDetalhesProcesso send the same request type and differ
        ''' only in resource, so one request object can be passed to both.
        ''' </summary>
        Public Function RetornaItensProcesso(request As Models.ProcessoPagamento.ConsultarItensProcessosPagamentoRequest) As String
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "ProcessoPagamento\RetornaItensProcesso"

                AddJsonBody(request)

                resp = req.Execute(Me)

                If (resp.StatusCode = Net.HttpStatusCode.OK) Then
                    Return resp.Content
                Else
                    Throw WebApiException.CriarException(resp)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function RetornaDetalhesProcesso(request As Models.ProcessoPagamento.ConsultarItensProcessosPagamentoRequest) As String
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "ProcessoPagamento\RetornaDetalhesProcesso"

                AddJsonBody(request)

                resp = req.Execute(Me)

                If (resp.StatusCode = Net.HttpStatusCode.OK) Then
                    Return resp.Content
                Else
                    Throw WebApiException.CriarException(resp)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Uses DVQPorParcelaRequest like ConsultarQuemAprovouDVQPorParcela, but leaves the parsing
        ''' of the approval list to the caller.
        ''' </summary>
        Public Function RetornarAprovacaoDVQPorUsuario(request As Models.ProcessoPagamento.DVQPorParcelaRequest) As String
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "ProcessoPagamento\RetornarAprovacaoDVQPorUsuario"

                AddJsonBody(request)

                resp = req.Execute(Me)

                If (resp.StatusCode = Net.HttpStatusCode.OK) Then
                    Return resp.Content
                Else
                    Throw WebApiException.CriarException(resp)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Shares its request type with ContarProcessosAgrupados; only the resource name separates
        ''' the two calls.
        ''' </summary>
        Public Function ContarProcessos(request As Models.ProcessoPagamento.ContaProcessoEmissaoPagamentoResumidoRequest) As String
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "ProcessoPagamento\ContarProcessos"

                AddJsonBody(request)

                resp = req.Execute(Me)

                If (resp.StatusCode = Net.HttpStatusCode.OK) Then
                    Return resp.Content
                Else
                    Throw WebApiException.CriarException(resp)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The request may carry limit and where_clausule values, which are sent exactly as the
        ''' caller set them.
        ''' </summary>
        Public Function RetornarProcessos(request As Models.ProcessoPagamento.ConsultarProcessoEmissaoPagamentoResumidoPorEmpresaObraRequest) As String
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "ProcessoPagamento\RetornarProcessos"

                AddJsonBody(request)

                resp = req.Execute(Me)

                If (resp.StatusCode = Net.HttpStatusCode.OK) Then
                    Return resp.Content
                Else
                    Throw WebApiException.CriarException(resp)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' String counterpart of ConsultarAprovacaoEmissao: same request type, different resource,
        ''' raw body returned.
        ''' </summary>
        Public Function RetornarAprovacaoEmissao(request As Models.ProcessoPagamento.ConsultarAprovacaoEmissaoRequest) As String
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "ProcessoPagamento\RetornarAprovacaoEmissao"

                AddJsonBody(request)

                resp = req.Execute(Me)

                If (resp.StatusCode = Net.HttpStatusCode.OK) Then
                    Return resp.Content
                Else
                    Throw WebApiException.CriarException(resp)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Unlike AprovarProcesso, this method throws on a non-200 reply instead of wrapping it in
        ''' a ResultadoExecucao, and it returns the body as text.
        ''' </summary>
        Public Function AprovarProcessos(request As Models.ProcessoPagamento.AprovarProcessosRequest) As String
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "ProcessoPagamento\AprovarProcessos"

                AddJsonBody(request)

                resp = req.Execute(Me)

                If (resp.StatusCode = Net.HttpStatusCode.OK) Then
                    Return resp.Content
                Else
                    Throw WebApiException.CriarException(resp)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function
    End Class

End Namespace
