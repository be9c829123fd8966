' Phone lookup request with d_d_d and telefone as strings, plus a valida_pessoa_prosp flag.
Namespace UAUApi.Models.Prospect
Public Class ConsultarPessoaPorTelefoneRequest
    Public Property d_d_d As String
    Public Property telefone As String
    Public Property valida_pessoa_prosp As Boolean
End Class
End Namespace
