' Cancels an NFS-e through the Ginfes production SOAP service. WebServiceProducao lazily builds
' one proxy per instance and re-points it at UrlWebService on each read. CancelarRps optionally
' attaches the certificate, sends the first request XML with the Ginfes header, and appends the
' adapted reply to ArquivoXMLDadosRetorno; any exception becomes pending messages and False.
Imports Talledex.UAU.Fiscal.NFSe.Interfaces
Imports Talledex.UAU.Fiscal.NFSe.Modelos

Namespace NFSe.Modelos
<System.Runtime.InteropServices.ComVisible(False)>
MustInherit Class GinfesProducao
    Inherits Ginfes
    Implements IWebServerNFSe

#Region "Classes e Variáveis Locais"
    ''' <summary>
    ''' Cached proxy, so certificates added to it stay attached across reads of WebServiceProducao.
    ''' </summary>
    Private WebServiceProducaoValue As WsGinfesProducao.ServiceGinfesImplService
#End Region

    Public Sub New(SistemaEmHomologacao As Boolean)
        MyBase.New(SistemaEmHomologacao)
    End Sub

#Region "Propriedades Herdadas"
    Protected ReadOnly Property WebServiceProducao As WsGinfesProducao.ServiceGinfesImplService
        Get
            If WebServiceProducaoValue Is Nothing Then
                WebServiceProducaoValue = New WsGinfesProducao.ServiceGinfesImplService
            End If
            ' Reassigned on every read so a changed UrlWebService applies without rebuilding the
            ' proxy.
            WebServiceProducaoValue.Url = UrlWebService

            ' Process-wide setting that turns off the Expect: 100-continue handshake for all later
            ' HTTP requests.
            System.Net.ServicePointManager.Expect100Continue = False

            Return WebServiceProducaoValue
        End Get
    End Property
#End Region

#Region "Métodos Herdados"
    Public Function CancelarRps() As Boolean Implements IWebServerNFSe.CancelarRps
        Try
            If ServicoWebServiceUtilizaCertificado Then

                ' Stops before sending anything when certificate preparation fails.
                If PreparaCertificadoDigital() = False Then
                    Return False
                End If

                WebServiceProducao.ClientCertificates.Add(CertificadoDigital)
            End If

            EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)

            ' Only the first entry of ArquivoXMLDadosEnvio is sent.
            ArquivoXMLDadosRetorno.Add(AdaptacaoArquivoRetorno(WebServiceProducao.CancelarNfseV3(CabecarioXMLGinfes(), ArquivoXMLDadosEnvio(0))))
        Catch emErroWebService As Exception
            MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
            MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
            MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
            MensagensServicos.MensagemPendenciaAdd(emErroWebService.Message)
            Return False
        End Try

        Return True
    End Function

#End Region
End Class

End Namespace
