' Holds a solicitation number and a user string, with no behavior, and is hidden from COM.
Namespace IntegracaoMobileAPI.CaixaDeObra.DTOs

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class RecusaAprovacaoCaixaObraDTO
        Public Property Num_SolCx As Integer
        Public Property Usuario_ApCx As String
    End Class
End Namespace
