' Wraps a single count, held as a String rather than a number.
Namespace IntegracaoMobileAPI.ProcessoPagamento.DTOs

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ContarProcessosDTO

        Public Property Quantidade As String

    End Class

End Namespace
