' Keeps lists of objects in the process-wide in-memory cache under string keys, and keeps its own
' failures as a growing error list in that same cache. Every method catches its exceptions and
' sends them to the error list instead of throwing, so callers only ever see a missing result.
' Anyone changing a list must copy what was fetched, change the copy and store it back, as the
' error logger does under its lock.
Imports System.Runtime.Caching
Public Class CachingHandler
    Dim regra As CacheItemPolicy = Nothing
    Const keyError As String = "ERRORWS"
    Const timeExpireError As Double = 10

    Public Sub AddCache(CacheLog As List(Of Object), key As String, tempoExpiracao As Double)
        Try
            ' A new policy on each call gives each write a fresh absolute expiry, counted in
            ' minutes from now, so setting a key again restarts its clock.
            regra = New CacheItemPolicy
            regra.Priority = CacheItemPriority.Default
            regra.AbsoluteExpiration = DateTimeOffset.Now.AddMinutes(tempoExpiracao)
            cache.Set(key, CacheLog, regra)
        Catch ex As Exception
            GravarErrorLogging("AddCache: " & ex.Message & " " & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Recupera dados do cache a partir da key
    ''' </summary>
    Public Function GetCache(key As String) As List(Of Object)
        Try
            ' Returns Nothing both when the key is absent and when the cached value is not a
            ' List(Of Object).
            Return TryCast(cache.Item(key), List(Of Object))
        Catch ex As Exception
            GravarErrorLogging("GetCache: " & ex.Message & " " & ex.StackTrace)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Remove a informação do cache, se existir
    ''' </summary>
    Public Sub RemoveCache(key As String)
        Try
            If cache.Contains(key) Then
                cache.Remove(key)
            End If
        Catch ex As Exception
            GravarErrorLogging("RemoveCache: " & ex.Message & " " & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Grava o registro de erro.
    ''' </summary>
    Public Shared Sub GravarErrorLogging(erro As String)
        Dim cache As New CachingHandler
        Dim listaErros As New List(Of Object)

        SyncLock errorLock
            listaErros = cache.GetCache(keyError)

            If listaErros Is Nothing Then
                listaErros = New List(Of Object)
            Else
                ' The cached list is copied so the instance held by the cache is never changed in
                ' place. The copy replaces it below, and its 10-minute expiry starts again.
                listaErros = New List(Of Object)(listaErros)
            End If

            listaErros.Add(erro)

            cache.AddCache(listaErros, keyError, timeExpireError)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Shared by every instance, so the throwaway handlers created in the logging methods all read
    ''' and write the same default cache.
    ''' </summary>
    Private Shared cache As ObjectCache = MemoryCache.Default

    Private Shared ReadOnly errorLock As New Object


End Class
