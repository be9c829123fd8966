Namespace UAUApi.Models.CaixaObra
''' <summary>
''' CodigoObra is a String while CodigoEmpresa and Fornecedor are Integers that read 0 until set.
''' </summary>
Public Class RetornaSaldoTotalRequest
    Public Property CodigoEmpresa As Integer
    Public Property CodigoObra As String
    Public Property Fornecedor As Integer
End Class
End Namespace
