' Groups three key values, Empresa, Obra and Venda, as public fields.
Namespace UAUApi.Models.Venda

    Public Class ChavesVendas
        Public Empresa As Short
        Public Obra As String
        Public Venda As Integer
    End Class
End Namespace
