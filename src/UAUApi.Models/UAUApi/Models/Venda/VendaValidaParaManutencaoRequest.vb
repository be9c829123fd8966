' Holds empresa, obra, venda and usr_logado tagged Required, plus an untagged, optional
' mensagem_securitizacao string.
Imports System.ComponentModel.DataAnnotations 

Namespace UAUApi.Models.Venda
Public Class VendaValidaParaManutencaoRequest
    <Required>  Public Property empresa As Short
    <Required>  Public Property obra As String
    <Required>  Public Property venda As Integer
    <Required>  Public Property usr_logado As String
    Public Property mensagem_securitizacao As String
End Class
End Namespace
