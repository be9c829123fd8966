' Request body with raw file bytes, a file name, the target atendimento number and the acting
' user.
Namespace UAUApi.Models.Atendimento
Public Class VincularArquivoAoAtendimentoRequest

    Public Property arquivo As Byte()
    Public Property nome_arquivo As String
    Public Property num_atendimento As Integer
    Public Property usuario As String

End Class
End Namespace
