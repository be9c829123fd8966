' Holds the OfertaTerreno to save, the logged-in user and a return-message field.
Namespace UAUApi.Models.Terreno
Public Class GravarPropostaDoTerrenoRequest
    Public Property info_proposta As OfertaTerreno
    Public Property usuario_logado As String
    Public Property mensagem_retorno As String
End Class
End Namespace
