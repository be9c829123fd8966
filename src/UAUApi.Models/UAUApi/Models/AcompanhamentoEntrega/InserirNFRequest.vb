' Carries empresa, obra and processo as strings plus chaven_fe and arquivoxm_l text values.
Namespace UAUApi.Models.AcompanhamentoEntrega
Public Class InserirNFRequest
    Public Property empresa As String
    Public Property obra As String
    Public Property processo As String
    Public Property chaven_fe As String
    Public Property arquivoxm_l As String
End Class
End Namespace
