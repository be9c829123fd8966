' Prepares a SOAP client proxy for the EFD-Reinf web service. It sets SOAP 1.1, UTF-8 requests,
' the caller's client certificate and default credentials with pre-authentication, then takes the
' endpoint from the communication type. The class has only shared members and a private
' constructor, so outside code cannot create an instance of it.
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Web.Services.Protocols

Imports Talledex.UAU.Fiscal.EFDREINF.Enumeradores

Imports Comunicacao = Talledex.UAU.Fiscal.EFDREINF.Comunicacao

Namespace EFDREINF.Util
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ConfiguracaoWebService

        Private Sub New()
        End Sub

        Public Shared Sub ConfiguraWebService(ByRef WsSolicitado As SoapHttpClientProtocol, tpAmb As Integer, tipoComunicacao As TipoComunicacao, CertificadoDigital As X509Certificate2)

            WsSolicitado.SoapVersion = SoapProtocolVersion.Soap11 'Soap 1.1
            ' Adds to the proxy's certificate collection, so calling this twice on the same proxy
            ' adds the certificate twice.
            WsSolicitado.ClientCertificates.Add(CertificadoDigital)
            WsSolicitado.RequestEncoding = Encoding.UTF8
            WsSolicitado.UseDefaultCredentials = True
            WsSolicitado.PreAuthenticate = True

            ' The URL is chosen by tipoComunicacao alone.
            WsSolicitado.Url = UrlHomologacao(tipoComunicacao)

        End Sub

        ''' <summary>
        ''' Only envioLoteEventos maps to an address, the pre-production reception endpoint;
        ''' consultaLote returns the same empty result as every other type.
        ''' </summary>
        Private Shared Function UrlHomologacao(Servico As TipoComunicacao) As String

            Select Case Servico

                Case TipoComunicacao.envioLoteEventos
                    Return "https://preprodefdreinf.receita.fazenda.gov.br/RecepcaoLotReinf.svc?singleWSDL"

                Case TipoComunicacao.consultaLote

                    Return ""

                Case Else
                    Return ""

            End Select

        End Function
    End Class
End Namespace
