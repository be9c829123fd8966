' Request naming an item and a configuration key to read.
Option Strict On
Option Explicit On


Namespace UAUApi.Models.ConfigGerais
    Public Class RetornarConfiguracoesGeraisRequest
        Public Property item() As String
        Public Property configuracao() As String
    End Class
End Namespace
