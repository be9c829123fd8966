' Request naming a company by Int32 code and a configuration key to read.
Option Strict On
Option Explicit On


Namespace UAUApi.Models.ConfigGerais
    Public Class RetornarConfiguracaoEmpresaRequest
        Public Property empresa() As Int32
        Public Property configuracao() As String
    End Class
End Namespace
