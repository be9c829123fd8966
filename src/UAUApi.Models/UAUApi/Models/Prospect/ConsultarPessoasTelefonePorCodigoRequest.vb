' Request with a single field, the integer cod_pes, for a phone listing.
Namespace UAUApi.Models.Prospect
Public Class ConsultarPessoasTelefonePorCodigoRequest
    Public Property cod_pes As Integer
End Class
End Namespace
