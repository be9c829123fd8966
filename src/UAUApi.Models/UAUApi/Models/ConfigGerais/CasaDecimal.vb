' Holds decimal-place counts for quantity, price and total, plus a message; a new instance starts
' at 0, 0, 2 and an empty message.
Option Explicit On

Namespace UAUApi.Models.ConfigGerais
Public Class CasaDecimal
    Public Property Qtde As Byte
    Public Property Preco As Byte
    Public Property Total As Byte
    Public Property Mensagem As String

    Public Sub New()
        Qtde = 0
        Preco = 0
        Total = 2
        Mensagem = String.Empty
    End Sub
End Class
End Namespace
