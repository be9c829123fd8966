' Extends Venda with one maintenance record's sequence number, TipoManutencao, user and date, plus
' a nullable NumVendaCessao.
Namespace UAUApi.Models.Venda
Public Class HistoricoVenda
    Inherits Venda
    Public Sub New()
    End Sub

    Public Property NumeroHistorico As Short
    Public Property TipoManutencao As TipoManutencao
    Public Property UsuarioManutencao As String
    Public Property DataManutencao As Date
    Public Property NumVendaCessao As Integer?


End Class
End Namespace
