' Code/description rows, each with its own Total, and a wrapper holding one page of them with its
' page number and page count.
Namespace IntegracaoMobileAPI.PedidoCompra.DTOs
    Public Class CodigoDescricaoDTO
        Public Property Codigo As String
        Public Property Descricao As String
        Public Property codNum As String

        Public Property Total As Integer
    End Class


    Public Class CodigoDescricaoPaginadaDTO
        Public Property Lista As List(Of CodigoDescricaoDTO)
        Public Property Page As Integer
        Public Property TotalPage As Integer
    End Class
End Namespace
