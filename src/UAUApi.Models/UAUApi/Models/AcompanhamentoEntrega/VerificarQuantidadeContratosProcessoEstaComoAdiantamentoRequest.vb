' Identifies a process by Int16 empresa, string obra and integer numero_processo.
Namespace UAUApi.Models.AcompanhamentoEntrega
Public Class VerificarQuantidadeContratosProcessoEstaComoAdiantamentoRequest
    Public Property empresa As Int16
    Public Property obra As String
    Public Property numero_processo As Integer
End Class
End Namespace
