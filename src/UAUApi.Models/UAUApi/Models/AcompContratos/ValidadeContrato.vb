' Pairs a contract validity flag with a message; the parameterless constructor leaves
' ContratoValido False and MensValidacao Nothing, while the other constructor sets both.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.AcompContratos
    Public Class ValidadeContrato
        Public Property ContratoValido As Boolean
        Public Property MensValidacao As String

        Public Sub New()

        End Sub

        Public Sub New(ByVal contrValido As Boolean, ByVal mensagem As String)
            ContratoValido = contrValido
            MensValidacao = mensagem
        End Sub
    End Class
End Namespace
