''' <summary>
''' Information from the running system. GetGuid gives a new GUID, which callers strip of its hyphens
''' to name temporary tables and imports.
''' </summary>
Public Class SystemInformation

    Public Function GetGuid() As String
        Return Guid.NewGuid().ToString()
    End Function

End Class
