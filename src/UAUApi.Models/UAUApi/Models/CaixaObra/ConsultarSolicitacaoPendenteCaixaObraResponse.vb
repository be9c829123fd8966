' All eight properties are Strings, so Saldo, Valor and DataSolicitacao hold text and must be
' parsed before summing, comparing or sorting them by value or date.
Namespace UAUApi.Models.CaixaObra
Public Class ConsultarSolicitacaoPendenteCaixaObraResponse
    Public Property CodEmpresa As String
    Public Property CodObra As String
    Public Property CodSolicitacao As String
    Public Property Saldo As String
    Public Property Insumo As String
    Public Property Valor As String
    Public Property DataSolicitacao As String
    Public Property Observacao As String
End Class
End Namespace
