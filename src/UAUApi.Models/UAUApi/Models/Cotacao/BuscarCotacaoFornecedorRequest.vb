' Settable data holder for two Integers, each 0 when left unset.
Namespace UAUApi.Models.Cotacao
Public Class BuscarCotacaoFornecedorRequest
    Public Property cod_forn As Integer
    Public Property status As Integer
End Class
End Namespace
