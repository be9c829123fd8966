' Holds three String keys, each Nothing until set, with no validation or conversion applied to
' them.
Namespace UAUApi.Models.CaixaObra
Public Class ConsultarSolicitacaoCaixaObraPorChavePendentesRequest
    Public Property CodEmpresa As String
    Public Property CodObra As String
    Public Property CodSolicitacao As String
End Class
End Namespace
