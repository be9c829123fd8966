Imports System.Web.Services.Protocols
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Namespace MDFe.Util

    ''' <summary>
    ''' Shared helper only: the private constructor below keeps it from being created, and each call
    ''' configures the SOAP client it is given.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ConfiguracaoWebService

        Private Sub New()

        End Sub

        ''' <summary>
        ''' Configura o Web Service definindo os certificados digitais a serem utilizados, 
        ''' o endereço web e aspectos de segurança 
        ''' necessários para a conexão com o respectivo web service do SEFAZ.
        ''' </summary>
        ''' <param name="WsSolicitado">Web Service Instanciado</param>
        ''' <param name="tpAmb">Tipo de Ambiente</param>
        ''' <param name="tipoComunicacao">Descobre o serviço a ser acessado</param>
        ''' <param name="certificadoDigital">X509Certificate2 com o certificado válido</param>
        Public Shared Sub ConfiguraWebService(ByRef WsSolicitado As SoapHttpClientProtocol, tpAmb As Integer, tipoComunicacao As Enumeradores.TipoComunicacao, CertificadoDigital As X509Certificate2)
            ''Configurações obrigatórias para comunicação segura.
            WsSolicitado.UseDefaultCredentials = True
            ' Lets later calls reuse the already authenticated connection instead of
            ' authenticating again for each request.
            WsSolicitado.UnsafeAuthenticatedConnectionSharing = True
            WsSolicitado.RequestEncoding = Encoding.UTF8
            WsSolicitado.PreAuthenticate = True
            WsSolicitado.SoapVersion = SoapProtocolVersion.Soap12
            ' ServicePointManager settings apply to the whole process, not just this client, so
            ' every later HTTP call also sends its body without waiting for a 100-Continue reply.
            System.Net.ServicePointManager.Expect100Continue = False
            ' This assignment replaces the protocol set rather than adding to it, so only TLS 1.2
            ' stays enabled for the process.
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12

            ''Descobre qual url será utilizada
            If tpAmb = 1 Then
                ' Only tpAmb = 1 selects production; any other value, including 0, goes to the
                ' test address.
                WsSolicitado.Url = UrlProducao(tipoComunicacao)
            Else
                WsSolicitado.Url = UrlHomologacao(tipoComunicacao)
            End If

            ''Adiciona os certificados digitais a serem utilizados na comunicação
            WsSolicitado.ClientCertificates.Add(CertificadoDigital)
        End Sub

        ''' <summary>
        ''' Retorna a Url de acordo com o serviço - modo Homologação.
        ''' </summary>
        ''' <param name="Servico">Tipo de serviço a ser consultado</param>
        ''' <returns>URL referente ao serviço desejado</returns>        
        Private Shared Function UrlHomologacao(Servico As Enumeradores.TipoComunicacao) As String
            Dim retorno As String
            ' The cases here must match the ones in UrlProducao, so that a service has an address
            ' in both environments.
            Select Case Servico
                Case Enumeradores.TipoComunicacao.Recepcao
                    retorno = "https://mdfe-homologacao.svrs.rs.gov.br/ws/MDFerecepcao/MDFeRecepcao.asmx"

                Case Enumeradores.TipoComunicacao.RetornoRecepcao
                    retorno = "https://mdfe-homologacao.svrs.rs.gov.br/ws/MDFeRetRecepcao/MDFeRetRecepcao.asmx"

                Case Enumeradores.TipoComunicacao.RecepcaoEvento
                    retorno = "https://mdfe-homologacao.svrs.rs.gov.br/ws/MDFeRecepcaoEvento/MDFeRecepcaoEvento.asmx"

                Case Enumeradores.TipoComunicacao.ConsultaProtocolo
                    retorno = "https://mdfe-homologacao.svrs.rs.gov.br/ws/MDFeConsulta/MDFeConsulta.asmx"

                Case Enumeradores.TipoComunicacao.Status
                    retorno = "https://mdfe-homologacao.svrs.rs.gov.br/ws/MDFeStatusServico/MDFeStatusServico.asmx"

                Case Enumeradores.TipoComunicacao.RecepcaoSinc
                    retorno = "https://mdfe-homologacao.svrs.rs.gov.br/ws/MDFeRecepcaoSinc/MDFeRecepcaoSinc.asmx"

                Case Else
                    ' A service with no case here gets an empty Url, and the failure only appears
                    ' when a request is sent.
                    retorno = ""
            End Select
            Return retorno
        End Function

        ''' <summary>
        ''' Retorna a Url de acordo com o serviço - modo Produção.
        ''' </summary>
        ''' <param name="Servico">Tipo de serviço a ser consultado</param>
        ''' <returns>URL referente ao serviço desejado</returns>
        Private Shared Function UrlProducao(Servico As Enumeradores.TipoComunicacao) As String
            Dim retorno As String
            Select Case Servico
                Case Enumeradores.TipoComunicacao.Recepcao
                    retorno = "https://mdfe.svrs.rs.gov.br/ws/MDFerecepcao/MDFeRecepcao.asmx"
                Case Enumeradores.TipoComunicacao.RetornoRecepcao
                    retorno = "https://mdfe.svrs.rs.gov.br/ws/MDFeRetRecepcao/MDFeRetRecepcao.asmx"

                Case Enumeradores.TipoComunicacao.RecepcaoEvento
                    retorno = "https://mdfe.svrs.rs.gov.br/ws/MDFeRecepcaoEvento/MDFeRecepcaoEvento.asmx"

                Case Enumeradores.TipoComunicacao.ConsultaProtocolo
                    retorno = "https://mdfe.svrs.rs.gov.br/ws/MDFeConsulta/MDFeConsulta.asmx"

                Case Enumeradores.TipoComunicacao.Status
                    retorno = "https://mdfe.svrs.rs.gov.br/ws/MDFeStatusServico/MDFeStatusServico.asmx"

                Case Enumeradores.TipoComunicacao.RecepcaoSinc
                    retorno = "https://mdfe.svrs.rs.gov.br/ws/MDFeRecepcaoSinc/MDFeRecepcaoSinc.asmx"

                Case Else
                    retorno = ""
            End Select
            Return retorno
        End Function

    End Class

End Namespace
