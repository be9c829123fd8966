' Wraps a single UsuarioPendenteUauWeb record to be saved.
Imports UAU.ContratosVendas.AppServices

Namespace UAUApi.Models.Pessoas
Public Class GravarUsuarioPendenteUauWebRequest

    Public Property info As UsuarioPendenteUauWeb

End Class
End Namespace
