' Wraps the server's TipoCombustivel routes for looking up, validating, deleting and saving
' fuel-type records. Each method sets Me.Resource to its route, fills a request model and attaches
' it with AddJsonBody when the route takes input, then hands this instance to req.Execute. On
' status 200 the content is turned into a DataSet by JsonConvertCustom.DeserializeDataSet, or into
' a TipoCombustivel record or String by Json.NET. Any other status becomes an exception from
' WebApiException.CriarException, and the bare Throw in each Catch passes every failure to the
' caller with its original stack trace.
Imports Newtonsoft.Json
Imports RestSharp
Imports System.Net
Imports UAUApi.Models
Imports Dradevio.Utils

Namespace wsTipoCombustivel

    ''' <summary>
    ''' Client for the TipoCombustivel endpoints. Like the Terreno client, it keeps Resource and the
    ''' body on the instance between setup and Execute, so calls on one instance must not overlap.
    ''' </summary>
    Public Class wsTipoCombustivel
        Inherits UAUApiServRequest

        Public Sub New(ByVal URIApiServer As String, ByVal token As String)
            MyBase.New(URIApiServer, token)
        End Sub

        ''' <summary>
        ''' Returns the rows the server matches for Descricao. The value goes into the request as
        ''' given, with no trimming or empty check, so an empty string or Nothing reaches the server
        ''' unchanged and the server decides what it matches.
        ''' </summary>
        Public Function ConsultarTiposCombustiveisPorDescricao(ByVal Descricao As String) As DataSet
            Dim resp As RestResponse = Nothing
            Try
                Me.Resource = "TipoCombustivel\ConsultarTiposCombustiveisPorDescricao"
                Dim request As New UAUApi.Models.TipoCombustivel.ConsultarTiposCombustiveisPorDescricaoRequest
                With request
                    .descricao = Descricao
                End With
                Me.AddJsonBody(request)
                resp = Me.req.Execute(Me)
                ' Only 200 takes the success branch. Another 2xx code such as 204 goes to
                ' CriarException like an error would.
                If resp.StatusCode = HttpStatusCode.OK Then
                    Dim result = JsonConvertCustom.DeserializeDataSet(resp.Content)
                    Return result
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' There is no filter, so no body is added and only the route is set before Execute.
        ''' </summary>
        Public Function ConsultarTodosTiposCombustiveis() As DataSet
            Dim resp As RestResponse = Nothing
            Try
                Me.Resource = "TipoCombustivel\ConsultarTodosTiposCombustiveis"
                resp = Me.req.Execute(Me)
                If resp.StatusCode = HttpStatusCode.OK Then
                    Dim result = JsonConvertCustom.DeserializeDataSet(resp.Content)
                    Return result
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Returns a DataSet for the key. ConsultarInfoTipoCombustivelPorChave reads the same key
        ''' into a single TipoCombustivel record instead, and a JSON null body there yields Nothing.
        ''' </summary>
        Public Function ConsultarTipoCombustivelPorChave(ByVal CodigoTipoComb As String) As DataSet
            Dim resp As RestResponse = Nothing
            Try
                Me.Resource = "TipoCombustivel\ConsultarTipoCombustivelPorChave"
                Dim request As New UAUApi.Models.TipoCombustivel.ConsultarTipoCombustivelPorChaveRequest
                With request
                    ' The code is carried as a String, so a key such as "007" is sent as "007"
                    ' with its leading zeros, not as the number 7.
                    .codigotipo_comb = CodigoTipoComb
                End With
                Me.AddJsonBody(request)
                resp = Me.req.Execute(Me)
                If resp.StatusCode = HttpStatusCode.OK Then
                    Dim result = JsonConvertCustom.DeserializeDataSet(resp.Content)
                    Return result
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
        Public Function ConsultarInfoTipoCombustivelPorChave(ByVal CodigoTipoComb As String) As UAUApi.Models.TipoCombustivel.TipoCombustivel
            Dim resp As RestResponse = Nothing
            Try
                Me.Resource = "TipoCombustivel\ConsultarInfoTipoCombustivelPorChave"
                Dim request As New UAUApi.Models.TipoCombustivel.ConsultarInfoTipoCombustivelPorChaveRequest
                With request
                    .codigotipo_comb = CodigoTipoComb
                End With
                Me.AddJsonBody(request)
                resp = Me.req.Execute(Me)
                If resp.StatusCode = HttpStatusCode.OK Then
                    ' Json.NET maps the body's fields onto the TipoCombustivel properties. A body
                    ' that is not valid JSON makes DeserializeObject throw, and the Catch rethrows
                    ' that to the caller.
                    Dim result = JsonConvert.DeserializeObject(Of UAUApi.Models.TipoCombustivel.TipoCombustivel)(resp.Content)
                    Return result
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Deletion answers with a String rather than a flag. The text is whatever the server
        ''' writes in the JSON string body.
        ''' </summary>
        Public Function ExcluirTipoCombustivel(ByVal CodigoTipoComb As String, ByVal usuarioLogado As String) As String
            Dim resp As RestResponse = Nothing
            Try
                Me.Resource = "TipoCombustivel\ExcluirTipoCombustivel"
                Dim request As New UAUApi.Models.TipoCombustivel.ExcluirTipoCombustivelRequest
                With request
                    .codigotipo_comb = CodigoTipoComb
                    .usuario_logado = usuarioLogado
                End With
                Me.AddJsonBody(request)
                resp = Me.req.Execute(Me)
                If resp.StatusCode = HttpStatusCode.OK Then
                    ' Of String expects a quoted JSON string. A body of "abc" with its quotes
                    ' yields abc without them, while unquoted text is not valid JSON and makes
                    ' DeserializeObject throw.
                    Dim result = JsonConvert.DeserializeObject(Of String)(resp.Content)
                    Return result
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Sends the same code and user as ExcluirTipoCombustivel, but to a separate route, and
        ''' returns the server's text. Nothing in this client requires it to run before the
        ''' deletion, so any check-then-delete order is up to the caller.
        ''' </summary>
        Public Function ValidarExclusãoTipoCombustivel(ByVal CodigoTipoComb As String, ByVal usuarioLogado As String) As String
            Dim resp As RestResponse = Nothing
            Try
                ' The route keeps the accented letter from the method name, while the request
                ' model is spelled ValidarExclusaoTipoCombustivelRequest without it. The route
                ' text is sent as written, so it must match the server's route exactly.
                Me.Resource = "TipoCombustivel\ValidarExclusãoTipoCombustivel"
                Dim request As New UAUApi.Models.TipoCombustivel.ValidarExclusaoTipoCombustivelRequest
                With request
                    .codigotipo_comb = CodigoTipoComb
                    .usuario_logado = usuarioLogado
                End With
                Me.AddJsonBody(request)
                resp = Me.req.Execute(Me)
                If resp.StatusCode = HttpStatusCode.OK Then
                    Dim result = JsonConvert.DeserializeObject(Of String)(resp.Content)
                    Return result
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Sends the whole record along with the user. The String returned comes from the JSON
        ''' string body, and a JSON null gives Nothing.
        ''' </summary>
        Public Function GravarDadosTipoCombustivel(ByVal infoTipoComb As UAUApi.Models.TipoCombustivel.TipoCombustivel, ByVal usuarioLogado As String) As String
            Dim resp As RestResponse = Nothing
            Try
                Me.Resource = "TipoCombustivel\GravarDadosTipoCombustivel"
                Dim request As New UAUApi.Models.TipoCombustivel.GravarDadosTipoCombustivelRequest
                With request
                    ' The whole record goes into the request next to the user, so every property
                    ' the record carries is part of the JSON body.
                    .infotipo_comb = infoTipoComb
                    .usuario_logado = usuarioLogado
                End With
                Me.AddJsonBody(request)
                resp = Me.req.Execute(Me)
                If resp.StatusCode = HttpStatusCode.OK Then
                    Dim result = JsonConvert.DeserializeObject(Of String)(resp.Content)
                    Return result
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function


    End Class

End Namespace
