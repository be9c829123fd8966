' Request payload with codigotipo_comb and usuario_logado strings, the same shape as
' ExcluirTipoCombustivelRequest.
Namespace UAUApi.Models.TipoCombustivel
Public Class ValidarExclusaoTipoCombustivelRequest
    Public Property codigotipo_comb As String
    Public Property usuario_logado As String
End Class
End Namespace
