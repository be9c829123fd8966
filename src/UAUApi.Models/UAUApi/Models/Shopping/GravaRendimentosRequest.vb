Namespace UAUApi.Models.Shopping
Public Class GravaRendimentosRequest
    Public Property dia As Date
    Public Property lojista As Boolean
    Public Property empresa As Integer
    Public Property obra As String
    ''' <summary>
    ''' Requer a empresa, obra e venda para ser informado
    ''' </summary>
    Public Property venda As Integer
    ''' <summary>
    ''' valor_lancamento is a Double, so amounts are binary floating point, not Decimal.
    ''' </summary>
    Public Property valor_lancamento As Double
    Public Property usuario As String
    Public Property tipo_usuario As Byte
End Class
End Namespace
