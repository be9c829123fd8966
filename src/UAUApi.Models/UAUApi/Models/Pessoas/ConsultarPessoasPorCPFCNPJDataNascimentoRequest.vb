' Lookup input pairing a cpf_cnpj string with a data_nasc Date.
Namespace UAUApi.Models.Pessoas
Public Class ConsultarPessoasPorCPFCNPJDataNascimentoRequest

    Public Property cpf_cnpj As String
    Public Property data_nasc As Date

End Class
End Namespace
