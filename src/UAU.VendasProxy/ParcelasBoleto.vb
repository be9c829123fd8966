''' <summary>
''' Identifies one installment (key fields of the reajuste table) for the discount calculation of
''' CalculoVendas.CalcularDescontoAntecipacaoVenda.
''' </summary>
Public Class ParcelasBoleto
    Public Property Empresa_reaj As Integer
    Public Property Obra_reaj As String
    Public Property NumVenda_reaj As Integer
    Public Property NumParc_reaj As Integer
    Public Property NumParcGer_reaj As Integer
    Public Property Tipo_reaj As String
End Class
