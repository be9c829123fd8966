Imports System.Runtime.CompilerServices

''' <summary>
''' Helpers for the lists the business classes build.
''' </summary>
Public Module ListExtensions

    ''' <summary>
    ''' Adds item only when the list does not hold it yet (List.Contains, so by Equals).
    ''' </summary>
    <Extension()>
    Public Sub AddIfNotExists(Of T)(ByVal lista As List(Of T), ByVal item As T)
        If Not lista.Contains(item) Then lista.Add(item)
    End Sub

End Module
