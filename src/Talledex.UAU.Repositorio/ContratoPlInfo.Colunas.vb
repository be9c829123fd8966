''' <summary>
''' The ContratoPl column names, for the SQL text that the business components write around this
''' record.
''' </summary>
Partial Public Class ContratoPlInfo
    Public Const EmpresaContPl As String = "Empresa_ContPl"
    Public Const CodContContPl As String = "CodCont_ContPl"
    Public Const ObraContPl As String = "Obra_ContPl"
    Public Const InsContPl As String = "Ins_ContPl"
    Public Const ServContPl As String = "Serv_ContPl"
    Public Const ItemContPl As String = "Item_ContPl"
    Public Const ProdutoContPl As String = "Produto_ContPl"
    Public Const ContratoContPl As String = "Contrato_ContPl"
    Public Const ValorVincContPl As String = "ValorVinc_ContPl"
End Class

''' <summary>The ItensContSi column names, for the same SQL text.</summary>
Partial Public Class ItensContSiInfo
    Public Const ItemItSi As String = "Item_ItSi"
    Public Const EmpresaItSi As String = "Empresa_ItSi"
    Public Const ObraItSi As String = "Obra_ItSi"
    Public Const InsItSi As String = "Ins_ItSi"
    Public Const ServItSi As String = "Serv_ItSi"
    Public Const ItemPlItSi As String = "ItemPl_ItSi"
    Public Const ProdutoItSi As String = "Produto_ItSi"
    Public Const ContratoPlItSi As String = "ContratoPl_ItSi"
    Public Const ContratoItSi As String = "Contrato_ItSi"
    Public Const TotalItSi As String = "Total_ItSi"
End Class
