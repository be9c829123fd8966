' Client wrapper for the GrupoPatrimonio routes of the UAU API server: query, delete and save.
' Each method points the inherited Resource at its route, wraps the arguments in a request model
' sent as JSON, and executes this same object through req. Query and save require a 200 OK reply
' and otherwise throw the exception built by WebApiException.CriarException. Delete hands every
' reply, whatever its status, to WebApiException.CriarResultadoExecucao.
Imports RestSharp
Imports UAUApi.Models
Imports UAUApi.Models.GrupoPatrimonio
Imports Newtonsoft.Json
Imports System.Net

Namespace wsGrupoPatrimonio
    Public Class wsGrupoPatrimonio : Inherits UAUApiServRequest
        Public Sub New(ByVal URIApiServer As String, ByVal token As String)
            MyBase.New(URIApiServer, token)
        End Sub

        Public Function ConsultarGrupoPatrimonio(ConsultarPor As ConsultarPor, FiltroPesquisa As String) As DataSet

            Dim response As RestResponse = Nothing
            Try
                MyBase.Resource = "GrupoPatrimonio\ConsultarGrupoPatrimonio"

                Dim param As New ConsultarGrupoPatrimonioRequest()
                param.consultar_por = ConsultarPor
                param.filtro_pesquisa = FiltroPesquisa

                MyBase.AddJsonBody(param)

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
        Public Function ExcluirGrupoPatrimonio(CodigoGrupoPat As Integer) As ResultadoExecucao
            Dim response As RestResponse = Nothing
            Try
                MyBase.Resource = "GrupoPatrimonio\ExcluirGrupoPatrimonio"

                Dim request As New ExcluirGrupoPatrimonioRequest()

                request.codigogrupo_pat = CodigoGrupoPat

                MyBase.AddJsonBody(request)

                response = req.Execute(Me)

                ' There is no status check here, so a failed delete does not throw from this line.
                ' Instead its status code and response go to CriarResultadoExecucao, and how a
                ' failure is reported depends on what that method returns or raises.
                Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function GravarGrupoPatrimonio(TipoOperacao As EnumPermissaoUAU, InfoGrupoPat As GrupoPatrimonio) As String

            Dim response As RestResponse = Nothing
            Try
                MyBase.Resource = "GrupoPatrimonio\GravarGrupoPatrimonio"

                Dim request As New GravarGrupoPatrimonioRequest()
                request.tipo_operacao = TipoOperacao
                request.infogrupo_pat = InfoGrupoPat

                MyBase.AddJsonBody(request)

                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    ' The save reply is read as one JSON string; a JSON null body gives Nothing.
                    Return JsonConvert.DeserializeObject(Of String)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

    End Class
End Namespace
