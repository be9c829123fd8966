' Wraps the supplier evaluation endpoints of the API server as synchronous client calls. Each
' method sets the inherited Resource path, fills a request model, attaches it as the JSON body and
' runs it through req.Execute(Me). On HTTP 200 the response content is deserialized into a
' DataSet, Integer or Boolean. Any other status is turned into the exception from
' WebApiException.CriarException. Resource and body are set on this same instance right before
' each Execute, so those two steps must stay in that order inside every method.
Imports Newtonsoft.Json
Imports RestSharp
Imports RestSharp.Authenticators
Imports UAUApi.Models.AvaliacaoFornecedor

Namespace wsAvaliacaoFornecedor
Public Class wsAvaliacaoFornecedor
    Inherits UAUApiServRequest


    ''' <summary>
    ''' The server URI and token go unchanged to UAUApiServRequest, which every method here relies
    ''' on for the base address and authentication.
    ''' </summary>
    Sub New(URIApiServer As String, token As String)
        MyBase.New(URIApiServer, token)
    End Sub

    '/// <summary>
    '/// View do webBuilder: ViewAvaliacaoFornecedorPorOrigem
    '/// </summary>
    Public Function ConsultarAvalFornecedorPorOrigem(codFornecedor As String, codEmpresa As String, origem As String) As System.Data.DataSet

        ' No initial value is needed: the only path that reaches the Return passes through the OK
        ' branch, because the Else branch throws.
        Dim lResultado As System.Data.DataSet

        Dim lRequest As RestSharp.RestResponse = Nothing
        Try
            ' The resource is a relative path under the base URI. It must be assigned before
            ' Execute, since the request object is the instance itself.
            MyBase.Resource = "AvaliacaoFornecedor\ConsultarAvalFornecedorPorOrigem"
            Dim crExc As New UAUApi.Models.AvaliacaoFornecedor.ConsultarAvalFornecedorPorOrigemRequest
            crExc.cod_fornecedor = codFornecedor
            crExc.cod_empresa = codEmpresa
            crExc.origem = origem
            MyBase.AddJsonBody(crExc)
            lRequest = req.Execute(Me)

            If lRequest.StatusCode = Net.HttpStatusCode.OK Then
                ' DataSets use JsonConvertCustom.DeserializeDataSet, while scalar results in this
                ' class use JsonConvert.
                lResultado = UAUApi.Models.JsonConvertCustom.DeserializeDataSet(lRequest.Content)
            Else
                ' Only exactly 200 counts as success. Other 2xx codes such as 201 or 204 also end
                ' up here and throw.
                Throw WebApiException.CriarException(lRequest)
            End If
        Catch ex As Exception


            ' A bare Throw rethrows with the original stack trace. Transport errors, API errors
            ' and deserialization errors all reach the caller unchanged.
            Throw
        End Try

        Return lResultado
    End Function

    '/// <summary>
    '/// Consulta os processos do fornecedor
    '/// </summary>
    Public Function ConsultarProcessosAvalFornecedor(codEmpresa As Long, codObra As String, codFornecedor As Integer, dataInicial As String, dataFinal As String) As System.Data.DataSet

        Dim lResultado As System.Data.DataSet

        Dim lRequest As RestSharp.RestResponse = Nothing
        Try
            MyBase.Resource = "AvaliacaoFornecedor\ConsultarProcessosAvalFornecedor"
            Dim crExc As New UAUApi.Models.AvaliacaoFornecedor.ConsultarProcessosAvalFornecedorRequest
            ' The company code is a Long here but a String or Integer in the other methods. Each
            ' value is sent to the server as given.
            crExc.cod_empresa = codEmpresa
            crExc.cod_obra = codObra
            crExc.cod_fornecedor = codFornecedor
            ' Both dates are sent as the caller's strings, with no parsing or formatting on the
            ' client.
            crExc.data_inicial = dataInicial
            crExc.data_final = dataFinal
            MyBase.AddJsonBody(crExc)
            lRequest = req.Execute(Me)

            If lRequest.StatusCode = Net.HttpStatusCode.OK Then
                lResultado = UAUApi.Models.JsonConvertCustom.DeserializeDataSet(lRequest.Content)
            Else
                Throw WebApiException.CriarException(lRequest)
            End If
        Catch ex As Exception

            Throw
        End Try

        Return lResultado
    End Function

    ''' <summary>
    ''' The next number comes entirely from the server. The client only reads the integer in the
    ''' response body.
    ''' </summary>
    Public Function GerarProximoNumero(codEmpresa As String) As Integer

        Dim retorno As Integer
        Dim lRequest As RestSharp.RestResponse = Nothing
        Try
            MyBase.Resource = "AvaliacaoFornecedor\GerarProximoNumero"
            Dim crExc As New UAUApi.Models.AvaliacaoFornecedor.GerarProximoNumeroRequest
            crExc.cod_empresa = codEmpresa
            MyBase.AddJsonBody(crExc)
            lRequest = req.Execute(Me)

            If lRequest.StatusCode = Net.HttpStatusCode.OK Then
                ' A body of 42 yields 42. A body that is not a JSON integer makes
                ' DeserializeObject throw, and the Catch rethrows that error.
                retorno = JsonConvert.DeserializeObject(Of Integer)(lRequest.Content)
            Else
                Throw WebApiException.CriarException(lRequest)
            End If
        Catch ex As Exception

            Throw
        End Try

        Return retorno
    End Function
    '/**
    ' *<br>Tratamento de erro: Não deve ter tratamento de erro, deve lançar o erro para a camada acima.</br>
    ' * 
    ' * @param codEmpresa = Código da empresa
    ' * @param codFornecedor = Código do fornecedor
    ' * @param numAvalFor = Identificador da avaliação
    ' * @return TRUE CASO A EXCLUSAO DA AVALIACAO OCORRA COM O SUCESSO, CASO CONTRÁRIO VAI RETORNAR FALSO
    ' */

    Function ExcluirAvaliacaoFornecedorEDependencias(codEmpresa As Integer, codFornecedor As Integer, numAvalFor As Integer) As Boolean
        ' False is the default, but a failed call never returns it. Non-200 responses throw before
        ' reaching the Return.
        Dim retorno As Boolean
        Dim lRequest As RestSharp.RestResponse = Nothing
        Try
            MyBase.Resource = "AvaliacaoFornecedor\ExcluirAvaliacaoFornecedorEDependencias"
            Dim crExc As New UAUApi.Models.AvaliacaoFornecedor.ExcluirAvaliacaoFornecedorEDependenciasRequest
            crExc.cod_empresa = codEmpresa
            crExc.cod_fornecedor = codFornecedor
            crExc.numaval_for = numAvalFor
            MyBase.AddJsonBody(crExc)
            lRequest = req.Execute(Me)

            If lRequest.StatusCode = Net.HttpStatusCode.OK Then
                ' False is returned only when the server answers 200 with a false body. Every
                ' other failure surfaces as an exception.
                retorno = JsonConvert.DeserializeObject(Of Boolean)(lRequest.Content)
            Else
                Throw WebApiException.CriarException(lRequest)
            End If
        Catch ex As Exception

            Throw
        End Try

        Return retorno
    End Function

    '/**
    ' *<br>Tratamento de erro: Não deve ter tratamento de erro, deve lançar o erro para a camada acima.</br>
    ' * 
    ' * @return TRUE CASO A EXCLUSAO DA AVALIACAO OCORRA COM O SUCESSO, CASO CONTRÁRIO VAI RETORNAR FALSO
    ' */

    Function ExcluirQuestionarioSemAvalForn(fornecedor As Integer) As Boolean

        Dim retorno As Boolean
        Dim lRequest As RestSharp.RestResponse = Nothing
        Try
            MyBase.Resource = "AvaliacaoFornecedor\ExcluirQuestionarioSemAvalForn"
            Dim crExc As New UAUApi.Models.AvaliacaoFornecedor.ExcluirQuestionarioSemAvalFornRequest
            ' The request carries only the supplier number, with no company code, unlike
            ' ExcluirAvaliacaoFornecedorEDependencias.
            crExc.fornecedor = fornecedor
            MyBase.AddJsonBody(crExc)
            lRequest = req.Execute(Me)

            If lRequest.StatusCode = Net.HttpStatusCode.OK Then
                retorno = JsonConvert.DeserializeObject(Of Boolean)(lRequest.Content)
            Else
                Throw WebApiException.CriarException(lRequest)
            End If
        Catch ex As Exception

            Throw
        End Try

        Return retorno
    End Function

    '/**
    ' *<br>Tratamento de erro: Não deve ter tratamento de erro, deve lançar o erro para a camada acima.</br>
    ' * 
    ' * @return TRUE CASO A INSERCAO DA AVALIACAO FORNECEDOR OCORRA COM O SUCESSO, CASO CONTRÁRIO VAI RETORNAR FALSO
    ' */
    Function InserirAvaliacaoFornecedor(dadosAvalForn As System.Data.DataTable) As Boolean
        Dim retorno As Boolean
        Dim lRequest As RestSharp.RestResponse = Nothing
        Try
            MyBase.Resource = "AvaliacaoFornecedor\InserirAvaliacaoFornecedor"
            Dim crExc As New UAUApi.Models.AvaliacaoFornecedor.InserirAvaliacaoFornecedorRequest
            ' The DataTable is handed to the model through its dadosaval_forn_add method rather
            ' than a property. How the rows become JSON is up to that model.
            crExc.dadosaval_forn_add(dadosAvalForn)
            MyBase.AddJsonBody(crExc)
            lRequest = req.Execute(Me)

            If lRequest.StatusCode = Net.HttpStatusCode.OK Then
                ' True or False reflects the server's own answer about the insertion. A transport
                ' or status failure throws instead.
                retorno = JsonConvert.DeserializeObject(Of Boolean)(lRequest.Content)
            Else
                Throw WebApiException.CriarException(lRequest)
            End If
        Catch ex As Exception
            Throw
        End Try

        Return retorno
    End Function
    '/// <summary>
    '/// Consulta se existe avaliação com questionário vinculado
    '/// </summary>
    Function AvaliacaoComQuestionarioVinculado(codigoForm As String, identQuest As String) As Boolean

        Dim resultadoQuestionario As Boolean
        Dim lRequest As RestSharp.RestResponse = Nothing
        Try
            MyBase.Resource = "AvaliacaoFornecedor\AvaliacaoComQuestionarioVinculado"
            Dim crExc As New UAUApi.Models.AvaliacaoFornecedor.AvaliacaoComQuestionarioVinculadoRequest
            ' Both identifiers are passed as strings, exactly as received.
            crExc.codigo_form = codigoForm
            crExc.ident_quest = identQuest
            MyBase.AddJsonBody(crExc)
            lRequest = req.Execute(Me)

            If lRequest.StatusCode = Net.HttpStatusCode.OK Then
                resultadoQuestionario = JsonConvert.DeserializeObject(Of Boolean)(lRequest.Content)
            Else
                Throw WebApiException.CriarException(lRequest)
            End If
        Catch ex As Exception
            Throw
        End Try

        ' The result is meaningful only after a 200 response, because every other outcome leaves
        ' the method by exception.
        Return resultadoQuestionario
    End Function


End Class
End Namespace
