Imports Talledex.UAU.BoletoRegistroOnLine.Registros.Interface

''' <summary>
''' COM interface of RegistrarBoletoService (RegistrarBoletoService.vb), with the members it
''' implements for COM callers; and the rest of that class: the list AddBoleto fills.
''' </summary>
Public Interface _RegistrarBoletoService
    Sub AddBoleto(boleto As IBoletoGenerico)
    Function Quantidade() As Integer
    Function ServicoDisponivelAgora(codigoBanco As String, operacao As Integer) As Boolean
    Sub AddInfoAutenticacao(clientId As String, clientSecret As String, urlAutenticacao As String, chaveBanco As String)
    Sub AddInfoAutenticacaoV2(clientId As String, clientSecret As String, certificadoBase64 As String, urlAutenticacao As String)
End Interface

Partial Public Class RegistrarBoletoService
    Private _boletos As List(Of DTOBoletoGenerico)
End Class
