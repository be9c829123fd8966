' Request for writing a general setting. The empty parentheses are an empty parameter list, so
' each property is one String.
Option Strict On
Option Explicit On


Namespace UAUApi.Models.ConfigGerais
    Public Class GravarConfigGeralRequest
        Public Property strItem() As String
        Public Property strConfiguracao() As String
        Public Property strValor() As String
    End Class
End Namespace
