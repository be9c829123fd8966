' Request payload holding one descricao string; an unset value stays Nothing.
Namespace UAUApi.Models.TipoCombustivel
Public Class ConsultarTiposCombustiveisPorDescricaoRequest
    Public Property descricao As String
End Class
End Namespace
