' Client wrapper for four GrupoRelacionamento queries on the UAU API server, each returning a
' DataSet. Every method sets the inherited Resource to its route, fills a request model, attaches
' it as JSON, and sends this object through req.Execute, so route and body must be set before that
' call. The first method filters by an active/inactive enumeration and a description. The other
' three take only a group number and differ just in route and request type. A 200 OK reply is
' rebuilt into a DataSet by JsonConvertCustom, and any other status becomes an exception from
' WebApiException.CriarException.
Imports RestSharp
Imports UAUApi.Models
Imports UAUApi.Models.GrupoRelacionamento
Imports Newtonsoft.Json
Imports System.Net

Namespace wsGrupoRelacionamento
    Public Class wsGrupoRelacionamento : Inherits UAUApiServRequest
        Public Sub New(ByVal URIApiServer As String, ByVal token As String)
            MyBase.New(URIApiServer, token)
        End Sub
        ''' <summary>
        ''' Retornar Grupo Relacionamento
        ''' </summary>
        ''' <param name="EnumAtInatGrupoRel">Enumerador para retorno ativo/inativo Grupo de Relacionamento</param>
        ''' <param name="strDescricao">Descrição</param>
        Public Function ConsultarGrupoRelacionamento(EnumAtInatGrupoRel As EnumAtInatGrupoRelacionamento, strDescricao As String) As DataSet

            Dim response As RestResponse = Nothing
            Try
                MyBase.Resource = "GrupoRelacionamento\ConsultarGrupoRelacionamento"

                Dim param As New ConsultarGrupoRelacionamentoRequest()
                param.enumatinatgrupo_rel = EnumAtInatGrupoRel
                param.descricao = strDescricao

                MyBase.AddJsonBody(param)

                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    ' A non-200 reply always throws, so the caller never receives a DataSet for a
                    ' failed status.
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                ' The bare Throw keeps the original stack trace and adds no handling. Exceptions
                ' from building the body, from the request or from the deserializer all reach the
                ' caller as they were raised.
                Throw
            End Try

        End Function


        ''' <summary>
        ''' Consultar Agrupamento com descrição relac. por grupo
        ''' </summary>
        ''' <param name="intNumGrupo">Integer Grupo</param>
        Public Function ConsultarAgrupComDescrRelacPorGrupo(intNumGrupo As Integer) As DataSet

            Dim response As RestResponse = Nothing
            Try
                MyBase.Resource = "GrupoRelacionamento\ConsultarAgrupComDescrRelacPorGrupo"

                Dim param As New ConsultarAgrupComDescrRelacPorGrupoRequest()
                ' This method and the next two differ only in request type and route and send the
                ' same group number in num_grupo. A change to how the group key is passed must be
                ' made in all three.
                param.num_grupo = intNumGrupo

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

        ''' <summary>
        ''' Consultar Agrupamento Relacionamento Por Grupo
        ''' </summary>
        ''' <param name="intNumGrupo">Integer Grupo</param>
        Public Function ConsultarAgrupRelacionamentoPorGrupo(intNumGrupo As Integer) As DataSet

            Dim response As RestResponse = Nothing
            Try
                MyBase.Resource = "GrupoRelacionamento\ConsultarAgrupRelacionamentoPorGrupo"

                Dim param As New ConsultarAgrupRelacionamentoPorGrupoRequest()
                param.num_grupo = intNumGrupo

                MyBase.AddJsonBody(param)

                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    ' The client treats all three group queries identically; the tables in the
                    ' returned DataSet are whatever the route sends back.
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Consultar Relacionamento por grupo
        ''' </summary>
        ''' <param name="intNumGrupo">Integer Grupo</param>
        Public Function ConsultarRelacionamentoPorGrupo(intNumGrupo As Integer) As DataSet

            Dim response As RestResponse = Nothing
            Try
                MyBase.Resource = "GrupoRelacionamento\ConsultarRelacionamentoPorGrupo"

                Dim param As New ConsultarRelacionamentoPorGrupoRequest()
                param.num_grupo = intNumGrupo

                MyBase.AddJsonBody(param)

                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    ' Failure handling matches the other methods: any status other than 200, even
                    ' another success code, raises the exception built from the response.
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

    End Class
End Namespace
