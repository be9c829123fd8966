' Pairs a delivery number with its delivery date, and is hidden from COM.
Imports System.Runtime.InteropServices

Namespace IntegracaoMobileAPI.Cotacao.DTOs

  <ComVisible(False)>
  Public Class ItemDadoEntregaDTO
    Public Property Num_ent As Integer
    Public Property DataEntrega_ent As Date
  End Class

End Namespace
