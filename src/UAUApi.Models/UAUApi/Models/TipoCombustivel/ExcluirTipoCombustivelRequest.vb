' Request payload pairing a codigotipo_comb key with the usuario_logado string.
Imports System.ComponentModel.DataAnnotations
Namespace UAUApi.Models.TipoCombustivel
Public Class ExcluirTipoCombustivelRequest
    Public Property codigotipo_comb As String
    Public Property usuario_logado As String
End Class
End Namespace
