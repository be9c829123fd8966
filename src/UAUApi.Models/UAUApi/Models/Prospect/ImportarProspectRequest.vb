' Request with a single required xml string.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Prospect
Public Class ImportarProspectRequest

    ''' <summary>
    ''' By default, the DataAnnotations Required attribute rejects an xml value that is null, empty
    ''' or only whitespace.
    ''' </summary>
    <Required>
    Public Property xml As String

End Class
End Namespace
