' Contract for online boleto registration: set Certificado, SenhaCertificado and UrlWebService,
' then RegistreBoleto returns a MensagemRetornoBradesco; TraduzirDTOBoletoEnviado renders a
' request as a String.
Imports Talledex.UAU.Comp.EnumeradoresRetornoWeb
Imports Talledex.UAU.Comp.DTOs.Interfaces

Namespace Integracao.Interfaces
Public Interface IAdaptadorRegistradorBoletoOnline

    Property Certificado() As String
    Property SenhaCertificado() As String
    Property UrlWebService() As String
    Function RegistreBoleto(ByVal boleto As IDTOBoletoEnvioBradesco) As EnumeradoresRetornoWeb.MensagemRetornoBradesco

    Property AssinaturaBoletoEnviado() As String

    Function TraduzirDTOBoletoEnviado(ByVal boleto As IDTOBoletoEnvioBradesco) As String

End Interface
End Namespace
