' Request body with a slip type, a bank and a reference number for automatic recording.
Namespace UAUApi.Models.Atendimento
Public Class GravarAtendimentoAutoRequest
    Public Property tipo_bol As Byte
    Public Property banco As String
    Public Property seu_numero As String
End Class
End Namespace
