' Wraps the server's CorEquipamento endpoints as blocking calls, where the class instance is
' itself the request. Each method first points Me.Resource at one endpoint. When the endpoint
' takes input, the method copies its arguments into the matching request model, attaches it with
' AddJsonBody, and runs the request through the inherited req. A 200 reply becomes either a
' DataSet, via JsonConvertCustom, or a typed value, via Newtonsoft.Json. Any other status becomes
' the exception built by WebApiException.CriarException. Resource is instance state that every
' call rewrites, so one instance should not serve overlapping calls from several threads.
Imports System
Imports RestSharp
Imports UAUApi.Models.CorEquipamento
Imports JsonConvertCustom = UAUApi.Models.JsonConvertCustom

Namespace wsCorEquipamento

    Public Class wsCorEquipamento
        Inherits UAUApiServRequest

        ''' <summary>
        ''' Passes the server address and token straight to the base request and sets up nothing
        ''' else, so each method supplies its own resource and body.
        ''' </summary>
        Sub New(URIApiServer As String, token As String)

            MyBase.New(URIApiServer, token)

        End Sub

        ''' <summary>
        ''' Cor de Equipamento
        ''' Consulta os dados pela chave
        ''' </summary>
        Public Function ConsultarDadosPorChave(Codigo As String) As DataSet

            Dim Response As RestResponse = Nothing

            Try

                ' The path is taken relative to the URIApiServer given to the constructor. Setting
                ' it before Execute makes the call target this endpoint and not whichever one the
                ' previous call on this instance used.
                Me.Resource = "CorEquipamento\ConsultarDadosPorChave"

                Dim dt As New ConsultarDadosPorChaveRequest

                dt.codigo = Codigo

                ' The request model is serialized as the JSON body. Codigo is copied as given, so
                ' an empty or Nothing value is sent unchecked and only the server's reply decides
                ' the outcome.
                MyBase.AddJsonBody(dt)

                Response = req.Execute(Me)

                ' Only 200 counts as success. A 204 or 404, for example, still reached the server
                ' but falls into the Else and raises.
                If Response.StatusCode = Net.HttpStatusCode.OK Then
                    ' JsonConvertCustom turns the JSON payload into a DataSet, so callers work
                    ' with tables and rows rather than a typed model.
                    Return JsonConvertCustom.DeserializeDataSet(Response.Content)

                Else
                    ' CriarException builds the exception from the whole response, so the failed
                    ' call's status and body travel with it to the caller.
                    Throw WebApiException.CriarException(Response)
                End If
            Catch ex As Exception
                ' Rethrows the same exception unchanged, keeping its stack trace. Both the
                ' WebApiException raised above and any error from Execute or from deserialization
                ' reach the caller this way.
                Throw

            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' Cor de Equipamento
        ''' Consulta todos os dados
        ''' </summary>
        Public Function ConsultarTodosDados() As DataSet

            Dim Response As RestResponse = Nothing

            Try

                ' This endpoint needs no input, so no body is attached before Execute.
                Me.Resource = "CorEquipamento\ConsultarTodosDados"

                Response = req.Execute(Me)

                If Response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(Response.Content)

                Else
                    Throw WebApiException.CriarException(Response)
                End If
            Catch ex As Exception
                Throw

            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' Cor de Equipamento
        ''' Consulta os dados pela descrição
        ''' </summary>
        Public Function ConsultarDadosPorDescricao(Descricao As String) As DataSet

            Dim Response As RestResponse = Nothing

            Try

                Me.Resource = "CorEquipamento\ConsultarDadosPorDescricao"

                Dim dt As New ConsultarDadosPorDescricaoRequest

                dt.descricao = Descricao

                MyBase.AddJsonBody(dt)

                Response = req.Execute(Me)

                If Response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(Response.Content)

                Else
                    Throw WebApiException.CriarException(Response)
                End If
            Catch ex As Exception
                Throw

            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' Cor de Equipamento
        ''' Consulta os dados pela chave e retorna objeto
        ''' </summary>
        Public Function ConsultarInfoDadosPorChave(Codigo As String) As CorEquipamento

            Dim Response As RestResponse = Nothing

            Try

                Me.Resource = "CorEquipamento\ConsultarInfoDadosPorChave"

                Dim dt As New ConsultarInfoDadosPorChaveRequest

                dt.codigo = Codigo

                MyBase.AddJsonBody(dt)

                Response = req.Execute(Me)

                If Response.StatusCode = Net.HttpStatusCode.OK Then
                    ' Unlike the Consultar methods that return a DataSet, this one maps the JSON
                    ' straight onto a CorEquipamento object with Newtonsoft.Json. JSON properties
                    ' that match its members are filled, and the caller gets a typed record.
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of CorEquipamento)(Response.Content)

                Else
                    Throw WebApiException.CriarException(Response)
                End If
            Catch ex As Exception
                Throw

            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' Cor de Equipamento
        ''' Retorna próximo código da tabela
        ''' </summary>
        Public Function RetornaProximoCodigo() As Long

            Dim Response As RestResponse = Nothing

            Try

                Me.Resource = "CorEquipamento\RetornaProximoCodigo"

                Response = req.Execute(Me)

                If Response.StatusCode = Net.HttpStatusCode.OK Then
                    ' The body is read as a bare JSON number, so a reply of 42 becomes the Long
                    ' 42.
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Long)(Response.Content)

                Else
                    Throw WebApiException.CriarException(Response)
                End If
            Catch ex As Exception
                Throw

            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' Cor de Equipamento
        ''' Grava tabela CorEquipamento
        ''' </summary>
        Public Function GravarDados(infoDados As CorEquipamento, usuarioLogado As String, ByRef mensagemRetorno As String) As Integer

            Dim Response As RestResponse = Nothing

            Try

                Me.Resource = "CorEquipamento\GravarDados"

                Dim dt As New GravarDadosRequest

                dt.info_dados = infoDados
                dt.usuario_logado = usuarioLogado
                ' mensagemRetorno is only read here: its current value goes into the request and
                ' the method never assigns it. The caller's variable therefore comes back
                ' unchanged despite being ByRef.
                dt.mensagem_retorno = mensagemRetorno

                MyBase.AddJsonBody(dt)

                Response = req.Execute(Me)

                If Response.StatusCode = Net.HttpStatusCode.OK Then
                    ' The reply is read as a bare JSON integer; this client only passes it on.
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Integer)(Response.Content)

                Else
                    Throw WebApiException.CriarException(Response)
                End If
            Catch ex As Exception
                Throw

            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' Cor de Equipamento
        ''' Validar Exclusão
        ''' </summary>
        Public Function ValidarExclusãoDados(Codigo As String, usuarioLogado As String) As String

            Dim Response As RestResponse = Nothing

            Try

                ' The path keeps the accented 'ã' exactly as written, while the request model's
                ' name does not. The two are independent, and editing this string changes the URL
                ' that is requested.
                Me.Resource = "CorEquipamento\ValidarExclusãoDados"

                Dim dt As New ValidarExclusaoDadosRequest

                dt.codigo = Codigo
                dt.usuario_logado = usuarioLogado

                MyBase.AddJsonBody(dt)

                Response = req.Execute(Me)

                If Response.StatusCode = Net.HttpStatusCode.OK Then
                    ' The reply must be a JSON string, with its quotes. For example, "texto" in
                    ' quotes parses, while unquoted text fails in DeserializeObject and is
                    ' rethrown by the Catch.
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(Response.Content)

                Else
                    Throw WebApiException.CriarException(Response)
                End If
            Catch ex As Exception
                Throw

            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' Cor de Equipamento
        ''' Excluir Dados
        ''' </summary>
        Public Function ExcluirDados(Codigo As String, usuarioLogado As String) As String

            Dim Response As RestResponse = Nothing

            Try

                Me.Resource = "CorEquipamento\ExcluirDados"

                Dim dt As New ExcluirDadosRequest

                dt.codigo = Codigo
                dt.usuario_logado = usuarioLogado

                MyBase.AddJsonBody(dt)

                Response = req.Execute(Me)

                If Response.StatusCode = Net.HttpStatusCode.OK Then
                    ' Uses the same contract as ValidarExclusãoDados, with codigo and
                    ' usuario_logado in the body and a JSON string as the reply, but sends it to
                    ' the ExcluirDados endpoint.
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(Response.Content)

                Else
                    Throw WebApiException.CriarException(Response)
                End If
            Catch ex As Exception
                Throw

            End Try
            Return Nothing
        End Function

    End Class

End Namespace
