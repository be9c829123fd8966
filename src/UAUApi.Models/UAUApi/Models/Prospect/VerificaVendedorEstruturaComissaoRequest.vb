' Request holding an integer empresa, an obra string and an integer cod_pes.
Namespace UAUApi.Models.Prospect
Public Class VerificaVendedorEstruturaComissaoRequest
    Public Property empresa As Integer
    Public Property obra As String
    Public Property cod_pes As Integer
End Class
End Namespace
