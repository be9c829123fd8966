' Carries one seller's code, name and CPF as plain, unvalidated properties.
Namespace UAUApi.Models.Comissao

    Public Class ConsultaVendedor

        Public Property codigoVendedor As Integer
        Public Property nomeVendedor As String
        Public Property cpf As String

    End Class

End Namespace
