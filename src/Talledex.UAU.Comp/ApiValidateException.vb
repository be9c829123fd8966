' Exception that carries an HTTP status code along with its message, and defaults to BadRequest
' when it is built from a message alone.
Imports System.Net

Public Class ApiValidateException
    Inherits Exception

    Private _StatusCode As HttpStatusCode

    Sub New(Message As String)
        MyBase.New(Message)
        _StatusCode = HttpStatusCode.BadRequest
    End Sub

    Sub New(StatusCode As HttpStatusCode, Message As String)
        MyBase.New(Message)
        _StatusCode = StatusCode
    End Sub

    Public ReadOnly Property StatusCode As HttpStatusCode
        Get
            Return _StatusCode
        End Get
    End Property

End Class
