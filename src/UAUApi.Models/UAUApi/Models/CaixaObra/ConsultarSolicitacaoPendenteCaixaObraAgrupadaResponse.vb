' All six properties are Strings, so ValorTot and QntSolicitacoesPendentes hold text and must be
' parsed before any arithmetic or numeric comparison.
Namespace UAUApi.Models.CaixaObra
Public Class ConsultarSolicitacaoPendenteCaixaObraAgrupadaResponse
    Public Property CodEmpresa As String
    Public Property CodObra As String
    Public Property DescEmpresa As String
    Public Property DescObra As String
    Public Property ValorTot As String
    Public Property QntSolicitacoesPendentes As String
End Class
End Namespace
