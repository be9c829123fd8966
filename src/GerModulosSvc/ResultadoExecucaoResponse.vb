''' <summary>
''' Simple success flag and message pair with no behavior.
''' </summary>
Public Class ResultadoExecucaoResponse
    Public Property sucesso() As Boolean
    Public Property mensagem() As String
End Class
