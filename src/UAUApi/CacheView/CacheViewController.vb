' Exposes diagnostic endpoints over cached log entries and an API usage log table. The two cache
' actions read a list from a new CachingHandler by a fixed key. The table actions go through
' GerLogApi, and the value action decompresses each stored entry to text.
Imports System.Web.Http
Imports Talledex.UAU.Comp

Namespace CacheView

    <RoutePrefix("api/v{version:apiVersion}/CacheView")>
    Public Class CacheViewController
        Inherits ApiController

        <Route("ViewErrorLog")>
        Public Function ViewErrorLog() As IHttpActionResult
            Try
                ' The error log and the general log below differ only in this cache key.
                Dim chaveCache As String = "ERRORWS"
                Dim cacheHandler As New CachingHandler
                Dim itens As List(Of Object) = cacheHandler.GetCache(chaveCache)
                Return Ok(itens)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ViewLog")>
        Public Function ViewLog() As IHttpActionResult
            Try
                Dim chaveCache As String = "LOGGINGWS"
                Dim cacheHandler As New CachingHandler
                Dim itens As List(Of Object) = cacheHandler.GetCache(chaveCache)
                Return Ok(itens)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' AllowAnonymous makes this action skip authorization filters, so unauthenticated callers
        ''' can read the log count.
        ''' </summary>
        <AllowAnonymous>
        <Route("ViewTableLogCount")>
        Public Function ViewTableLogCount() As IHttpActionResult
            Try
                Dim gerLog As New GerLogApi
                Return Ok(gerLog.QuantidadeLogUsoApi())
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ViewTableLogValue")>
        Public Function ViewTableLogValue() As IHttpActionResult
            Try
                Dim gerLog As New GerLogApi
                Dim compactador As New Compactador
                ' ConsultarLogUsoApi must run before Data is read, since Data is the list this
                ' loop walks.
                gerLog.ConsultarLogUsoApi()
                Dim logs As New List(Of String)

                For Each item As Object In CType(gerLog.Data, List(Of Object))
                    ' Each item must be a byte array; any other type throws InvalidCastException,
                    ' which the Catch returns as ServerError.
                    logs.Add(compactador.DescompactarConteudoString(CType(item, Byte())))
                Next

                Return Ok(logs)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

    End Class
End Namespace
