' Adds nothing to smlDTO and only gives the inherited shape a COM-hidden name.
Imports System.Runtime.InteropServices

Namespace IntegracaoMobileAPI.Cotacao.DTOs
  <ComVisible(False)>
  Public Class SimulacaoMobDTO
    Inherits smlDTO

  End Class
End Namespace
