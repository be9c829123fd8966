' Input pairing a client code with the new password to set.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Pessoas
Public Class AlterarSenhaClienteRequest

    <Required>
    Public Property codigo_cliente As Integer

    <Required>
    Public Property senha As String

End Class
End Namespace
