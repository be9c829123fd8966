' Wraps the server routes under CancelarReagruparProcessos. Five query methods return a DataSet,
' and three action methods return the string the server sends back. Every method runs the same
' sequence on state inherited from UAUApiServRequest: it sets Resource, fills a request model from
' its arguments, attaches that model with AddJsonBody, and then passes the instance itself to
' req.Execute. A 200 OK body is deserialized. Any other status is turned into an exception by
' WebApiException.CriarException and thrown.
Imports RestSharp

Namespace wsCancelarReagruparProcessos
Public Class wsCancelarReagruparProcessos
    Inherits UAUApiServRequest
    ''' <summary>
    ''' Adds no state of its own; the server URI and token go unchanged to the base constructor.
    ''' </summary>
    Public Sub New(URIApiServer As String, token As String)
        MyBase.New(URIApiServer, token)
    End Sub

    ''' <summary>
    ''' Sends empresasObras as empresas_obras and ordemCompra as ordem_compra in the JSON body, and
    ''' returns the server's rows as a DataSet.
    ''' </summary>
    Public Function ConsultarDadosProcessosParaCancelarEntrega(empresasObras As String, ordemCompra As Integer) As DataSet
        Dim resp As RestResponse = Nothing
        Try
            ' Resource must be set before Execute, because req.Execute(Me) receives this whole
            ' instance and reads the endpoint from it.
            Resource = "CancelarReagruparProcessos\ConsultarDadosProcessosParaCancelarEntrega"

            Dim Request As New Models.CancelarReagruparProcessos.ConsultarDadosProcessosParaCancelarEntregaRequest
            Request.empresas_obras = empresasObras
            Request.ordem_compra = ordemCompra

            ' The body is attached to the instance before Execute for the same reason, so these
            ' steps must stay in this order.
            AddJsonBody(Request)
            resp = req.Execute(Me)
            ' Only 200 OK counts as success. Any other code, including another 2xx such as 204,
            ' falls into Case Else and is thrown.
            Select Case resp.StatusCode
                Case Net.HttpStatusCode.OK
                    ' The custom DeserializeDataSet turns the raw response text into the returned
                    ' DataSet.
                    Return Models.JsonConvertCustom.DeserializeDataSet(resp.Content)
                Case Else
                    Throw WebApiException.CriarException(resp)
            End Select
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Same flow as the method above, but only empresasObras goes in the body, with no
    ''' ordem_compra.
    ''' </summary>
    Public Function ConsultarDadosProcessosAntecipadosParaCancelarEntrega(empresasObras As String) As DataSet
        Dim resp As RestResponse = Nothing
        Try
            Resource = "CancelarReagruparProcessos\ConsultarDadosProcessosAntecipadosParaCancelarEntrega"

            Dim Request As New Models.CancelarReagruparProcessos.ConsultarDadosProcessosAntecipadosParaCancelarEntregaRequest
            Request.empresas_obras = empresasObras

            AddJsonBody(Request)
            resp = req.Execute(Me)
            Select Case resp.StatusCode
                Case Net.HttpStatusCode.OK
                    Return Models.JsonConvertCustom.DeserializeDataSet(resp.Content)
                Case Else
                    Throw WebApiException.CriarException(resp)
            End Select
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Adds the Integer processo next to empresas_obras, so the server can narrow the query to that
    ''' one process number.
    ''' </summary>
    Public Function ConsultarItensProcessosAntecipadosParaCancelarEntrega(empresasObras As String, processo As Integer) As DataSet
        Dim resp As RestResponse = Nothing
        Try
            Resource = "CancelarReagruparProcessos\ConsultarItensProcessosAntecipadosParaCancelarEntrega"

            Dim Request As New Models.CancelarReagruparProcessos.ConsultarItensProcessosAntecipadosParaCancelarEntregaRequest
            Request.empresas_obras = empresasObras
            Request.processo = processo

            AddJsonBody(Request)
            resp = req.Execute(Me)
            Select Case resp.StatusCode
                Case Net.HttpStatusCode.OK
                    Return Models.JsonConvertCustom.DeserializeDataSet(resp.Content)
                Case Else
                    Throw WebApiException.CriarException(resp)
            End Select
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' The body carries only empresas_obras. The result comes back as a DataSet, like the other
    ''' queries.
    ''' </summary>
    Public Function ConsultarOCParaReagruparProcessos(empresasObras As String) As DataSet
        Dim resp As RestResponse = Nothing
        Try
            Resource = "CancelarReagruparProcessos\ConsultarOCParaReagruparProcessos"

            Dim Request As New Models.CancelarReagruparProcessos.ConsultarOCParaReagruparProcessosRequest
            Request.empresas_obras = empresasObras

            AddJsonBody(Request)
            resp = req.Execute(Me)
            Select Case resp.StatusCode
                Case Net.HttpStatusCode.OK
                    Return Models.JsonConvertCustom.DeserializeDataSet(resp.Content)
                Case Else
                    Throw WebApiException.CriarException(resp)
            End Select
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Unlike the other queries, this takes empresas as an Integer and obra as a separate string
    ''' rather than one empresasObras string. All three values go in the body.
    ''' </summary>
    Public Function ConsultarProcessosParaReagrupar(empresas As Integer, obra As String, ordemCompra As Integer) As DataSet
        Dim resp As RestResponse = Nothing
        Try
            Resource = "CancelarReagruparProcessos\ConsultarProcessosParaReagrupar"

            Dim Request As New Models.CancelarReagruparProcessos.ConsultarProcessosParaReagruparRequest
            Request.empresas = empresas
            Request.obra = obra
            Request.ordem_compra = ordemCompra

            AddJsonBody(Request)
            resp = req.Execute(Me)
            Select Case resp.StatusCode
                Case Net.HttpStatusCode.OK
                    Return Models.JsonConvertCustom.DeserializeDataSet(resp.Content)
                Case Else
                    Throw WebApiException.CriarException(resp)
            End Select
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' dadosProcessosJson is forwarded as an already serialized string in dadosprocessos_json. This
    ''' method neither builds nor checks that JSON.
    ''' </summary>
    Public Function CancelarProcessoEntregaNormal(dadosProcessosJson As String) As String
        Dim resp As RestResponse = Nothing
        Try
            Resource = "CancelarReagruparProcessos\CancelarProcessoEntregaNormal"

            Dim Request As New Models.CancelarReagruparProcessos.CancelarProcessoEntregaNormalRequest
            Request.dadosprocessos_json = dadosProcessosJson

            AddJsonBody(Request)
            resp = req.Execute(Me)
            Select Case resp.StatusCode
                Case Net.HttpStatusCode.OK
                    ' The body is read as a JSON string value. Content "abc", with its quotes,
                    ' returns abc, and content null returns Nothing.
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(resp.Content)
                Case Else
                    Throw WebApiException.CriarException(resp)
            End Select
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' num_processo is sent as a String here, while the item query at
    ''' ConsultarItensProcessosAntecipadosParaCancelarEntrega sends processo as an Integer.
    ''' </summary>
    Public Function CancelarProcessoEntregaAntecipado(dadosProcessosJson As String, numProcesso As String) As String
        Dim resp As RestResponse = Nothing
        Try
            Resource = "CancelarReagruparProcessos\CancelarProcessoEntregaAntecipado"

            Dim Request As New Models.CancelarReagruparProcessos.CancelarProcessoEntregaAntecipadoRequest
            Request.dadosprocessos_json = dadosProcessosJson
            Request.num_processo = numProcesso

            AddJsonBody(Request)
            resp = req.Execute(Me)
            Select Case resp.StatusCode
                Case Net.HttpStatusCode.OK
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(resp.Content)
                Case Else
                    Throw WebApiException.CriarException(resp)
            End Select
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Both data strings are passed through as given. dataEntrega travels as a Date inside the same
    ''' request model.
    ''' </summary>
    Public Function ReagruparProcessos(dadosProcessos As String, dadosParcelas As String, dataEntrega As Date) As String
        Dim resp As RestResponse = Nothing
        Try
            Resource = "CancelarReagruparProcessos\ReagruparProcessos"

            Dim Request As New Models.CancelarReagruparProcessos.ReagruparProcessosRequest
            Request.dados_processos = dadosProcessos
            Request.dados_parcelas = dadosParcelas
            Request.data_entrega = dataEntrega

            AddJsonBody(Request)
            resp = req.Execute(Me)
            Select Case resp.StatusCode
                Case Net.HttpStatusCode.OK
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(resp.Content)
                Case Else
                    Throw WebApiException.CriarException(resp)
            End Select
        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
End Namespace
