' Result shape holding message text, warning text and an array of BoletoGerado entries.
Namespace UAUApi.Models.Venda
Public Class ParcelasBoletoRetorno

    Public Property Mensagens As String

    Public Property Advertencias As String

    Public Property BoletosGerados As BoletoGerado()

End Class
End Namespace
