' Wraps the delivery-tracking endpoints of a remote API as blocking methods, each of which sends
' one JSON-bodied request and turns the reply into a DataSet, DataTable, Boolean, Int32, Double or
' String. Every method runs the same sequence on the shared instance: assign the inherited
' Resource route, build a request model from its arguments, attach it with AddJsonBody, call
' req.Execute(Me), then accept only HTTP 200 and deserialize the content. Any other status becomes
' an exception built by WebApiException.CriarException from the response. The route is assigned on
' the instance rather than passed along, so calls on one object should not overlap.
Imports System.Data.SqlClient
Imports System.Net
Imports Newtonsoft.Json
Imports UAUApi.Models
Imports UAUApi.Models.AcompanhamentoEntrega
Imports UAUApi.Models.GestaoQualidade

Namespace wsAcompanhamentoEntrega

    ''' <summary>
    ''' Declares no fields of its own. The route property, the body helper and the req executor all
    ''' come from UAUApiServRequest, and every function here only selects an endpoint and fills its
    ''' request model.
    ''' </summary>
    Public Class wsAcompanhamentoEntrega
        Inherits UAUApiServRequest

        ''' <summary>
        ''' The server URI and token are forwarded unchanged to the base constructor, and this class
        ''' does not validate either of them.
        ''' </summary>
        Sub New(URIApiServer As String, token As String)
            MyBase.New(URIApiServer, token)
        End Sub

        ''' <summary>
        ''' Retorna um DataSet com os processos cadastrados por obra de compra por parte do almoxarifado e o logistico
        ''' </summary>
        Function ConsultarDadosProcessoAcompanhamento(empresasObras As String) As DataSet
            ' Declared before the Try so it is in scope for both status branches; it is still
            ' Nothing only if Execute itself throws.
            Dim resp As RestSharp.RestResponse = Nothing
            Try
                ' Set before the body is attached and before Execute runs, because Execute is
                ' handed this instance and the route lives on it. Calling another method on the
                ' same object in between would replace the route.
                Resource = "AcompanhamentoEntrega\ConsultarDadosProcessoAcompanhamento"

                Dim params As New ConsultarDadosProcessoAcompanhamentoRequest
                ' The text is passed through as given, with no splitting or checking. A caller
                ' combining several company and obra pairs must build the string in the form the
                ' endpoint expects.
                params.empresas_obras = empresasObras

                ' The request model, not the method arguments, defines what goes into the body, so
                ' renaming a model field changes what the server receives.
                AddJsonBody(params)

                ' Execute returns the response directly, so this call blocks the caller until the
                ' server answers or the transport fails.
                resp = req.Execute(Me)

                ' Only 200 counts as success. A 201, a 204 or any other 2xx reply takes the error
                ' branch just as a 4xx or 5xx would.
                If resp.StatusCode = HttpStatusCode.OK Then
                    ' The whole response body is handed to the custom DataSet converter. An empty
                    ' body that arrives with status 200 reaches the converter unchanged.
                    Return JsonConvertCustom.DeserializeDataSet(resp.Content)
                Else
                    ' CriarException receives the whole response, so whatever it reports comes
                    ' from this reply. It is thrown rather than returned, so the function produces
                    ' no DataSet on failure.
                    Throw WebApiException.CriarException(resp)
                End If
            Catch e As Exception
                ' Throw with no operand rethrows the caught exception with its original stack. The
                ' WebApiException from the status check, and any failure inside Execute or the
                ' converter, therefore reach the caller unchanged.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Retorna um DataSet com os itens de um determinado processo de uma obra
        ''' </summary>
        Function ConsultarItensProcessoEntrega(empresa As String, obra As String, processo As String) As DataSet
            Dim resp As RestSharp.RestResponse = Nothing
            Try
                Resource = "AcompanhamentoEntrega\ConsultarItensProcessoEntrega"

                ' All three keys are strings here. Other methods in this class take the company as
                ' Int16 or Int32 and the process as Int16 or Int32, so callers must convert to
                ' whichever type each method declares.
                Dim params As New ConsultarItensProcessoEntregaRequest
                params.empresa = empresa
                params.obra = obra
                params.processo = processo

                AddJsonBody(params)

                resp = req.Execute(Me)

                If resp.StatusCode = HttpStatusCode.OK Then
                    ' Returns a DataSet, which can carry several tables, whereas the person and
                    ' FVM queries further down return a single DataTable.
                    Return JsonConvertCustom.DeserializeDataSet(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch e As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Altera as observacoes e condicoes de entrega e pagamento de uma ordem de compra
        ''' </summary>
        Function AlterarObsOrdemCompra(empresa As String, obra As String,
                                       ordemCompra As String, observacoes As String,
                                       condicoesEntrega As String, condicoesPagamento As String) As Boolean
            Dim resp As RestSharp.RestResponse = Nothing
            Try
                Resource = "AcompanhamentoEntrega\AlterarObsOrdemCompra"

                ' All six values are copied one to one. Nothing is trimmed or length-checked, and
                ' a Nothing argument is stored in the model as Nothing.
                Dim params As New AlterarObsOrdemCompraRequest
                params.empresa = empresa
                params.obra = obra
                params.ordem_compra = ordemCompra
                params.observacoes = observacoes
                params.condicoes_entrega = condicoesEntrega
                params.condicoes_pagamento = condicoesPagamento

                AddJsonBody(params)

                resp = req.Execute(Me)

                If resp.StatusCode = HttpStatusCode.OK Then
                    ' A body of true or false becomes the result. A False that arrives with status
                    ' 200 is returned, not thrown, so callers must check the value as well as
                    ' catch exceptions.
                    Return JsonConvert.DeserializeObject(Of Boolean)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch e As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Altera o status de adiantamento de um processo de uma obra
        ''' </summary>
        Function AlterarStatusAdiantamento(empresa As String, obra As String,
                                           numeroProcesso As String, antecipado As Boolean) As Boolean
            Dim resp As RestSharp.RestResponse = Nothing
            Try
                Resource = "AcompanhamentoEntrega\AlterarStatusAdiantamento"

                Dim params As New AlterarStatusAdiantamentoRequest
                params.empresa = empresa
                params.obra = obra
                ' The process number is a String on this path, although the existence checks below
                ' take Int32 for the same kind of number. For example, process 150 is passed here
                ' as "150".
                params.numero_processo = numeroProcesso
                ' The flag is copied as a Boolean, so the caller always states the wanted value
                ' explicitly.
                params.antecipado = antecipado

                AddJsonBody(params)

                resp = req.Execute(Me)

                If resp.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Boolean)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch e As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Retorna um DataSet com os dados das observacoes da ordem de compra de um processo
        ''' </summary>
        Function ConsultarDadosObservacoesOrdemCompra(empresa As Int16, obra As String, numProcesso As Int32) As DataSet
            Dim resp As RestSharp.RestResponse = Nothing
            Try
                Resource = "AcompanhamentoEntrega\ConsultarDadosObservacoesOrdemCompra"

                Dim params As New ConsultarDadosObservacoesOrdemCompraRequest
                ' empresa arrives as Int16 here, which limits company codes on this path to
                ' −32768..32767. ValidarPercToleranciaObra takes the company as Int32.
                params.empresa = empresa
                params.obra = obra
                params.num_processo = numProcesso

                AddJsonBody(params)

                resp = req.Execute(Me)

                If resp.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch e As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Verifica a possibilidade de voltar um processo que nao e de adiantamento em acompanhamento de entrega
        ''' </summary>
        Function ValidarVoltarProcessoNaoAntecipado(empresa As String, obra As String, numProcesso As Int16) As String
            Dim resp As RestSharp.RestResponse = Nothing
            Try
                Resource = "AcompanhamentoEntrega\ValidarVoltarProcessoNaoAntecipado"

                Dim params As New ValidarVoltarProcessoNaoAntecipadoRequest
                params.empresa = empresa
                params.obra = obra
                ' numProcesso is Int16, so a process number such as 40000, which fits the Int32
                ' checks below, cannot reach this method: CShort(40000) at the caller raises an
                ' OverflowException before any request is made.
                params.num_processo = numProcesso

                AddJsonBody(params)

                resp = req.Execute(Me)

                If resp.StatusCode = HttpStatusCode.OK Then
                    ' The answer is a JSON string, so a body of "abc" yields abc without the
                    ' quotes, and a body of null yields Nothing. Callers must handle Nothing
                    ' separately.
                    Return JsonConvert.DeserializeObject(Of String)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch e As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Valida se o valor do insumo cumpre com a tolerancia da obra
        ''' </summary>
        Function ValidarPercToleranciaObra(tipoValor As Byte,
                                           porcTolerancia As Double,
                                           valorOriginal As Double,
                                           valorEntrega As Double,
                                           empresa As Int32,
                                           obra As String) As String
            Dim resp As RestSharp.RestResponse = Nothing
            Try
                Resource = "AcompanhamentoEntrega\ValidarPercToleranciaObra"

                Dim params As New ValidarPercToleranciaObraRequest
                ' tipoValor is a Byte, so only codes 0 to 255 can be sent.
                params.tipo_valor = tipoValor
                ' Both amounts and the tolerance are sent as Double. The comparison is done by the
                ' endpoint, so no percentage arithmetic or rounding takes place on the client.
                params.porc_tolerancia = porcTolerancia
                params.valor_original = valorOriginal
                params.valor_entrega = valorEntrega
                params.empresa = empresa
                params.obra = obra

                AddJsonBody(params)

                resp = req.Execute(Me)

                If resp.StatusCode = HttpStatusCode.OK Then
                    ' The outcome comes back as text rather than a Boolean, so callers decide
                    ' acceptance from the content of the returned string.
                    Return JsonConvert.DeserializeObject(Of String)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch e As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Processa o acompanhamento de entrega definindo as quantidades que foram entregues por item e os que estao pendentes na visão do Almoxarifado
        ''' </summary>
        Function ConfirmarAcompanhamentoEntrega(listaItensAcompanhadosJson As String,
                                                empresa As Int16, obra As String, numProcesso As Int16,
                                                novaDataEntrega As String) As String
            Dim resp As RestSharp.RestResponse = Nothing
            Try
                Resource = "AcompanhamentoEntrega\ConfirmarAcompanhamentoEntrega"

                Dim params As New ConfirmarAcompanhamentoEntregaRequest
                ' The item list arrives already serialized as JSON text and is stored as text in
                ' the request. Callers must serialize the items themselves before calling, in the
                ' shape the endpoint expects.
                params.listaitensacompanhados_json = listaItensAcompanhadosJson
                params.empresa = empresa
                params.obra = obra
                ' numProcesso is Int16 on this call but Int32 in the check and count functions
                ' that follow. A process above 32767 can be checked there but cannot be confirmed
                ' here.
                params.num_processo = numProcesso
                ' The new delivery date is a string that is not parsed here, so its format is
                ' whatever the caller supplies.
                params.novadata_entrega = novaDataEntrega

                AddJsonBody(params)

                resp = req.Execute(Me)

                If resp.StatusCode = HttpStatusCode.OK Then
                    ' The confirmation result is a string, so a failure that the server reports
                    ' with status 200 appears only in its content, not as an exception.
                    Return JsonConvert.DeserializeObject(Of String)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch e As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Verifica se o processo existe na tabela Processo_Almoxarifado_Central
        ''' </summary>
        ''' <remarks> Funcao auxiliar </remarks>
        Function VerificarProcessoAlmoxarifadoCentral(empresa As Int16, obra As String, numeroProcesso As Int32) As Boolean
            Dim resp As RestSharp.RestResponse = Nothing
            Try
                Resource = "AcompanhamentoEntrega\VerificarProcessoAlmoxarifadoCentral"

                Dim params As New VerificarProcessoAlmoxarifadoCentralRequest
                params.empresa = empresa
                params.obra = obra
                ' The process number is sent as Int32, together with the Int16 company and the
                ' string obra, matching the argument types of the next two helpers.
                params.numero_processo = numeroProcesso

                AddJsonBody(params)

                resp = req.Execute(Me)

                If resp.StatusCode = HttpStatusCode.OK Then
                    ' Returns the server's true or false directly, with no caching, so each call
                    ' makes a new round trip.
                    Return JsonConvert.DeserializeObject(Of Boolean)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch e As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Verifica quantos contratos possui o processo que esta como adiantamento
        ''' </summary>
        ''' <remarks> Funcao auxiliar </remarks>
        Function VerificarQuantidadeContratosProcessoEstaComoAdiantamento(empresa As Int16, obra As String, numeroProcesso As Int32) As Int32
            Dim resp As RestSharp.RestResponse = Nothing
            Try
                Resource = "AcompanhamentoEntrega\VerificarQuantidadeContratosProcessoEstaComoAdiantamento"

                Dim params As New VerificarQuantidadeContratosProcessoEstaComoAdiantamentoRequest
                params.empresa = empresa
                params.obra = obra
                ' Same three keys as the central-warehouse check, but the endpoint returns a
                ' number instead of a flag.
                params.numero_processo = numeroProcesso

                AddJsonBody(params)

                resp = req.Execute(Me)

                If resp.StatusCode = HttpStatusCode.OK Then
                    ' The count is parsed as Int32, so a body of 2 yields 2. A fractional body
                    ' such as 2.5, or a non-numeric one, makes the Json.NET parse throw, and the
                    ' Catch below passes that exception on.
                    Return JsonConvert.DeserializeObject(Of Int32)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch e As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Rrealiza uma consulta para verificar se o processo possui itens com acrescimo ou desconto e retorna o resultado
        ''' </summary>
        ''' <remarks> Funcao auxiliar </remarks>
        Function VerificarSeProcessoPossuiAcrescimosOuDescontos(empresa As Int16, obra As String, numeroProcesso As Int32) As Boolean
            Dim resp As RestSharp.RestResponse = Nothing
            Try
                Resource = "AcompanhamentoEntrega\VerificarSeProcessoPossuiAcrescimosOuDescontos"

                Dim params As New VerificarSeProcessoPossuiAcrescimosOuDescontosRequest
                params.empresa = empresa
                params.obra = obra
                ' Uses the same key trio as the two helpers above, so a caller can run all three
                ' checks with one set of values.
                params.numero_processo = numeroProcesso

                AddJsonBody(params)

                resp = req.Execute(Me)

                If resp.StatusCode = HttpStatusCode.OK Then
                    ' A body of true means the endpoint found items of the kind it checks, and
                    ' false means it found none. No detail of which items is returned.
                    Return JsonConvert.DeserializeObject(Of Boolean)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch e As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Verifica quantos processos de FTanque/Estoque para a OC informada
        ''' </summary>
        Function VerificarQtdeProcessosFEstoqueParaOC(empresa As Int16,
                                                      obra As String,
                                                      numeroOC As Int32) As Int32
            Dim resp As RestSharp.RestResponse = Nothing
            Try
                Resource = "AcompanhamentoEntrega\VerificarQtdeProcessosFEstoqueParaOC"

                Dim params As New VerificarQtdeProcessosFEstoqueParaOCRequest
                params.empresa = empresa
                params.obra = obra
                ' The order number goes into the field spelled numeroo_c. Only company, obra and
                ' the order number are sent, with no process number.
                params.numeroo_c = numeroOC

                AddJsonBody(params)

                resp = req.Execute(Me)

                If resp.StatusCode = HttpStatusCode.OK Then
                    ' Parsed as Int32 like the contract count above, so the same rules for
                    ' fractional or non-numeric bodies apply.
                    Return JsonConvert.DeserializeObject(Of Int32)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch e As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Verifica se processo ja tem envio de NF
        ''' </summary>
        Function VerificarSeExisteNotaFiscal(empresa As String, obra As String, processo As String) As Boolean
            Dim resp As RestSharp.RestResponse = Nothing
            Try
                Resource = "AcompanhamentoEntrega\VerificarSeExisteNotaFiscal"

                Dim params As New VerificarSeExisteNotaFiscalRequest
                ' Company, obra and process are all strings here, unlike the numeric keys of the
                ' helpers above, so the caller must convert them to text first.
                params.empresa = empresa
                params.obra = obra
                params.processo = processo

                AddJsonBody(params)

                resp = req.Execute(Me)

                If resp.StatusCode = HttpStatusCode.OK Then
                    ' A true or false result, so callers can check for an existing invoice before
                    ' calling InserirNF for the same process.
                    Return JsonConvert.DeserializeObject(Of Boolean)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch e As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Inserir NF para Processo
        ''' </summary>
        Function InserirNF(empresa As String,
                           obra As String,
                           processo As String,
                           chaveNFe As String,
                           arquivoXML As String) As String
            Dim resp As RestSharp.RestResponse = Nothing
            Try
                Resource = "AcompanhamentoEntrega\InserirNF"

                Dim params As New InserirNFRequest
                params.empresa = empresa
                params.obra = obra
                params.processo = processo
                ' The key and the XML text are copied as given. The whole XML travels as one
                ' string inside the JSON body, and nothing here checks that the key belongs to
                ' that XML.
                params.chaven_fe = chaveNFe
                params.arquivoxm_l = arquivoXML

                AddJsonBody(params)

                resp = req.Execute(Me)

                If resp.StatusCode = HttpStatusCode.OK Then
                    ' The insertion result is a string, not a Boolean or an identifier, so callers
                    ' read success or failure from its content.
                    Return JsonConvert.DeserializeObject(Of String)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch e As Exception
                Throw
            End Try
        End Function

        '------------------------------------------------------------------------
        'INICIO - FVMs e Questionarios de Verificação - 16799
        '------------------------------------------------------------------------

        ''' <summary>
        ''' Consultar dados basicos de uma pessoa
        ''' </summary>
        Function ConsultarDadosPessoa(criterio As String) As DataTable
            Dim resp As RestSharp.RestResponse = Nothing
            Try
                Resource = "AcompanhamentoEntrega\ConsultarDadosPessoa"

                Dim params As New ConsultarDadosPessoaRequest
                ' A single free-form string is the only input, so how it is matched is up to the
                ' endpoint.
                params.criterio = criterio

                AddJsonBody(params)

                resp = req.Execute(Me)

                If resp.StatusCode = HttpStatusCode.OK Then
                    ' Deserialized with the custom DataTable converter instead of the DataSet one,
                    ' so the reply is expected to hold exactly one table.
                    Return JsonConvertCustom.DeserializeDataTable(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch e As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Validar FVM cadastrada para material no processo
        ''' </summary>
        Function ValidarFvmCadastrada(empresa As Int16,
                                      obra As String,
                                      origem As String) As String
            Dim resp As RestSharp.RestResponse = Nothing
            Try
                Resource = "AcompanhamentoEntrega\ValidarFvmCadastrada"

                Dim params As New ValidarFvmCadastradaRequest
                ' empresa is Int16 here but Int32 in ConsultarFVMPorOrigem and
                ' ConsultarFvmInsumosSgq, which take the same company, obra and origem keys.
                params.empresa = empresa
                params.obra = obra
                params.origem = origem

                AddJsonBody(params)

                resp = req.Execute(Me)

                If resp.StatusCode = HttpStatusCode.OK Then
                    ' Validation answers come back as text, as in the other Validar functions of
                    ' this class.
                    Return JsonConvert.DeserializeObject(Of String)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch e As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Buscar critério de verificação para FVM
        ''' </summary>
        Function BuscarCriterioDeVerificacao(insumo As String) As String
            Dim resp As RestSharp.RestResponse = Nothing
            Try
                Resource = "AcompanhamentoEntrega\BuscarCriterioDeVerificacao"

                Dim params As New BuscarCriterioDeVerificacaoRequest
                ' Only the material code is sent, with no company or obra, so the lookup is keyed
                ' by material alone.
                params.insumo = insumo

                AddJsonBody(params)

                resp = req.Execute(Me)

                If resp.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of String)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch e As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' '+ Verificar se existe questionário não vinculado FVM
        ''' </summary>
        Function VerificarQuestionarioFvm(identificador As String) As Boolean
            Dim resp As RestSharp.RestResponse = Nothing
            Try
                Resource = "AcompanhamentoEntrega\VerificarQuestionarioFvm"

                Dim params As New VerificarQuestionarioFvmRequest
                ' A single identifier string is the whole request. Its format is not checked on
                ' the client.
                params.identificador = identificador

                AddJsonBody(params)

                resp = req.Execute(Me)

                If resp.StatusCode = HttpStatusCode.OK Then
                    ' The flag is returned as received and is not combined with any other check
                    ' here.
                    Return JsonConvert.DeserializeObject(Of Boolean)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch e As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Consultar FVM na origem para diário de obra
        ''' </summary>
        Function ConsultarFVMPorOrigem(empresa As Int32, obra As String, origem As String) As DataTable
            Dim resp As RestSharp.RestResponse = Nothing
            Try
                Resource = "AcompanhamentoEntrega\ConsultarFVMPorOrigem"

                Dim params As New ConsultarFVMPorOrigemRequest
                ' Uses the Int32 company type, so it can receive codes that the Int16 overloads
                ' above cannot.
                params.empresa = empresa
                params.obra = obra
                params.origem = origem

                AddJsonBody(params)

                resp = req.Execute(Me)

                If resp.StatusCode = HttpStatusCode.OK Then
                    ' An empty result set still comes back as status 200, so callers should test
                    ' the row count rather than expect an exception.
                    Return JsonConvertCustom.DeserializeDataTable(resp.Content)

                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch e As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Consultar FVMs do sgq para determinado processo
        ''' </summary>
        ''' <param name="empresa">Codigo da empresa</param>
        ''' <param name="obra">Codigo da obra</param>
        ''' <param name="origem">Codigo de origem</param>
        ''' <returns>Datatable contendo dados da FVM</returns>
        Function ConsultarFvmInsumosSgq(empresa As Int32,
                                        obra As String,
                                        origem As String) As DataTable
            Dim resp As RestSharp.RestResponse = Nothing
            Try
                Resource = "AcompanhamentoEntrega\ConsultarFvmInsumosSgq"

                Dim params As New ConsultarFvmInsumosSgqRequest
                ' Takes the same three arguments and types as ConsultarFVMPorOrigem but targets a
                ' different endpoint, so the two must not be swapped when changing callers.
                params.empresa = empresa
                params.obra = obra
                params.origem = origem

                AddJsonBody(params)

                resp = req.Execute(Me)

                If resp.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataTable(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch e As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Consultar FVM por chave
        ''' </summary>
        ''' <param name="empresa">Codigo da empresa</param>
        ''' <param name="obra">Codigo de obra</param>
        ''' <param name="insumo">Codigo de material</param>
        ''' <param name="numFvm">Numero da FVM</param>
        ''' <returns>Datatable contendo dados da FVM</returns>
        Function ConsultarFvmPorChave(empresa As Int32,
                                      obra As String,
                                      insumo As String,
                                      numFvm As Int32) As DataTable
            Dim resp As RestSharp.RestResponse = Nothing
            Try
                Resource = "AcompanhamentoEntrega\ConsultarFvmPorChave"

                Dim params As New ConsultarFvmPorChaveRequest
                params.empresa = empresa
                params.obra = obra
                params.insumo = insumo
                ' All four parts of the key are sent: company, obra, material and FVM number.
                params.num_fvm = numFvm

                AddJsonBody(params)

                resp = req.Execute(Me)

                If resp.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataTable(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch e As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Consulta uma FVM pelo seu numeral
        ''' </summary>
        ''' <remarks> Funcao auxiliar </remarks>
        Function ConsultarFvmPorNumFVM(empresa As Int32, obra As String, numFvm As Int32) As DataTable
            Dim resp As RestSharp.RestResponse = Nothing
            Try
                Resource = "AcompanhamentoEntrega\ConsultarFvmPorNumFVM"

                ' Reuses the by-key request model, and insumo is never assigned here. Only
                ' company, obra and numFvm are filled before the body is attached.
                Dim params As New ConsultarFvmPorChaveRequest
                params.empresa = empresa
                params.obra = obra
                ' The FVM number is Int32, the same type as in ConsultarFvmPorChave, so numbers
                ' obtained from either query can be passed to the other.
                params.num_fvm = numFvm

                AddJsonBody(params)

                resp = req.Execute(Me)

                If resp.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataTable(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch e As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Inserir nova FVM para o SGQ
        ''' </summary>
        ''' <param name="dadosFVM">Dados da nova FVM</param>
        ''' <returns>Identificador da FVM</returns>
        Public Function InserirFVM(ByVal dadosFVM As DataTable) As Double
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "AcompanhamentoEntrega\InserirFVM"

                ' The model is built empty and then filled through dadosfv_m_add instead of by
                ' property assignment, so the table's rows and columns reach the request as that
                ' helper packs them.
                Dim params As New InserirFVMRequest

                ' The DataTable is passed by reference. Changes the caller makes to it before
                ' AddJsonBody runs would affect what is sent.
                params.dadosfv_m_add(dadosFVM)

                AddJsonBody(params)

                resp = req.Execute(Me)

                If resp.StatusCode = HttpStatusCode.OK Then
                    ' The new identifier is parsed as Double, so a body of 42 returns 42.0.
                    ' Callers converting it to an integer key should round or check it, since CInt
                    ' rounds 42.5 to 42 using banker's rounding.
                    Return JsonConvert.DeserializeObject(Of Double)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch e As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Verifica se já existe um vínculo entre o questionário e um material
        ''' </summary>
        ''' <param name="nomeTela">Nome da tela aonde o vínculo será verificado</param>
        ''' <param name="identificadorQuestionario">Identificador do questionário</param>
        ''' <param name="insVinculoRegistro">Identificador do Vinculo</param>
        Function VerificarVinculoQuestionarioComMaterial(nomeTela As String, identificadorQuestionario As String, insVinculoRegistro As String) As Boolean
            Dim resp As RestSharp.RestResponse = Nothing
            Try
                Resource = "AcompanhamentoEntrega\VerificarVinculoQuestionarioComMaterial"

                Dim params As New VerificarVinculoQuestionarioComMaterialRequest
                ' All three values are strings. The screen name tells the endpoint where the link
                ' is being checked, as the parameter documentation above describes.
                params.nome_tela = nomeTela
                params.identificador_questionario = identificadorQuestionario
                params.insvinculo_registro = insVinculoRegistro

                AddJsonBody(params)

                resp = req.Execute(Me)

                If resp.StatusCode = HttpStatusCode.OK Then
                    ' True or false is returned as received. A missing link and an existing one
                    ' both arrive with status 200, so only errors raise exceptions.
                    Return JsonConvert.DeserializeObject(Of Boolean)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch e As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' '+ Verificar questionário vinculado à FVM do estoque
        ''' </summary>
        Function FVMeQuestionarioVinculados(codEmpresa As String, codObra As String, codInsumo As String, numProcesso As String) As Boolean
            Dim resp As RestSharp.RestResponse = Nothing
            Try
                Resource = "AcompanhamentoEntrega\FVMeQuestionarioVinculados"

                Dim params As New FVMeQuestionarioVinculadosRequest
                ' All four keys are strings, including company and process, unlike the numeric
                ' keys taken by the FVM lookups above.
                params.cod_empresa = codEmpresa
                params.cod_obra = codObra
                params.cod_insumo = codInsumo
                params.num_processo = numProcesso


                AddJsonBody(params)

                resp = req.Execute(Me)

                If resp.StatusCode = HttpStatusCode.OK Then
                    ' Returns the endpoint's flag for this material within the given process, as a
                    ' true or false answer from the server.
                    Return JsonConvert.DeserializeObject(Of Boolean)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch e As Exception
                Throw
            End Try
        End Function

        '------------------------------------------------------------------------
        'FIM - FVMs e Questionarios de Verificação - 16799
        '------------------------------------------------------------------------

    End Class

End Namespace
