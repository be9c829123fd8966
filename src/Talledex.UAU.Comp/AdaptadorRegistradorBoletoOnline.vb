' Registers a boleto through an online registrar: the boleto is serialized to JSON and sent
' through a lazily built Integracao.RegistradorBoletoOnline, and the error code in the JSON reply
' is mapped to a MensagemRetornoBradesco item. Certificado, SenhaCertificado and UrlWebService
' must be set before the first RegistreBoleto call. That call builds the registrar that
' TraduzirDTOBoletoEnviado later reads the signature from.
Imports Talledex.UAU.Comp.Integracao.Interfaces
Imports Talledex.UAU.Comp.DTOs.Interfaces
Imports Newtonsoft.Json

Public Class AdaptadorRegistradorBoletoOnline
    Implements IAdaptadorRegistradorBoletoOnline

    ''' <summary>
    ''' Built on the first RegistreBoleto call and reused afterwards, so changing Certificado,
    ''' SenhaCertificado or UrlWebService later has no effect on it.
    ''' </summary>
    Private _registrador As Integracao.RegistradorBoletoOnline
    Private _Certificado As String
    Private _SenhaCertificado As String
    Private _UrlWebService As String
    Private _assinaturaBoletoEnviado As String

    Public Property Certificado As String Implements IAdaptadorRegistradorBoletoOnline.Certificado
        Get
            Return _Certificado
        End Get
        Set(value As String)
            _Certificado = value
        End Set
    End Property

    Public Property SenhaCertificado As String Implements IAdaptadorRegistradorBoletoOnline.SenhaCertificado
        Get
            Return _SenhaCertificado
        End Get
        Set(value As String)
            _SenhaCertificado = value
        End Set
    End Property

    Public Property UrlWebService As String Implements IAdaptadorRegistradorBoletoOnline.UrlWebService
        Get
            Return _UrlWebService
        End Get
        Set(value As String)
            _UrlWebService = value
        End Set
    End Property

    Public Function RegistreBoleto(boleto As IDTOBoletoEnvioBradesco) As EnumeradoresRetornoWeb.MensagemRetornoBradesco Implements IAdaptadorRegistradorBoletoOnline.RegistreBoleto
        Try
            If (IsNothing(_registrador)) Then
                _registrador = New Integracao.RegistradorBoletoOnline(Certificado, SenhaCertificado, UrlWebService)
            End If

            Dim resposta = _registrador.RegistrarBoletoCompleto(JsonConvert.SerializeObject(boleto))

            ' Keeps the text from the last "{" to the first "}" of the reply. For xx{"cdErro":0}yy
            ' the first Remove leaves xx{"cdErro":0}, and removing the two leading characters
            ' leaves {"cdErro":0}, whose cdErro becomes the enumerator item.
            Return EnumeradoresSeguro.EnumeradorSeguroAbstrato(Of EnumeradoresRetornoWeb.MensagemRetornoBradesco).ObtenhaItem(Convert.ToInt32(DirectCast(JsonConvert.DeserializeObject(Of DTOs.DTOBoletoRespostaBradesco)(
                                    resposta.Remove(resposta.IndexOf("}") + 1).ToString().Remove(0, resposta.LastIndexOf("{"))), IDTOBoletoRespostaBradesco).cdErro))
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function TraduzirDTOBoletoEnviado(boleto As IDTOBoletoEnvioBradesco) As String Implements IAdaptadorRegistradorBoletoOnline.TraduzirDTOBoletoEnviado
        Try
            ' Reads the signature from the registrar created by RegistreBoleto, so this must run
            ' after a RegistreBoleto call; the result is the JSON, a space, a newline, a space and
            ' the signature.
            Return String.Format("{0} {1} {2}", JsonConvert.SerializeObject(boleto), vbNewLine, _registrador.AssinaturaBoleto)
        Catch ex As Exception

            Throw
        End Try
    End Function

    Public Property AssinaturaBoletoEnviado As String Implements IAdaptadorRegistradorBoletoOnline.AssinaturaBoletoEnviado
        Get
            Return _assinaturaBoletoEnviado
        End Get
        Set(value As String)
            _assinaturaBoletoEnviado = value
        End Set
    End Property
End Class
