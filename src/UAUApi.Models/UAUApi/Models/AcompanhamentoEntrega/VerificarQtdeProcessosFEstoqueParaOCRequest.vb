' Carries an Int16 empresa, a string obra and an integer numeroo_c.
Namespace UAUApi.Models.AcompanhamentoEntrega
Public Class VerificarQtdeProcessosFEstoqueParaOCRequest
    Public Property empresa As Int16
    Public Property obra As String
    Public Property numeroo_c As Integer
End Class
End Namespace
