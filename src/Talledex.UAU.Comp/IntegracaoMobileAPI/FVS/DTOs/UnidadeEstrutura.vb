' Plain holder of three strings, Produto, Personificacao and Sequencia, with no logic.
Namespace IntegracaoMobileAPI.FVS.DTOs
    Public Class UnidadeEstrutura

        Public Property Produto As String
        Public Property Personificacao As String
        Public Property Sequencia As String

    End Class
End Namespace
