' Data holder with no behaviour whose property names keep underscore-suffixed spelling; Mes_cins
' is declared DateTime, which in VB is the same type as Date.
Namespace IntegracaoMobileAPI.Planejamento.DTOs
    Public Class MesPLInsumoDTO
        Public Property Item_cins As String
        Public Property Prod_cins As Integer
        Public Property Contrato_cins As Integer
        Public Property Comp_cins As String
        Public Property Ins_cins As String
        Public Property Mes_cins As DateTime
        Public Property Qdade_si As Double
        Public Property preco_cins As Double
        Public Property CatIns_ins As String
        Public Property Desc_cger As String
    End Class
End Namespace
