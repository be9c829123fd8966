' Holds the inputs of a sales query: a date, person code, user, user type and product code, plus
' two Boolean filter flags and a byte contrato_ativo value.
Namespace UAUApi.Models.Shopping
Public Class BuscaVendasLojistaRequest

    Public Property data As Date
    Public Property codigo_pessoa As Integer
    Public Property tipo_usuario As Integer
    Public Property usuario As String
    Public Property codigo_produto As Integer
    Public Property filtra_pessoa As Boolean
    Public Property filtra_usuario As Boolean
    Public Property contrato_ativo As Byte
End Class
End Namespace
