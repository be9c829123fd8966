''' <summary>
''' Exception type carrying either no message or a given message.
''' </summary>
Public Class EventNotImplementedException
    Inherits Exception

    Sub New()
        MyBase.New()
    End Sub

    Sub New(ByVal Message As String)
        MyBase.New(Message)
    End Sub

End Class
