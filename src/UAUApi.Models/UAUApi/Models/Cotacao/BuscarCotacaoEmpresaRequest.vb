' Settable data holder for two Integers; both default to 0 when unset.
Namespace UAUApi.Models.Cotacao
Public Class BuscarCotacaoEmpresaRequest
    Public Property empresa As Integer
    Public Property num_cot As Integer
End Class
End Namespace
