' Builds the HTTP responses that the API's actions return: plain success or failure text, 401, 400
' and 500 bodies, and validation errors. Each error body is a ResponseHandler serialized to JSON
' with Detalhe, Mensagem and Descricao, put into a ready-made HttpResponseMessage and returned
' through the nested ActionResult. ValidarResultadoUAU works differently: it checks a response
' built elsewhere and only rewraps non-200 bodies that are not already in this shape. The
' overloads that take an Exception also record it through CachingHandler.GravarErrorLogging.
Imports System.Runtime.Serialization
Imports System.Web
Imports System.Web.Http
Imports System.Web.Http.ModelBinding
Imports System.Net
Imports System.Net.Http
Imports System.Text
Imports System.Threading
Imports Talledex.UAU.Comp

''' <summary>
''' Esboça uma Implementação de ActionResult com Parametrização
''' </summary>
<DataContract()>
Public Class ResponseHandler

    ''' <summary>
    ''' The JSON serializer writes only members marked DataMember, so IsFluentAPI never appears in
    ''' any body.
    ''' </summary>
    <DataMember()>
    Public Property Detalhe As String
    <DataMember()>
    Public Property Mensagem As String
    <DataMember()>
    Public Property Descricao As String
    ''' <summary>
    ''' True for validation errors that carry only a message and no exception. BadRequest uses it to
    ''' filter model-state errors.
    ''' </summary>
    Private Property IsFluentAPI As Boolean
    Private Sub New()

    End Sub

    ''' <summary>
    ''' Arguments map in order to Detalhe, Mensagem and Descricao, so a caller who passes a user
    ''' message third sees it in Descricao.
    ''' </summary>
    Private Sub New(_stackTrace As String, _mensagem As String, _descricao As String)
        Detalhe = _stackTrace
        Mensagem = _mensagem
        Descricao = _descricao
    End Sub

#Region "Ok"
    ''' <summary>
    ''' The status follows resultado.Sucesso (200 or 400). The plain-text body is the caller's
    ''' message when one is given, otherwise resultado.Mensagem. A Nothing message compares equal to
    ''' "" here, so it also falls back.
    ''' </summary>
    Public Shared Function OkResultadoExecusao(resultado As Talledex.UAU.Comp.ResultadoExecucao, Optional mensagem As String = "") As ResponseHandler.ActionResult
        Dim response As New HttpResponseMessage()
        If Not resultado.Sucesso Then
            response.StatusCode = HttpStatusCode.BadRequest
            If mensagem = "" Then
                response.Content = New StringContent(resultado.Mensagem, Encoding.UTF8)
            Else
                response.Content = New StringContent(mensagem, Encoding.UTF8)
            End If
        Else
            response.StatusCode = HttpStatusCode.OK
            If mensagem = "" Then
                response.Content = New StringContent(resultado.Mensagem, Encoding.UTF8)
            Else
                response.Content = New StringContent(mensagem, Encoding.UTF8)
            End If
        End If
        response.Headers.Date = DateTime.Now
        Return New ResponseHandler.ActionResult(response)
    End Function
#End Region

#Region "Not Authorized"
    Public Shared Function NaoAutorizado(menssagem As String, Optional DetalheAdicional As String = "") As ResponseHandler.ActionResult
        Dim response As New HttpResponseMessage(HttpStatusCode.Unauthorized)
        ' Detalhe holds the fixed status text, Mensagem holds the extra detail and Descricao holds
        ' the caller's message.
        Dim err = New ResponseHandler("401 Unathorized", DetalheAdicional, menssagem)
        response.Headers.Date = DateTime.Now
        response.Content = New StringContent(Newtonsoft.Json.JsonConvert.SerializeObject(err), Encoding.UTF8, "application/json")
        Return New ResponseHandler.ActionResult(response)
    End Function

    Public Shared Function NaoAutorizado(e As Exception, menssagem As String) As ResponseHandler.ActionResult
        Dim response As New HttpResponseMessage(HttpStatusCode.Unauthorized)
        CachingHandler.GravarErrorLogging("NaoAutorizado: " & e.Message & " " & e.StackTrace)
        ' Logs the exception first, then puts its message in Mensagem of the 401 body.
        Dim err = New ResponseHandler("401 Unathorized", e.Message, menssagem)
        response.Headers.Date = DateTime.Now
        response.Content = New StringContent(Newtonsoft.Json.JsonConvert.SerializeObject(err), Encoding.UTF8, "application/json")
        Return New ResponseHandler.ActionResult(response)
    End Function

    Public Shared Function ValidarResultadoUAU(result As System.Threading.Tasks.Task(Of HttpResponseMessage), Optional menssagem As String = "") As Task(Of HttpResponseMessage)
        ' Reading Result blocks until the task completes. A 200 response is passed through
        ' untouched.
        If result.Result.StatusCode = HttpStatusCode.OK Then Return result 'HttpStatusCodeEnum.OK = 200

        'verificar se o conteúdo for um response do api indica um Bad Request
        Dim resultPadrao As ResponseHandler
        Dim IsResultProcessadoORM As Boolean = False
        'primeiro o padrão simples
        Try
            ' A body that cannot be read as this class, such as a JSON array, throws and falls
            ' through to the second check.
            resultPadrao = Newtonsoft.Json.JsonConvert.DeserializeObject(Of ResponseHandler)(result.Result.Content.ReadAsStringAsync.Result)
            If resultPadrao.Descricao IsNot Nothing OrElse resultPadrao.Detalhe IsNot Nothing OrElse resultPadrao.Mensagem IsNot Nothing Then IsResultProcessadoORM = True
        Catch

            'em seguida verificar se é vir apresentar um processamento executado somente pelo ComExprssion Orm na WUI
            Try
                Dim response = Newtonsoft.Json.JsonConvert.DeserializeObject(result.Result.Content.ReadAsStringAsync.Result)
                ' Takes the first element and assigns its property values in order: the first to
                ' Detalhe, the second to Descricao, and the third and any later ones each to
                ' Mensagem, so the last one wins. Example: [{"a":"x","b":"y","c":"z","d":"w"}]
                ' gives Detalhe x, Descricao y and Mensagem w.
                Dim respValidacaoResult = response(0)
                resultPadrao = New ResponseHandler()
                For Each item In respValidacaoResult
                    If resultPadrao.Detalhe Is Nothing Then
                        resultPadrao.Detalhe = item.Value.ToString()
                    ElseIf resultPadrao.Descricao Is Nothing Then
                        resultPadrao.Descricao = item.Value.ToString()
                    Else
                        resultPadrao.Mensagem = item.Value.ToString()
                    End If
                Next
                If resultPadrao.Descricao IsNot Nothing OrElse resultPadrao.Detalhe IsNot Nothing OrElse resultPadrao.Mensagem IsNot Nothing Then IsResultProcessadoORM = True
            Catch

            End Try

        End Try
        ' A body already in the ResponseHandler shape, found by either check, is returned as it
        ' came.
        If IsResultProcessadoORM Then Return result


        Dim response2 As New HttpResponseMessage(result.Result.StatusCode)
        'Message do UAU
        Dim err = New ResponseHandler(result.Result.StatusCode, result.Result.Content.ReadAsStringAsync.Result, menssagem)
        response2.Headers.Date = DateTime.Now
        response2.Content = New StringContent(Newtonsoft.Json.JsonConvert.SerializeObject(err), Encoding.UTF8, "application/json")
        Return Task.FromResult(response2)
    End Function
#End Region

#Region "BadRequest"
    Public Shared Function BadRequest(detalhe As String, mensagem As String, descricao As String) As ResponseHandler.ActionResult
        Dim response As New HttpResponseMessage(HttpStatusCode.BadRequest)
        Dim err = New ResponseHandler(detalhe, mensagem, descricao)
        response.Headers.Date = DateTime.Now
        response.Content = New StringContent(Newtonsoft.Json.JsonConvert.SerializeObject(err), Encoding.UTF8, "application/json")
        Return New ResponseHandler.ActionResult(response)
    End Function
    Public Shared Function BadRequest(menssagem As String, Optional DetalheAdicional As String = "") As ResponseHandler.ActionResult
        Dim response As New HttpResponseMessage(HttpStatusCode.BadRequest)
        ' Detalhe is left empty, DetalheAdicional goes in Mensagem and the message goes in
        ' Descricao.
        Dim err = New ResponseHandler("", DetalheAdicional, menssagem)
        response.Headers.Date = DateTime.Now
        response.Content = New StringContent(Newtonsoft.Json.JsonConvert.SerializeObject(err), Encoding.UTF8, "application/json")
        Return New ResponseHandler.ActionResult(response)
    End Function

    Public Shared Function BadRequest(value As System.Web.Http.ModelBinding.ModelStateDictionary) As ResponseHandler.ActionResult
        ' An empty model state counts as misuse and throws, instead of sending a 400 with no
        ' errors.
        If value.Count = 0 Then Throw New Exception("Uso indevido do BadRequest quando esse não encontrou nenhum erro de validação.")
        Dim response As New HttpResponseMessage(HttpStatusCode.BadRequest)
        response.Headers.Date = DateTime.Now

        Dim err As New List(Of ResponseHandler)
        ' Flattens every key's errors into one list, each tagged with the key it belongs to.
        For Each errs As List(Of ResponseHandler) In value.Select(Function(x) ObterListaResponse(x.Value.Errors, x.Key)).ToList()
            err.AddRange(errs)
        Next

        ' When any error is a plain validation message, only those are returned and the
        ' exception-based ones are dropped. Example: a message error on "cpf" and a conversion
        ' exception on "data" give a one-item array for "cpf"; if there are only exceptions, all
        ' of them are kept.
        If err.Exists(Function(x) x.IsFluentAPI) Then
            err = err.FindAll(Function(x) x.IsFluentAPI)
        End If

        response.Content = New StringContent(Newtonsoft.Json.JsonConvert.SerializeObject(err), Encoding.UTF8, "application/json")
        Return New ResponseHandler.ActionResult(response)
    End Function

    Private Shared Function ObterListaResponse(errors As ModelErrorCollection, key As String) As List(Of ResponseHandler)
        Return errors.Select(Function(y) New ResponseHandler() With {
            .IsFluentAPI = y.Exception Is Nothing,
            .Detalhe = key,
            .Mensagem = RetornaMensagemResponse(y),
            .Descricao = "Ocorreu um erro ao processar sua requisição."}).ToList()
    End Function

    Private Shared Function RetornaMensagemResponse(ByRef erro As System.Web.Http.ModelBinding.ModelError)
        Dim mensagem As Object

        ' Uses the validation text when there is no exception, otherwise the exception's message.
        If erro.Exception Is Nothing Then

            mensagem = erro.ErrorMessage

        Else

            mensagem = erro.Exception.Message

        End If

        Return mensagem

    End Function
#End Region

#Region "Erros Internos"
    Public Shared Function ServerError(e As Exception, Optional menssagem As String = "") As ResponseHandler.ActionResult
        ' An empty or Nothing message is replaced by the generic text. The exception is logged,
        ' and its message is returned in Mensagem of a 500 body.
        If menssagem = "" Then menssagem = "Ocorreu um erro ao processar sua requisição."
        CachingHandler.GravarErrorLogging("ServerError: " & e.Message & " " & e.StackTrace)
        Dim err As New ResponseHandler("", e.Message, menssagem)
        Dim response = New HttpResponseMessage(HttpStatusCode.InternalServerError)
        response.Content = New StringContent(Newtonsoft.Json.JsonConvert.SerializeObject(err), Encoding.UTF8, "application/json")
        Return New ResponseHandler.ActionResult(response)
    End Function
#End Region

    ''' <summary>
    ''' Lets a ready-made response be returned as an IHttpActionResult. ExecuteAsync ignores the
    ''' token and hands back the same HttpResponseMessage instance on every call.
    ''' </summary>
    Public Class ActionResult
        Implements System.Web.Http.IHttpActionResult
        Public Sub New(value As HttpResponseMessage)
            Message = value
        End Sub
        Public ReadOnly Property Message As HttpResponseMessage
        Public Function ExecuteAsync(cancellationToken As CancellationToken) As Task(Of HttpResponseMessage) Implements IHttpActionResult.ExecuteAsync
            Return Task.FromResult(Message)
        End Function
    End Class
End Class
