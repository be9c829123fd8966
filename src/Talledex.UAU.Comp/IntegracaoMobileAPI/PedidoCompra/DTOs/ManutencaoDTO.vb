' Rows naming a Manutencao, a Patrimonio and an Insumo, plus a wrapper holding one page of them
' with its page number and page count.
Namespace IntegracaoMobileAPI.PedidoCompra.DTOs
    Public Class ManutencaoDTO
        Public Property Manutencao As String
        Public Property NumPatrimonio As String

        Public Property Patrimonio As String
        Public Property Insumo As String
        Public Property DescInsumo As String
        Public Property Total As Integer
    End Class


    Public Class ManutancaoPaginadaDTO
        ''' <summary>
        ''' Lista has no initializer, so it is Nothing until it is assigned.
        ''' </summary>
        Public Property Lista As List(Of ManutencaoDTO)
        Public Property Page As Integer
        Public Property TotalPage As Integer
    End Class
End Namespace
