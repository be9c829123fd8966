' Plain request identifying one sale by integer company, project code and text sale number.
Namespace UAUApi.Models.CessaoDireito
Public Class SolicitacaoCessaoDireitoDetalhadoRequest
    Public Property Empresa As Integer
    Public Property Obra As String
    Public Property numeroVenda As String
End Class
End Namespace
