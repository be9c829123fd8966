' Item row returned by GetItensContrato; every column, including quantity, unit price and totals,
' is carried as a String, and the type is hidden from COM.
Imports System.Runtime.InteropServices

Namespace IntegracaoMobileAPI.ContratoMaterialServico.DTOs

  <ComVisible(False)>
  Public Class GetItensContratoDTO
    Public Property Empresa_itens As String
    Public Property Obra_cont As String
    Public Property Contrato_itens As String
    Public Property Serv_itens As String
    Public Property Descr_itens As String
    Public Property Item_itens As String
    Public Property Unid_itens As String
    Public Property Qtde_itens As String
    Public Property Preco_itens As String
    Public Property Valor_Total As String
    Public Property Total_Real As String
    Public Property TipoServMat_Itens As String
  End Class

End Namespace
