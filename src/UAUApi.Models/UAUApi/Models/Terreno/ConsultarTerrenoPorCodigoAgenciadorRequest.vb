' Request payload holding one integer codigo_agenciador; an unset value defaults to zero.
Namespace UAUApi.Models.Terreno
Public Class ConsultarTerrenoPorCodigoAgenciadorRequest
    Public Property codigo_agenciador As Integer
End Class
End Namespace
