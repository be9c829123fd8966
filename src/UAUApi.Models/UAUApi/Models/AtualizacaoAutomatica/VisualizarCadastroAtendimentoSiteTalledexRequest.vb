' Request record carrying a single login string, with no logic.
Namespace UAUApi.Models.AtualizacaoAutomatica
Public Class VisualizarCadastroAtendimentoSiteTalledexRequest

    Public Property login As String

End Class
End Namespace
