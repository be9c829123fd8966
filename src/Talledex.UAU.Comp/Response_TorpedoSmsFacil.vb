''' <summary>
''' Holds a status and a response text as two settable string properties, with no behavior of its
''' own.
''' </summary>
Public Class Response_TorpedoSmsFacil

    Public Property status As String
    Public Property resposta As String

End Class
