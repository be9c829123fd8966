' Plain request carrying a combined EmpObra key, an approving user and a text sale number.
Namespace UAUApi.Models.CessaoDireito
Public Class SolicitacaoCessaoDireitoAgrupadaRequest
    Public Property EmpObra As String
    Public Property usuarioAprovacao As String
    Public Property numeroVenda As String
End Class
End Namespace
