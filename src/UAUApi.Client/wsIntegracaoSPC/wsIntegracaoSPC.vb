' Calls the SPC/Serasa delinquency routes of the API server. The methods query sale holders and
' instalments, send a remittance, delete an SPC record and check whether a sale has an instalment
' already sent. Each method copies its arguments into a request model specific to its route,
' attaches that model as the JSON body of this instance, and runs it through req. On a 200 reply,
' the DataSet methods parse the content with JsonConvertCustom, while the Boolean and
' ResultadoExecucao methods use JsonConvert directly. Other statuses go to WebApiException.
Imports Newtonsoft.Json
Imports RestSharp
Imports UAUApi.Models.IntegracaoSPC

Namespace wsIntegracaoSPC
''' <summary>
''' Client for the SPC/Serasa delinquency endpoints. The request object is Me, so every method sets
''' Resource and the JSON body on this instance itself before executing it.
''' </summary>
Public Class wsIntegracaoSPC
    Inherits UAUApiServRequest

    ''' <summary>
    ''' The server address and token go straight to the base request. This class keeps no state of
    ''' its own.
    ''' </summary>
    Public Sub New(URIApiServer As String, token As String)
        Call MyBase.New(URIApiServer, token)
    End Sub

    ''' <summary>
    ''' Only HTTP 200 counts as success. Every other status, including other 2xx codes, becomes an
    ''' exception from WebApiException.CriarException. Every method here follows this rule except
    ''' EnviarRemessaSPC.
    ''' </summary>
    Public Function ConsultarTitularVendaComParcelasEnviadasSPC(status As EnumStatusAtivoInativoFiltro) As DataSet
        ' request is only another name for this instance, so the Resource and body set below stay
        ' on this object after the method returns.
        Dim request As UAUApiServRequest = Me
        Dim response As RestResponse = Nothing

        Try
            ' The route is the IntegracaoSPC prefix followed by the method's own name, and every
            ' method in this class follows that pattern.
            request.Resource = "IntegracaoSPC\ConsultarTitularVendaComParcelasEnviadasSPC"
            Dim paramReq = New ConsultarTitularVendaComParcelasEnviadasSPCRequest
            paramReq.status = status
            request.AddJsonBody(paramReq)

            ' The reply is judged only by its status code, and Content is parsed only after a 200.
            response = req.Execute(request)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                ' The whole Content string goes to JsonConvertCustom.DeserializeDataSet, the same
                ' path every DataSet-returning method in this class uses.
                Return Models.JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                ' CriarException receives the full response, so the status and body of the failed
                ' reply are both available to it.
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace, so the
            ' caller sees the failure where it was raised.
            Throw
        End Try
    End Function

    Public Function ConsultarTitularVendaComContasReceber(
            filtrarPorTitularPrincipal As Boolean,
            listaEmpObr As String
            ) As DataSet
        Dim request As UAUApiServRequest = Me
        Dim response As RestResponse = Nothing
        Try
            request.Resource = "IntegracaoSPC\ConsultarTitularVendaComContasReceber"
            ' listaEmpObr is passed through as one string without any parsing here, so its list
            ' format is agreed between caller and server.
            Dim paramReq As New ConsultarTitularVendaComContasReceberRequest
            paramReq.filtrar_portitular_principal = filtrarPorTitularPrincipal
            paramReq.listaemp_obr = listaEmpObr
            request.AddJsonBody(paramReq)

            ' Both arguments have been copied into the model at this point; neither is checked, so
            ' an empty or Nothing listaEmpObr reaches the body as it is.
            response = req.Execute(request)
            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return Models.JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarParcelasTitularEnviadasSPC(
            status As EnumStatusAtivoInativoFiltro,
            listaTitular As String,
            listaEmpObr As String,
            usuarioLogado As String
            ) As DataSet
        Dim request As UAUApiServRequest = Me
        Dim response As RestResponse = Nothing
        Try
            request.Resource = "IntegracaoSPC\ConsultarParcelasTitularEnviadasSPC"
            ' All four arguments go into the model unchanged, and no argument is validated before
            ' the request runs.
            Dim paramReq As New ConsultarParcelasTitularEnviadasSPCRequest
            paramReq.status = status
            paramReq.lista_titular = listaTitular
            paramReq.listaemp_obr = listaEmpObr
            paramReq.usuario_logado = usuarioLogado
            request.AddJsonBody(paramReq)

            response = req.Execute(request)
            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return Models.JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The day and count filters are Short, so no value above 32767 can be passed for them.
    ''' </summary>
    Public Function ConsultarParcelasTitularRemessaIncluirSPC(
            AtrasoNouMaisDias As Short,
            AtrasoNaNDiasInicio As Short,
            AtrasoNaNDiasFim As Short,
            MaiorAtrasoNDias As Short,
            qtdeParcelasAtrasadas As Short,
            filtrarPorTitularPrincipal As Boolean,
            listaTitular As String,
            listaEmpObr As String,
            naoBuscarCustas As Boolean
            ) As DataSet
        Dim request As UAUApiServRequest = Me
        Dim response As RestResponse = Nothing
        Try
            request.Resource = "IntegracaoSPC\ConsultarParcelasTitularRemessaIncluirSPC"
            Dim paramReq As New ConsultarParcelasTitularRemessaIncluirSPCRequest
            ' The five Short filters are copied as given. Nothing here checks that
            ' AtrasoNaNDiasInicio is not greater than AtrasoNaNDiasFim, or that any of them is
            ' positive.
            paramReq.atrasonoumais_dias = AtrasoNouMaisDias
            paramReq.atrasonandias_inicio = AtrasoNaNDiasInicio
            paramReq.atrasonandias_fim = AtrasoNaNDiasFim
            paramReq.maioratrason_dias = MaiorAtrasoNDias
            paramReq.qtdeparcelas_atrasadas = qtdeParcelasAtrasadas
            paramReq.filtrar_portitular_principal = filtrarPorTitularPrincipal
            paramReq.lista_titular = listaTitular
            paramReq.listaemp_obr = listaEmpObr
            paramReq.naobuscar_custas = naoBuscarCustas
            ' Nine fields have been set, one per argument, before the body is attached.
            request.AddJsonBody(paramReq)

            response = req.Execute(request)
            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return Models.JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarParcelasTitularRemessaExcluirSPC(
            status As EnumStatusAtivoInativoFiltro,
            filtrarPorTitularPrincipal As Boolean,
            filtrarPorAvalista As Boolean,
            listaTitular As String,
            listaEmpObr As String,
            filtrarSoRecebidas As Boolean,
            naoFiltrarRecebidasParcial As Boolean
            ) As DataSet
        Dim request As UAUApiServRequest = Me
        Dim response As RestResponse = Nothing
        Try
            request.Resource = "IntegracaoSPC\ConsultarParcelasTitularRemessaExcluirSPC"
            ' Seven fields are set from the seven arguments. Any field of the model not assigned
            ' here keeps its default value in the body.
            Dim paramReq As New ConsultarParcelasTitularRemessaExcluirSPCRequest
            paramReq.status = status
            paramReq.filtrar_portitular_principal = filtrarPorTitularPrincipal
            paramReq.filtrarpor_avalista = filtrarPorAvalista
            paramReq.lista_titular = listaTitular
            paramReq.listaemp_obr = listaEmpObr
            paramReq.filtrarso_recebidas = filtrarSoRecebidas
            paramReq.naofiltrar_recebidas_parcial = naoFiltrarRecebidasParcial
            request.AddJsonBody(paramReq)

            response = req.Execute(request)
            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return Models.JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The SPC credentials, including senhaSPC, are sent in the JSON body of this request along
    ''' with the selected instalments.
    ''' </summary>
    Public Function EnviarRemessaSPC(
            acao As Char,
            usuarioLogado As String,
            empresaSolicitanteSPC As Short,
            numeroSolicitanteSPC As String,
            codigoAcessoSPC As Integer,
            senhaSPC As String,
            codigoOcorrencia As Integer,
            tipoOcorrencia As Byte,
            codigoCategoria As String,
            ListaParcelasTitularSelecionadas() As ParcelasTitularSelecionadas
            ) As ResultadoExecucao
        Dim request As UAUApiServRequest = Me
        Dim response As RestResponse = Nothing
        Try
            request.Resource = "IntegracaoSPC\EnviarRemessaSPC"
            Dim paramReq = New EnviarRemessaSPCRequest
            ' acao is a single Char, and which values the server accepts is not checked here.
            paramReq.acao = acao
            paramReq.usuario_logado = usuarioLogado
            paramReq.empresasolicitantesp_c = empresaSolicitanteSPC
            paramReq.numerosolicitantesp_c = numeroSolicitanteSPC
            paramReq.codigoacessosp_c = codigoAcessoSPC
            paramReq.senhasp_c = senhaSPC
            paramReq.codigo_ocorrencia = codigoOcorrencia
            paramReq.tipo_ocorrencia = tipoOcorrencia
            paramReq.codigo_categoria = codigoCategoria
            ' The array is assigned as is; a Nothing or empty array is not rejected before
            ' sending.
            paramReq.listaparcelastitular_selecionadas = ListaParcelasTitularSelecionadas
            ' Only this method sets JsonSerializer. Because request is this instance, the
            ' Newtonsoft serializer stays in place for any later call made through the same
            ' object.
            request.JsonSerializer = NewtonsoftJsonSerializer.Default
            request.AddJsonBody(paramReq)

            response = req.Execute(request)
            ' The route answers 200 with its ResultadoExecucao, which tells whether the remittance was
            ' sent; any other reply goes to CriarResultadoExecucao, which throws on 500.
            If response.StatusCode = Net.HttpStatusCode.OK Then
                ' Unlike the DataSet methods, the 200 body is read with Newtonsoft directly into
                ' Models.ResultadoExecucao.
                Return JsonConvert.DeserializeObject(Of Models.ResultadoExecucao)(response.Content)
            End If
            ' For any non-200 status, the method returns whatever CriarResultadoExecucao returns,
            ' and it passes the status code separately along with the full response.
            Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the server's JSON boolean. A non-200 reply throws instead of returning False.
    ''' </summary>
    Public Function ExcluirSPCSerasa(
            numeroSPC As Integer,
            usuarioLogado As String
            ) As Boolean
        Dim request As UAUApiServRequest = Me
        Dim response As RestResponse = Nothing
        Try
            request.Resource = "IntegracaoSPC\ExcluirSPCSerasa"
            Dim paramReq As New ExcluirSPCSerasaRequest
            ' Only the number and the logged user are sent, so the record to delete is picked by
            ' numeroSPC alone.
            paramReq.numerosp_c = numeroSPC
            paramReq.usuario_logado = usuarioLogado
            request.AddJsonBody(paramReq)

            response = req.Execute(request)
            If response.StatusCode = Net.HttpStatusCode.OK Then
                ' The body is read as a bare JSON boolean, such as true or false.
                Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
            Else
                ' Failures go through CriarException here, not CriarResultadoExecucao as in
                ' EnviarRemessaSPC, so this method has no result value for errors.
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' False here always means the server answered 200 with false. Errors never appear as False;
    ''' they throw.
    ''' </summary>
    Public Function ExisteParcelaEnviadaSPC(
            empresa As Short,
            obra As String,
            numeroVenda As Integer
            ) As Boolean
        Dim request As UAUApiServRequest = Me
        Dim response As RestResponse = Nothing
        Try
            request.Resource = "IntegracaoSPC\ExisteParcelaEnviadaSPC"
            Dim paramReq As New ExisteParcelaEnviadaSPCRequest
            ' empresa, obra and numeroVenda are sent together in one body, and none of them is
            ' checked before the call.
            paramReq.empresa = empresa
            paramReq.obra = obra
            paramReq.numero_venda = numeroVenda
            request.AddJsonBody(paramReq)

            response = req.Execute(request)
            If response.StatusCode = Net.HttpStatusCode.OK Then
                ' If the content cannot be read as a Boolean, the exception from DeserializeObject
                ' leaves through the same Catch and rethrow.
                Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
End Namespace
