' Collects details of one web request into a per-request record, then compresses it and holds it
' in a batch in the shared cache until a full batch is sent to a remote logging web service.
' LoggingController creates or fetches the record kept in the current HttpContext, callers fill in
' its properties, and QueueLog serializes it to JSON, compresses it and adds the bytes to the
' cached batch under a lock. When the batch reaches its size limit, it goes to a separate thread
' that compresses the whole list and uploads it asynchronously, and the cached batch is removed.
Imports System.Web

Imports Newtonsoft.Json
Imports Talledex.UAU.Comp
Imports UAUApi.br.com.uau.atualizacaoautomatica
Public Class LoggingHandler
    Private Const SESSION_LOG As String = "SESSION_LOG"
    ''' <summary>
    ''' Batch size: QueueLog sends the cached list once it holds this many entries.
    ''' </summary>
    Private Const QUANT_LOG As Integer = 100

    Private Shared ReadOnly cacheLock As New Object()

    ''' <summary>
    ''' Marks test-database requests. It is left out of the JSON, and QueueLog skips these requests
    ''' entirely.
    ''' </summary>
    <JsonIgnore()>
    Public Property wsBancoTeste As Boolean

    Public Property wsCliente As String

    Public Property wsNome As String

    Public Property wsMetodo As String

    Public Property wsParametros As String

    Public Property wsTempoRequisicao As String

    Public Property wsErroMensagem As String

    Public Property wsErroStackTrace As String

    Public Property wsDataHoraRequisicao As String

    Public Property ipCliente As String

    Public Property codDesenvolvedor As String

    Public Property VersaoUauApi As String

    ''' <summary>
    ''' Private so the record can only be obtained through LoggingController, which keeps one
    ''' instance per request.
    ''' </summary>
    Private Sub New()

    End Sub

    Public Shared Function LoggingController() As LoggingHandler
        Dim logging As LoggingHandler
        Try

            If HttpContext.Current Is Nothing Then
                Return Nothing
            End If

            If HttpContext.Current.Items Is Nothing Then
                HttpContext.Current.Items.Add(SESSION_LOG, "")
            End If

            ' The first call in a request stores a new record in the request's Items, and later
            ' calls in that request get the same instance back. So properties set anywhere during
            ' the request end up in one log entry.
            If HttpContext.Current.Items(SESSION_LOG) Is Nothing Then

                logging = New LoggingHandler()

                HttpContext.Current.Items(SESSION_LOG) = logging

            Else

                logging = DirectCast(HttpContext.Current.Items(SESSION_LOG), LoggingHandler)

            End If

            Return logging

        Catch ex As Exception
            CachingHandler.GravarErrorLogging("LoggingController: " & ex.Message & " " & ex.StackTrace)
            Return Nothing
        End Try
    End Function

    Public Shared Sub EnviarLog(logs As List(Of Object))
        EnvioLogs.EnviarLogs(logs)
    End Sub

    Public Shared Sub QueueLog()
        Try

            Dim logging As LoggingHandler = LoggingController()

            'Se o teste do banco estiver real, não deve ser armazenado nos logs somente no cache de teste.
            '''''''Caso esteja ativo o log em cache para testes, lá será armazenado os dados da requisição da API.'''''
            If logging.wsBancoTeste Then Exit Sub

            Dim cp As New Compactador
            Dim valorByte() As Byte

            'Quantidade total de requisições armazenas em memória antes de enviar para a fila.
            Dim key As String = "LOGGINGWS"
            ' Expiry in minutes, as AddCache reads it: 43200 / 60 / 24 = 30 days that an
            ' incomplete batch may stay cached.
            Dim time As Double = 43200

            ' The quoted slashes keep a literal '/' whatever date separator the current culture
            ' uses.
            logging.wsDataHoraRequisicao = Now.ToString("dd'/'MM'/'yyyy HH:mm:ss")
            logging.VersaoUauApi = Versao()

            Dim content = JsonConvert.SerializeObject(logging)
            valorByte = cp.CompactarConteudoString(content, Nothing)

            '------Efetua o cache----------------
            SyncLock cacheLock
            ' The lock makes the read, copy, add and store one step, so two requests cannot both
            ' read the same batch and lose each other's entry.
            Dim cache As New CachingHandler
            Dim listCache As New List(Of Object)
            listCache = cache.GetCache(key)

            If listCache Is Nothing Then
                listCache = New List(Of Object)
            Else
                listCache = New List(Of Object)(listCache)
            End If

            listCache.Add(valorByte)

            ' Example: with 99 entries cached, the next call makes 100, so all 100 are sent and
            ' the key is removed; the call after that starts a new list.
            If listCache.Count >= QUANT_LOG Then

                GerLogApi.Get.Data = listCache
                EnviarLog(GerLogApi.Get.Data)
                cache.RemoveCache(key)

            Else

                cache.AddCache(listCache, key, time)

            End If
            End SyncLock
            '--------------------------------------

        Catch ex As Exception
            CachingHandler.GravarErrorLogging("QueueLog: " & ex.Message & " " & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the asynchronous upload finishes. On failure it calls GravarLogUsoApi on
    ''' GerLogApi.Get and records the error; in every case it disposes GerLogApi.Get.
    ''' </summary>
    Private Shared Sub GravarLogWebserviceCallBack(sender As Object, e As AtualizarLogUsoApiBufferComRetornoCompletedEventArgs)
        If Not e.Error Is Nothing Then
            GerLogApi.Get.GravarLogUsoApi()
            CachingHandler.GravarErrorLogging("GravarLogWebserviceCallBack: " & e.Error.Message)
        End If

        GerLogApi.Get.Dispose()
    End Sub

    Private Shared Function Versao() As String
        ' Gives the file version of the running assembly, which is stamped into each entry.
        Return FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion
    End Function

    Private Class EnvioLogs

        Private Sub New()

        End Sub

        Public Shared Sub EnviarLogs(logs As List(Of Object))
            Dim envio As New EnvioLogs
            ' Uploading on its own thread lets QueueLog return without waiting for the web
            ' service.
            Dim th As New Threading.Thread(AddressOf envio.Enviar)
            th.Start(logs)
        End Sub

        Private Sub Enviar(log As List(Of Object))
            Dim atualizadorDadosUauLink As New wsAtualizadorDadosUauLink
            ' The base address comes from the UrlWebServicesSite app setting, or from the fixed
            ' address when that setting is absent; the service file name is added to either one.
            atualizadorDadosUauLink.Url = If(System.Configuration.ConfigurationManager.AppSettings("UrlWebServicesSite"), "http://logs.example/Webservices/") & "wsAtualizadorDadosUauLink.asmx"

            Dim comp As New Talledex.UAU.Comp.Compactador
            ' The whole batch, already a list of separately compressed entries, is compressed
            ' again as one object before it is sent.
            Dim logValue = comp.CompactarObject(log)
            AddHandler atualizadorDadosUauLink.AtualizarLogUsoApiBufferComRetornoCompleted, AddressOf GravarLogWebserviceCallBack

            atualizadorDadosUauLink.AtualizarLogUsoApiBufferComRetornoAsync(logValue)
        End Sub
    End Class

    Public Structure Parametros
        Public nome As String
        Public valor As String
    End Structure
End Class
