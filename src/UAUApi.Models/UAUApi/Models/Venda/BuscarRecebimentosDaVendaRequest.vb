' Request keyed by empresa, obra and venda, each marked Required, plus one optional Boolean flag.
Namespace UAUApi.Models.Venda
Public Class BuscarRecebimentosDaVendaRequest

    <System.ComponentModel.DataAnnotations.Required>
    Public Property empresa As Short
    <System.ComponentModel.DataAnnotations.Required>
    Public Property obra As String
    <System.ComponentModel.DataAnnotations.Required>
    Public Property venda As Integer
    ''' <summary>
    ''' This flag is not Required, so it stays False when absent.
    ''' </summary>
    Public Property parcelasnao_conciliadas As Boolean

End Class
End Namespace
