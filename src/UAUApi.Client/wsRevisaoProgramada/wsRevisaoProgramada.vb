' Calls the server's RevisaoProgramada routes to read, save and delete scheduled revisions and
' their items, and the routes for generating and checking maintenance. Each method writes the
' route into the inherited Resource, builds a request model, passes it to AddJsonBody and runs
' req.Execute(Me), accepting only HTTP 200. The read methods and ManutencaoGerada throw the
' exception from WebApiException.CriarException on any other status. The save, delete, item-save
' and generation methods instead return a ResultadoExecucao, taken from the 200 body or built by
' CriarResultadoExecucao, so their failures arrive as values rather than exceptions.
Imports System.Net
Imports UAUApi.Models
Imports UAUApi.Models.RevisaoProgramada
Imports RestSharp
Imports Newtonsoft.Json

Namespace wsRevisaoProgramada
    Public Class wsRevisaoProgramada
        Inherits UAUApiServRequest

        ''' <summary>
        ''' Hands the server address and token to UAUApiServRequest unchanged; this class adds no
        ''' fields.
        ''' </summary>
        Sub New(URIApiServer As String, token As String)
            MyBase.New(URIApiServer, token)
        End Sub

        ''' <summary>
        ''' Every filter is copied into the request unconditionally. DataPrevInicio and DataPrevFim
        ''' are value-type Dates, so a caller passing Nothing stores Date.MinValue (01/01/0001)
        ''' instead of leaving the field empty. NumeroPatrimonio is a String here, unlike the
        ''' Integer used by the key-based methods below.
        ''' </summary>
        Public Function ConsultarRevisaoProgramada(Placa As String, Status As String, Programacao As String, DataPrevInicio As Date, DataPrevFim As Date, CodigoEmpresa As Integer, CodigoObra As String, NumeroPatrimonio As String) As DataSet
            Dim response As RestResponse = Nothing
            Try

                Resource = "RevisaoProgramada\ConsultarRevisaoProgramada"

                Dim vData As New ConsultarRevisaoProgramadaRequest
                vData.placa = Placa
                vData.status = Status
                vData.programacao = Programacao
                vData.dataprev_inicio = DataPrevInicio
                vData.dataprev_fim = DataPrevFim
                vData.codigo_empresa = CodigoEmpresa
                vData.codigo_obra = CodigoObra
                vData.numero_patrimonio = NumeroPatrimonio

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

        ''' <summary>
        ''' The whole ItensRevisaoProgramada object goes in as item_revisao, together with the
        ''' caller's current ExisteRevisaoProgramada flag as existerevisao_programada.
        ''' </summary>
        Public Function ConsultarItensRevisao(ItemRevisao As ItensRevisaoProgramada, ByRef ExisteRevisaoProgramada As Boolean) As DataSet
            Dim response As RestResponse = Nothing
            Try

                Resource = "RevisaoProgramada\ConsultarItensRevisao"

                Dim vData As New ConsultarItensRevisaoRequest
                vData.item_revisao = ItemRevisao
                vData.existerevisao_programada = ExisteRevisaoProgramada

                AddJsonBody(vData)

                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)

                End If

            Catch ex As Exception
                ' Rethrowing with a bare Throw keeps the original exception and stack, whether it
                ' came from execution, deserialization or CriarException.
                Throw

            End Try
        End Function

        ''' <summary>
        ''' Takes the same three keys as ObterRevisaoProgramadaPorChave, but this route's 200 body
        ''' is deserialized straight into a RevisaoProgramada object instead of a DataSet.
        ''' </summary>
        Public Function ConsultarRevisaoProgramadaPorChave(NumeroRevisao As Integer, CodigoRevisao As Integer, NumeroPatrimonio As Integer) As Models.RevisaoProgramada.RevisaoProgramada
            Dim response As RestResponse = Nothing
            Try

                Resource = "RevisaoProgramada\ConsultarRevisaoProgramadaPorChave"

                Dim vData As New ConsultarRevisaoProgramadaPorChaveRequest
                vData.numero_revisao = NumeroRevisao
                vData.codigo_revisao = CodigoRevisao
                vData.numero_patrimonio = NumeroPatrimonio
                AddJsonBody(vData)

                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    ' A 200 body of JSON null yields Nothing here rather than an exception.
                    Return JsonConvert.DeserializeObject(Of Models.RevisaoProgramada.RevisaoProgramada)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)

                End If

            Catch ex As Exception
                Throw

            End Try
        End Function

        ''' <summary>
        ''' Uses the same keys as ConsultarRevisaoProgramadaPorChave but returns the reply as a
        ''' DataSet through JsonConvertCustom, and throws on any non-200 status.
        ''' </summary>
        Public Function ObterRevisaoProgramadaPorChave(NumeroRevisao As Integer, CodigoRevisao As Integer, NumeroPatrimonio As Integer) As DataSet
            Dim response As RestResponse = Nothing
            Try

                Resource = "RevisaoProgramada\ObterRevisaoProgramadaPorChave"

                Dim vData As New ObterRevisaoProgramadaPorChaveRequest
                vData.numero_revisao = NumeroRevisao
                vData.codigo_revisao = CodigoRevisao
                vData.numero_patrimonio = NumeroPatrimonio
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

        ''' <summary>
        ''' The caller's current NumeroRevisao is sent as numero_revisao alongside the full revision
        ''' object.
        ''' </summary>
        Public Function GravarDadosRevisaoProgramada(DadosRevisaoProgramada As Models.RevisaoProgramada.RevisaoProgramada, ByRef NumeroRevisao As Integer) As ResultadoExecucao
            Dim response As RestResponse = Nothing
            Try

                Resource = "RevisaoProgramada\GravarDadosRevisaoProgramada"

                Dim vData As New GravarDadosRevisaoProgramadaRequest
                vData.dadosrevisao_programada = DadosRevisaoProgramada
                vData.numero_revisao = NumeroRevisao

                AddJsonBody(vData)

                response = req.Execute(Me)

                ' The route answers 200 with its ResultadoExecucao, which tells whether the revision
                ' was saved; any other reply goes to CriarResultadoExecucao.
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of ResultadoExecucao)(response.Content)
                End If
                Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)

            Catch ex As Exception
                Throw

            End Try
        End Function

        ''' <summary>
        ''' Sends the whole RevisaoProgramada object rather than only its keys, and applies the same
        ''' 200-or-CriarResultadoExecucao rule as the save.
        ''' </summary>
        Public Function ExcluirRevisaoProgramada(DadosRevisaoProgramada As Models.RevisaoProgramada.RevisaoProgramada) As ResultadoExecucao
            Dim response As RestResponse = Nothing
            Try

                Resource = "RevisaoProgramada\ExcluirRevisaoProgramada"

                Dim vData As New ExcluirRevisaoProgramadaRequest
                vData.dadosrevisao_programada = DadosRevisaoProgramada
                AddJsonBody(vData)

                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of ResultadoExecucao)(response.Content)
                End If
                ' A 404 reply, for example, does not throw: CriarResultadoExecucao receives
                ' HttpStatusCode.NotFound with the response, and its result is returned to the
                ' caller.
                Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)

            Catch ex As Exception
                Throw

            End Try
        End Function

        ''' <summary>
        ''' Usuario is sent as usuario together with the three revision keys.
        ''' </summary>
        Public Function GerarManutencaoPatrimonio(NumeroRevisao As Integer, CodigoRevisao As Integer, NumeroPatrimonio As Integer, Usuario As String) As ResultadoExecucao
            Dim response As RestResponse = Nothing
            Try

                Resource = "RevisaoProgramada\GerarManutencaoPatrimonio"

                Dim vData As New GerarManutencaoPatrimonioRequest
                vData.numero_revisao = NumeroRevisao
                vData.codigo_revisao = CodigoRevisao
                vData.numero_patrimonio = NumeroPatrimonio
                vData.usuario = Usuario

                AddJsonBody(vData)

                response = req.Execute(Me)

                ' As with the other write calls, the caller must check the returned
                ' ResultadoExecucao: the route answers 200 with it also when nothing is generated.
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of ResultadoExecucao)(response.Content)
                End If
                Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)

            Catch ex As Exception
                Throw

            End Try
        End Function

        Public Function GravarItensRevisaoProgramada(ItensRevisao As ItensRevisaoProgramada(), NumeroRevisao As Integer, CodigoRevisao As Integer, NumeroPatrimonio As Integer) As ResultadoExecucao
            Dim response As RestResponse = Nothing
            Try

                Resource = "RevisaoProgramada\GravarItensRevisaoProgramada"

                Dim vData As New GravarItensRevisaoProgramadaRequest
                ' As in GravarItensRevisaoPatrimonio, ToList copies the array, and Nothing throws
                ' ArgumentNullException before execution. Unlike that method, a non-200 reply here
                ' returns a ResultadoExecucao instead of throwing.
                vData.itens_revisao = ItensRevisao.ToList()
                vData.numero_revisao = NumeroRevisao
                vData.codigo_revisao = CodigoRevisao
                vData.numero_patrimonio = NumeroPatrimonio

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

        ''' <summary>
        ''' Uses the three revision keys, but unlike the write calls it throws on a non-200 reply
        ''' instead of returning a ResultadoExecucao.
        ''' </summary>
        Public Function ManutencaoGerada(NumeroRevisao As Integer, CodigoRevisao As Integer, NumeroPatrimonio As Integer) As Boolean
            Dim response As RestResponse = Nothing
            Try

                Resource = "RevisaoProgramada\ManutencaoGerada"

                Dim vData As New ManutencaoGeradaRequest
                vData.numero_revisao = NumeroRevisao
                vData.codigo_revisao = CodigoRevisao
                vData.numero_patrimonio = NumeroPatrimonio

                AddJsonBody(vData)

                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    ' The 200 body is read as a JSON boolean, so a body of true returns True.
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
