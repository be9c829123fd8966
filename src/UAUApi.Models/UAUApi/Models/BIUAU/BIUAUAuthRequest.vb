' Holds a username and password pair for a BIUAU authentication request.
Namespace UAUApi.Models.BIUAU
Public Class BIUAUAuthRequest
    Public Property username As String
    Public Property password As String
End Class
End Namespace
