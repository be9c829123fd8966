' Name-search input, narrowed by an EnumTipoPessoa value in tipo_pessoa.
Namespace UAUApi.Models.Pessoas
Public Class ConsultarPessoasPorNomeRequest
    Public Property nome As String
    Public Property tipo_pessoa As EnumTipoPessoa
End Class
End Namespace
