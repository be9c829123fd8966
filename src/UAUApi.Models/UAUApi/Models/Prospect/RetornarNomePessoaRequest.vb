' Request with a single field, the integer cod_pes, for a name lookup.
Namespace UAUApi.Models.Prospect
Public Class RetornarNomePessoaRequest
    Public Property cod_pes As Integer
End Class
End Namespace
