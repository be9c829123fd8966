' Calls the CategoriaEquipamento server routes. Lookups by key, by description or of all rows
' return a DataSet, and another lookup returns a typed CategoriaEquipamento model. Further methods
' fetch the next code, save a record, validate a deletion and delete. Each call sets Resource on
' this instance, attaches a JSON request model when it has arguments, runs req.Execute(Me), and
' deserializes the body only on 200 OK. Any other status is thrown as the exception built by
' WebApiException.CriarException.
Imports RestSharp

Namespace wsCategoriaEquipamento
Public Class wsCategoriaEquipamento
    Inherits UAUApiServRequest
    ''' <summary>
    ''' Only forwards the server URI and token to the base constructor.
    ''' </summary>
    Public Sub New(URIApiServer As String, token As String)
        MyBase.New(URIApiServer, token)
    End Sub

    ''' <summary>
    ''' The key is sent as a string in codigo, and the matching rows return as a DataSet.
    ''' </summary>
    Public Function ConsultarDadosPorChave(Codigo As String) As DataSet
        Dim resp As RestResponse = Nothing
        Try
            Resource = "CategoriaEquipamento\ConsultarDadosPorChave"

            Dim Request As New Models.CategoriaEquipamento.ConsultarDadosPorChaveRequest
            Request.codigo = Codigo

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
    Public Function ConsultarTodosDados() As DataSet
        Dim resp As RestResponse = Nothing
        Try
            ' No request model is built or attached, so Resource is the only per-call setting
            ' before Execute.
            Resource = "CategoriaEquipamento\ConsultarTodosDados"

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
    Public Function ConsultarDadosPorDescricao(Descricao As String) As DataSet
        Dim resp As RestResponse = Nothing
        Try
            Resource = "CategoriaEquipamento\ConsultarDadosPorDescricao"

            ' The search text goes as descricao. The result shape matches ConsultarDadosPorChave.
            Dim Request As New Models.CategoriaEquipamento.ConsultarDadosPorDescricaoRequest
            Request.descricao = Descricao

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
    ''' Unlike ConsultarDadosPorChave, this maps the 200 body directly onto the CategoriaEquipamento
    ''' model with Newtonsoft. A body of null returns Nothing.
    ''' </summary>
    Public Function ConsultarInfoDadosPorChave(Codigo As String) As Models.CategoriaEquipamento.CategoriaEquipamento
        Dim resp As RestResponse = Nothing
        Try
            Resource = "CategoriaEquipamento\ConsultarInfoDadosPorChave"

            Dim Request As New Models.CategoriaEquipamento.ConsultarInfoDadosPorChaveRequest
            Request.codigo = Codigo

            AddJsonBody(Request)
            resp = req.Execute(Me)
            Select Case resp.StatusCode
                Case Net.HttpStatusCode.OK
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Models.CategoriaEquipamento.CategoriaEquipamento)(resp.Content)
                Case Else
                    Throw WebApiException.CriarException(resp)
            End Select
        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Function RetornaProximoCodigo() As Long
        Dim resp As RestResponse = Nothing
        Try
            Resource = "CategoriaEquipamento\RetornaProximoCodigo"

            ' Also sends no body. Only the route tells the server what is asked.
            resp = req.Execute(Me)
            Select Case resp.StatusCode
                Case Net.HttpStatusCode.OK
                    ' The body must be a bare JSON number; content 17 returns 17L.
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Long)(resp.Content)
                Case Else
                    Throw WebApiException.CriarException(resp)
            End Select
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' The whole infoDados model is nested in the request as info_dados, together with
    ''' usuario_logado and mensagem_retorno.
    ''' </summary>
    Public Function GravarDados(infoDados As Models.CategoriaEquipamento.CategoriaEquipamento, usuarioLogado As String, ByRef mensagemRetorno As String) As Integer
        Dim resp As RestResponse = Nothing
        Try
            Resource = "CategoriaEquipamento\GravarDados"

            Dim Request As New Models.CategoriaEquipamento.GravarDadosRequest
            Request.info_dados = infoDados
            Request.usuario_logado = usuarioLogado
            Request.mensagem_retorno = mensagemRetorno

            AddJsonBody(Request)
            resp = req.Execute(Me)
            Select Case resp.StatusCode
                Case Net.HttpStatusCode.OK
                    ' The Integer result is read straight from the 200 body; content 1 returns 1.
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Integer)(resp.Content)
                Case Else
                    Throw WebApiException.CriarException(resp)
            End Select
        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Function ValidarExclusãoDados(Codigo As String, usuarioLogado As String) As String
        Dim resp As RestResponse = Nothing
        Try
            ' The route string contains the ã character as written, while the request model's type
            ' name is spelled without it. Editing this literal changes which endpoint is called.
            Resource = "CategoriaEquipamento\ValidarExclusãoDados"

            Dim Request As New Models.CategoriaEquipamento.ValidarExclusaoDadosRequest
            Request.codigo = Codigo
            Request.usuario_logado = usuarioLogado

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
    ''' Sends the same codigo and usuario_logado as ValidarExclusãoDados but to ExcluirDados.
    ''' Nothing here runs the validation first, so the caller decides whether to call it beforehand.
    ''' </summary>
    Public Function ExcluirDados(Codigo As String, usuarioLogado As String) As String
        Dim resp As RestResponse = Nothing
        Try
            Resource = "CategoriaEquipamento\ExcluirDados"

            Dim Request As New Models.CategoriaEquipamento.ExcluirDadosRequest
            Request.codigo = Codigo
            Request.usuario_logado = usuarioLogado

            AddJsonBody(Request)
            resp = req.Execute(Me)
            Select Case resp.StatusCode
                Case Net.HttpStatusCode.OK
                    ' The server's reply comes back as a plain string, read from a JSON string
                    ' value as in the other string-returning calls.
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
