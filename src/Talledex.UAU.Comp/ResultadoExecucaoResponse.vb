''' <summary>
''' Plain carrier of a success flag and a message text.
''' </summary>
Public Class ResultadoExecucaoResponse

    Public Property sucesso As Boolean

    Public Property mensagem As String

End Class
