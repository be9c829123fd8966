' Pairs an Integer numerosp_c with the usuario_logado string.
Namespace UAUApi.Models.IntegracaoSPC
Public Class ExcluirSPCSerasaRequest
    Public Property numerosp_c As Integer
    Public Property usuario_logado As String
End Class
End Namespace
