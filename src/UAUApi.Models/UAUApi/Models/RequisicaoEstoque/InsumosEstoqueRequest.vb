' Carries a paged stock-input query for several company and site pairs; EmpresaObra is also the
' base type of other stock requests, which inherit its Empresa and Obra.
Namespace UAUApi.Models.RequisicaoEstoque
    Public Class InsumosEstoqueRequest
        Public Property EmpresaObras As List(Of EmpresaObra)
        Public Property Insumo As String
        Public Property Categoria As String
        Public Property Usuario As String
        Public Property Page As Integer
        Public Property PageSize As Integer
    End Class

    Public Class EmpresaObra
        Public Property Empresa As Integer
        Public Property Obra As String
    End Class
End Namespace
