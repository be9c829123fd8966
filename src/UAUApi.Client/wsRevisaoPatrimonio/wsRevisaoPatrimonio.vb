' Calls the server's RevisaoPatrimonio routes to query, save and delete asset revisions and their
' items. Every method follows one sequence: it writes the route into the inherited Resource, fills
' a request model from its arguments, passes that model to AddJsonBody, then runs req.Execute(Me)
' and reads the reply. Only HTTP 200 counts as success, and its body becomes a DataSet for the
' queries, an Integer for GravarDadosRevisaoPatrimonio, or a ResultadoExecucao for the delete. On
' any other status the queries and both save methods throw the exception built by
' WebApiException.CriarException, while the delete returns the result built by
' CriarResultadoExecucao.
Imports System.Net
Imports UAUApi.Models
Imports UAUApi.Models.RevisaoPatrimonio
Imports RestSharp
Imports Newtonsoft.Json

Namespace wsRevisaoPatrimonio
    Public Class wsRevisaoPatrimonio
        Inherits UAUApiServRequest

        ''' <summary>
        ''' Passes the server address and token straight to UAUApiServRequest; this class declares
        ''' no fields of its own, so all request state lives in the base.
        ''' </summary>
        Sub New(URIApiServer As String, token As String)
            MyBase.New(URIApiServer, token)
        End Sub

        ''' <summary>
        ''' The three arguments are copied into consultar_por, valor_param1 and valor_param2 with no
        ''' checks, so an empty or Nothing string is stored in the request as given.
        ''' </summary>
        Public Function ConsultarDadosRevisaoPatrimonio(ConsultarPor As ConsultarPor, ValorParam1 As String, ValorParam2 As String) As DataSet
            Dim response As RestResponse = Nothing
            Try

                Resource = "RevisaoPatrimonio\ConsultarDadosRevisaoPatrimonio"

                Dim vData As New ConsultarDadosRevisaoPatrimonioRequest
                vData.consultar_por = ConsultarPor
                vData.valor_param1 = ValorParam1
                vData.valor_param2 = ValorParam2
                AddJsonBody(vData)

                response = req.Execute(Me)

                ' Only exactly 200 is success: a 204 with an empty body, for example, goes to
                ' CriarException and is thrown instead of yielding an empty DataSet.
                If response.StatusCode = HttpStatusCode.OK Then

                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)

                End If

            Catch ex As Exception
                ' Throw with no argument rethrows the same exception with its original stack
                ' trace, so network, deserialization and CriarException errors all reach the
                ' caller unchanged.
                Throw

            End Try
        End Function

        ''' <summary>
        ''' Mensagem's current value is copied into the request's mensagem field, and the Integer
        ''' result comes only from the body of a 200 reply.
        ''' </summary>
        Public Function GravarDadosRevisaoPatrimonio(TipoOperacao As EnumPermissaoUAU, DadosRevisao As RevisaoPatrimonio, ByRef Mensagem As String) As Integer
            Dim response As RestResponse = Nothing
            Try

                Resource = "RevisaoPatrimonio\GravarDadosRevisaoPatrimonio"

                Dim vData As New GravarDadosRevisaoPatrimonioRequest
                vData.tipo_operacao = TipoOperacao
                vData.dados_revisao = DadosRevisao
                vData.mensagem = Mensagem
                AddJsonBody(vData)

                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    ' The 200 body is read as a JSON number, so a body of 7 returns 7.
                    Return JsonConvert.DeserializeObject(Of Integer)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)

                End If

            Catch ex As Exception
                Throw

            End Try
        End Function

        ''' <summary>
        ''' The route answers 200 with its ResultadoExecucao, which tells whether the revision was
        ''' deleted; any other reply goes to CriarResultadoExecucao. Either way the caller must
        ''' inspect the returned result.
        ''' </summary>
        Public Function ExcluirDadosRevisaoPatrimonio(NumeroPatrimonio As Integer, CodigoRevisao As Integer) As ResultadoExecucao
            Dim response As RestResponse = Nothing
            Try

                Resource = "RevisaoPatrimonio\ExcluirDadosRevisaoPatrimonio"

                Dim vData As New ExcluirDadosRevisaoPatrimonioRequest
                vData.numero_patrimonio = NumeroPatrimonio
                vData.codigo_revisao = CodigoRevisao
                AddJsonBody(vData)

                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of ResultadoExecucao)(response.Content)
                End If
                Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)

            Catch ex As Exception
                Throw

            End Try
        End Function

        Public Sub GravarItensRevisaoPatrimonio(ItensRevisao As ItensRevisaoPatrimonio(), CodigoRevisao As Integer, NumeroPatrimonio As Integer)
            Dim response As RestResponse = Nothing
            Try

                Resource = "RevisaoPatrimonio\GravarItensRevisaoPatrimonio"

                Dim vData As New GravarItensRevisaoPatrimonioRequest
                ' ToList copies the array into the request's list. An empty array sends an empty
                ' list, while Nothing makes ToList throw ArgumentNullException before the request
                ' is executed.
                vData.itens_revisao = ItensRevisao.ToList()
                vData.codigo_revisao = CodigoRevisao
                vData.numero_patrimonio = NumeroPatrimonio
                AddJsonBody(vData)

                response = req.Execute(Me)

                ' Any status other than 200 raises, even when the body is empty.
                If response.StatusCode <> HttpStatusCode.OK Then
                    Throw WebApiException.CriarException(response)

                End If

            Catch ex As Exception
                Throw

            End Try
        End Sub

        ''' <summary>
        ''' Builds the same fields as ConsultarItensRevisao but targets the
        ''' ConsultarItensRevisaoPatrimonio route and has no existe_revisao field. TipoConsulta
        ''' picks the kind of lookup, and the three codes are sent alongside it.
        ''' </summary>
        Public Function ConsultarItensRevisaoPatrimonio(TipoConsulta As ConsultarItensRevisaoPor, NumeroPatrimonio As Integer, CodigoRevisao As Integer, CodigoItem As Integer) As DataSet
            Dim response As RestResponse = Nothing
            Try

                Resource = "RevisaoPatrimonio\ConsultarItensRevisaoPatrimonio"

                Dim vData As New ConsultarItensRevisaoPatrimonioRequest
                vData.tipo_consulta = TipoConsulta
                vData.numero_patrimonio = NumeroPatrimonio
                vData.codigo_revisao = CodigoRevisao
                vData.codigo_item = CodigoItem
                AddJsonBody(vData)

                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)

                End If

            Catch ex As Exception
                Throw

            End Try
        End Function

        Public Function ConsultarItensRevisao(TipoConsulta As ConsultarItensRevisaoPor, NumeroPatrimonio As Integer, CodigoRevisao As Integer, CodigoItem As Integer, ByRef ExisteRevisao As Boolean) As DataSet
            Dim response As RestResponse = Nothing
            Try

                Resource = "RevisaoPatrimonio\ConsultarItensRevisao"

                Dim vData As New ConsultarItensRevisaoRequest
                vData.tipo_consulta = TipoConsulta
                vData.numero_patrimonio = NumeroPatrimonio
                vData.codigo_revisao = CodigoRevisao
                vData.codigo_item = CodigoItem
                ' The caller's current ExisteRevisao value is sent as existe_revisao, and the
                ' DataSet returned is built only from the 200 reply body.
                vData.existe_revisao = ExisteRevisao

                AddJsonBody(vData)

                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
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
