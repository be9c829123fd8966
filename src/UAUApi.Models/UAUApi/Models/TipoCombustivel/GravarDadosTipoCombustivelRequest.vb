' Request payload wrapping a whole TipoCombustivel object together with the usuario_logado string.
Imports System.ComponentModel.DataAnnotations
Namespace UAUApi.Models.TipoCombustivel
Public Class GravarDadosTipoCombustivelRequest
    Public Property infotipo_comb As TipoCombustivel
    Public Property usuario_logado As String
End Class
End Namespace
