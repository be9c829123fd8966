' Carries empresa, obra and processo, all three typed as strings.
Namespace UAUApi.Models.AcompanhamentoEntrega
Public Class VerificarSeExisteNotaFiscalRequest
    Public Property empresa As String
    Public Property obra As String
    Public Property processo As String
End Class
End Namespace
