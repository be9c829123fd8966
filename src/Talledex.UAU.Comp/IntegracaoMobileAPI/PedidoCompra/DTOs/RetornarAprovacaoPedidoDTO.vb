' Holds a user and a date, both as unparsed strings.
Namespace IntegracaoMobileAPI.PedidoCompra.DTOs
<System.Runtime.InteropServices.ComVisible(False)>
Public Class RetornarAprovacaoPedidoDTO
    Public Property Usuario As String
    Public Property Data As String

End Class
End Namespace
