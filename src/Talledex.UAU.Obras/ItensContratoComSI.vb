''' <summary>
''' Holds one contract item's figures together with its list of links, one VinculosItemContDetail
''' object per link. Neither class computes anything, so values such as SubTotal and the saldo
''' fields are only what the caller stores.
''' </summary>
Public Class ItensContratoComSI
    Public Property Item As Integer
    Public Property Codigo As String
    Public Property Descricao As String
    Public Property Unid As String
    Public Property Plano As Integer
    Public Property Qtde As Double
    Public Property Preco_Unit As Double
    Public Property Aprovadas As Double
    Public Property Pagas As Double
    Public Property Saldo_reajustado As Double
    Public Property SubTotal As Double

    ''' <summary>
    ''' Starts as Nothing until assigned, so readers must check it before iterating.
    ''' </summary>
    Public Property Vinculos As List(Of VinculosItemContDetail)
End Class

Public Class VinculosItemContDetail
    Public Property ItemPL As String
    Public Property Cod_Servico As String
    Public Property Servico As String
    Public Property Codigo_InsumoPL As String
    Public Property InsumoPL As String
    Public Property Produto As Integer
    Public Property ContratoPL As Integer
    Public Property Total_Vinculado As Double
    Public Property Valor_Aprovado As Double
    Public Property Saldo As Double
    Public Property Saldo_Reajustado As Double

End Class
