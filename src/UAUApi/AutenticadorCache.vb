' Shared helpers over the process-wide MemoryCache.Default, so all callers read, add and remove
' entries in one common store.
Imports System.Runtime.Caching

Public Class AutenticadorCache

    Public Shared Function GetValue(key As String) As Object
        Return MemoryCache.Default.Get(key)
    End Function

    ''' <summary>
    ''' Returns False and keeps the old entry when the key already exists; a new entry is dropped at
    ''' absExpiration.
    ''' </summary>
    Public Shared Function Add(key As String, value As Object, absExpiration As DateTimeOffset) As Boolean
        Return MemoryCache.Default.Add(key, value, absExpiration)
    End Function

    Public Shared Sub Delete(key As String)
        Dim cache As MemoryCache = MemoryCache.Default
        If cache.Contains(key) Then
            cache.Remove(key)
        End If
    End Sub
End Class
