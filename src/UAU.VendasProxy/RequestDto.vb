''' <summary>
''' Envelope sent as one JSON line per request, carrying the target model index, the method index
''' and the serialized model as a string.
''' </summary>
Public Class RequestDto
    Public Property modelIndex As Integer
    Public Property methodIndex As Integer
    Public Property parameter As String
End Class
