' Adds three text groupings, a Double total and an Integer count to everything DVQPorObra carries.
Namespace IntegracaoMobileAPI.ProcessoPagamento.DTOs
    Public Class DVQAgrupado
        Inherits DVQPorObra

        Public Property agrupadoD As String
        Public Property agrupadoV As String
        Public Property agrupadoQ As String
        Public Property total As Double
        Public Property quantidade As Integer
    End Class

End Namespace
