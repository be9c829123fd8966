' Wraps the RevisaoGeral routes the same way wsReserva does. Each method sets Resource to its
' route, fills a request model, adds it as the JSON body and executes this instance through req.
' Queries return a DataSet from a 200 reply and raise CriarException otherwise. GravarRevisaoGeral
' returns an Integer parsed from the reply, GravarItensRevisaoGeral only checks the status, and
' ExcluirRevisao returns a ResultadoExecucao for any status. Resource is instance state that every
' call rewrites.
Imports Newtonsoft.Json
Imports RestSharp
Imports UAUApi.Models
Imports UAUApi.Models.RevisaoGeral

Namespace wsRevisaoGeral
Public Class wsRevisaoGeral
    Inherits UAUApiServRequest

    Sub New(URIApiServer As String, token As String)
        MyBase.New(URIApiServer, token)
    End Sub

#Region "Consultar Revisao"

    ''' <summary>
    ''' The ConsultarPor value and the FiltroPesquisa text are copied into consultar_por and
    ''' filtro_pesquisa. A 200 reply becomes a DataSet, and any other status becomes an exception.
    ''' </summary>
    Public Function ConsultarRevisao(ConsultarPor As UAUApi.Models.RevisaoGeral.ConsultarPor, FiltroPesquisa As String) As DataSet
        Dim resp As RestResponse = Nothing

        Try
            Me.Resource = "RevisaoGeral\ConsultarRevisao"

            Dim requisicao As New ConsultarRevisaoRequest
            requisicao.consultar_por = ConsultarPor
            requisicao.filtro_pesquisa = FiltroPesquisa

            Me.AddJsonBody(requisicao)
            resp = req.Execute(Me)

            If resp.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Excluir Revisao"

    ''' <summary>
    ''' The route answers 200 with its ResultadoExecucao, which tells whether the revision was
    ''' deleted; any other reply goes to CriarResultadoExecucao, which builds the returned result.
    ''' </summary>
    Public Function ExcluirRevisao(CodigoRevisao As Integer) As ResultadoExecucao
        Dim resp As RestResponse = Nothing

        Try
            Me.Resource = "RevisaoGeral\ExcluirRevisao"

            Dim requisicao As New ExcluirRevisaoRequest
            requisicao.codigo_revisao = CodigoRevisao

            Me.AddJsonBody(requisicao)
            resp = req.Execute(Me)

            If resp.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of ResultadoExecucao)(resp.Content)
            End If
            Return WebApiException.CriarResultadoExecucao(resp.StatusCode, resp)
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "GravarRevisaoGeral"

    ''' <summary>
    ''' Mensagem is ByRef but is only copied into the request. The method never assigns it, so the
    ''' caller's variable keeps its value. A 200 reply is parsed as one Integer, so a body of 15
    ''' returns 15.
    ''' </summary>
    Public Function GravarRevisaoGeral(TipoOperacao As EnumPermissaoUAU, DadosRevisao As UAUApi.Models.RevisaoGeral.RevisaoGeral,
                                       ByRef Mensagem As String) As Integer
        Dim resp As RestResponse = Nothing

        Try
            Me.Resource = "RevisaoGeral\GravarRevisaoGeral"

            Dim requisicao As New GravarRevisaoGeralRequest
            requisicao.tipo_operacao = TipoOperacao
            requisicao.dados_revisao = DadosRevisao
            requisicao.mensagem = Mensagem

            Me.AddJsonBody(requisicao)
            resp = req.Execute(Me)

            If resp.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of Integer)(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "GravarItensRevisaoGeral"

    ''' <summary>
    ''' A null ItensRevisao makes ToList throw ArgumentNullException before any request is sent. An
    ''' empty array goes out as an empty itens_revisao list.
    ''' </summary>
    Public Sub GravarItensRevisaoGeral(ItensRevisao As ItensRevisaoGeral(), CodigoRevisao As Integer)
        Dim resp As RestResponse = Nothing

        Try
            Me.Resource = "RevisaoGeral\GravarItensRevisaoGeral"

            Dim requisicao As New GravarItensRevisaoGeralRequest
            requisicao.itens_revisao = ItensRevisao.ToList()
            requisicao.codigo_revisao = CodigoRevisao

            Me.AddJsonBody(requisicao)
            resp = req.Execute(Me)

            ' Any status other than 200 raises, even when the body is empty.
            If resp.StatusCode <> Net.HttpStatusCode.OK Then
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Consultar Itens Revisao Geral"

    ''' <summary>
    ''' All three values are sent on every call. The method itself never leaves out CodigoRevisao or
    ''' CodigoItem based on TipoConsulta.
    ''' </summary>
    Public Function ConsultarItensRevisaoGeral(TipoConsulta As ConsultarItensRevisaoPor, CodigoRevisao As Integer, CodigoItem As Integer) As DataSet
        Dim resp As RestResponse = Nothing

        Try
            Me.Resource = "RevisaoGeral\ConsultarItensRevisaoGeral"

            Dim requisicao As New ConsultarItensRevisaoGeralRequest
            requisicao.tipo_consulta = TipoConsulta
            requisicao.codigo_revisao = CodigoRevisao
            requisicao.codigo_item = CodigoItem

            Me.AddJsonBody(requisicao)
            resp = req.Execute(Me)

            If resp.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
End Namespace
