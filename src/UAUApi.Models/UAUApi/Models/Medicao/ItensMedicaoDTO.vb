' Flat transfer shape whose every field, including quantity, unit price and total, is held as
' String, so no numeric format is enforced here.
Namespace UAUApi.Models.Medicao
    Public Class ItensMedicaoDTO
        Public Property Serv_itens As String
        Public Property Descr_itens As String
        Public Property TipoServMat_Itens As String
        Public Property Qtde_Item As String
        Public Property PrecoUnit_Item As String
        Public Property Valor_Total As String

    End Class
End Namespace
