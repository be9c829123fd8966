' Adapts the shared NFS-e service base to the Ginfes municipal web service. It checks the data of
' the first service request, signs the outgoing XML with the digital certificate, sends it through
' a SOAP proxy and cleans up the reply. State is shared through base-class members. The
' VerificarInformacoes* overrides fill MensagensServicos, AssinarArquivoEnvio replaces
' ArquivoXMLDadosEnvio with its signed form, and each web method sends
' ArquivoXMLDadosEnvio.Item(0) and appends the answer to ArquivoXMLDadosRetorno. Signing must
' therefore run before the matching web method, which sends whatever Item(0) holds at that moment.
' The homologation flag set in the constructor fixes both the endpoint URL and which generated
' proxy class WebService creates.
Imports Talledex.UAU.Comp

Namespace NFSe.Modelos
    ''' <summary>
    ''' MustInherit, so it can only be used through a derived class; it is hidden from COM.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public MustInherit Class Ginfes
        Inherits Estrutura.TalledexServicosNFSeVersao1
        Implements Interfaces.IWebServerNFSe

#Region "Constantes Privadas"
        ''' <summary>
        ''' Production WSDL address. The constructor picks it when NFSeHomologando is False, and
        ''' WebService copies the chosen address onto the proxy's Url on every read.
        ''' </summary>
        Const URLProducao As String = "https://producao.ginfes.com.br/ServiceGinfesImpl?wsdl"
        ''' <summary>
        ''' Homologation address, picked when NFSeHomologando is True, the same flag that makes
        ''' WebService build the WsGinfes proxy instead of the production one.
        ''' </summary>
        Const URLHomologacao As String = "https://homologacao.ginfes.com.br/ServiceGinfesImpl?wsdl"
#End Region

        ''' <summary>
        ''' Endpoint fixed once in the constructor. It is exposed through UrlWebService, written to
        ''' the proxy and quoted in error messages.
        ''' </summary>
        Private UrlWebServiceValue As String
        ''' <summary>
        ''' Proxy created lazily and cached for the object's lifetime; it is Nothing until
        ''' WebService is first read.
        ''' </summary>
        Private WebServiceValue As Interfaces.IGinfes

        ''' <summary>
        ''' Sets the inherited homologation flag and the URL together, so the endpoint and the proxy
        ''' class later chosen by WebService refer to the same environment. IIf evaluates both
        ''' constants and returns Object, which is converted back to String on assignment.
        ''' </summary>
        Public Sub New(ByVal NFSeHomologando As Boolean)
            Me.EmHomologacaoValue = NFSeHomologando
            Me.UrlWebServiceValue = IIf(NFSeHomologando, URLHomologacao, URLProducao)
        End Sub

#Region "Metodos Estados"
        ''' <summary>
        ''' For the two services that need signing, replaces ArquivoXMLDadosEnvio with a one-item
        ''' list holding the signed form of its first item, so any later items are dropped. Any
        ''' other service value leaves the list untouched and returns True. Returns False when the
        ''' certificate cannot be prepared or when signing throws; in that case the reason is added
        ''' to MensagensServicos.
        ''' </summary>
        Protected Overrides Function AssinarArquivoEnvio(QualServico As Fiscal.NFSe.ServicosNFSe) As Boolean
            Dim XMLAssinador As New Comp.Utilitarios.Web.XML.XMLAssinador
            Dim DocumentoXML As String = ""
            Dim ArquivoAssinado As String = ""
            Dim X509Certificados As New Comp.Utilitarios.Certificado.x509.X509Certificados

            Try
                Select Case QualServico
                    ' Lot queries are sent unsigned: the empty branch falls through to Return
                    ' True.
                    Case Fiscal.NFSe.ServicosNFSe.ConsultarLoteRPS

                    Case Fiscal.NFSe.ServicosNFSe.CriarLoteRPS
                        If PreparaCertificadoDigital() = False Then
                            Return False
                        End If

                        ' The unsigned document is read before the list is replaced, because the
                        ' new list must end up holding only the signed result.
                        DocumentoXML = ArquivoXMLDadosEnvio.Item(0)
                        ArquivoXMLDadosEnvio = New List(Of String)

                        ' First pass: each tipos:Rps element gets a signature over its
                        ' tipos:InfRps child, referenced through the Id attribute. Because the
                        ' passes run in this order, the second pass signs the document as already
                        ' changed by the first.
                        ArquivoAssinado = XMLAssinador.AssinarElementos(DocumentoXML, CertificadoDigital, "tipos:Rps", "tipos:InfRps", "Id")
                        ' Second pass signs LoteRps inside EnviarLoteRpsEnvio, again through its
                        ' Id attribute. The result becomes the only item in the list.
                        ArquivoXMLDadosEnvio.Add(XMLAssinador.AssinarElementos(ArquivoAssinado, CertificadoDigital, "EnviarLoteRpsEnvio", "LoteRps", "Id"))
                    Case Fiscal.NFSe.ServicosNFSe.CancelarRPS
                        If PreparaCertificadoDigital() = False Then
                            Return False
                        End If

                        DocumentoXML = ArquivoXMLDadosEnvio.Item(0)
                        ArquivoXMLDadosEnvio = New List(Of String)

                        ' Cancellation uses whole-document signing in two passes. The first pass
                        ' passes the name Pedido and False; the second runs with the default
                        ' arguments on the already signed text.
                        ArquivoAssinado = XMLAssinador.AssinarDocumentoXML(DocumentoXML, CertificadoDigital, "Pedido", False)
                        ArquivoXMLDadosEnvio.Add(XMLAssinador.AssinarDocumentoXML(ArquivoAssinado, CertificadoDigital))
                    ' Also left unsigned, like ConsultarLoteRPS.
                    Case Fiscal.NFSe.ServicosNFSe.SituacaoLoteRPS

                End Select
            Catch ex As Exception
                ' A signing failure is reported as three pending messages, the last one being the
                ' exception text, and the method returns False. If the exception came from the
                ' signer, ArquivoXMLDadosEnvio has already been replaced by a new, empty list.
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaAssinarArquivo)
                MensagensServicos.MensagemPendenciaAdd("A mensagem que o sistema retornou foi:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Every service requires a certificate, whatever QualServico is.
        ''' </summary>
        Public Overrides Function CertificadoObrigatorio(QualServico As Fiscal.NFSe.ServicosNFSe) As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Schema files used to validate the outgoing XML, one set per service: the
        ''' service-specific schema first, then the shared types schema, then the XML signature
        ''' schema. ConsultarLoteRPS and SituacaoLoteRPS return the same set. Services not listed
        ''' get a two-entry set from DsfWebArquivos instead.
        ''' </summary>
        Protected Overrides Function ArquivoSchemaMunicipio(QualServico As Fiscal.NFSe.ServicosNFSe) As String()
            Select Case QualServico

                Case Fiscal.NFSe.ServicosNFSe.ConsultarLoteRPS
                    Return {GinfesArquivos.servico_consultar_situacao_lote_rps_envio_v03, GinfesArquivos.tipos_v03, GinfesArquivos.xmldsig_core_schema20020212_v03}
                Case Fiscal.NFSe.ServicosNFSe.SituacaoLoteRPS
                    Return {GinfesArquivos.servico_consultar_situacao_lote_rps_envio_v03, GinfesArquivos.tipos_v03, GinfesArquivos.xmldsig_core_schema20020212_v03}
                Case Fiscal.NFSe.ServicosNFSe.CriarLoteRPS
                    Return {GinfesArquivos.servico_enviar_lote_rps_envio_v03, GinfesArquivos.tipos_v03, GinfesArquivos.xmldsig_core_schema20020212_v03}
                Case Fiscal.NFSe.ServicosNFSe.ConsultarPeriodo
                    Return {GinfesArquivos.servico_consultar_nfse_envio_v03, GinfesArquivos.tipos_v03, GinfesArquivos.xmldsig_core_schema20020212_v03}
                Case Fiscal.NFSe.ServicosNFSe.ConsultarRPS
                    Return {GinfesArquivos.servico_consultar_nfse_rps_envio_v03, GinfesArquivos.tipos_v03, GinfesArquivos.xmldsig_core_schema20020212_v03}
                Case Fiscal.NFSe.ServicosNFSe.CancelarRPS
                    Return {GinfesArquivos.servico_cancelar_nfse_envio_v03, GinfesArquivos.tipos_v03, GinfesArquivos.xmldsig_core_schema20020212_v03}
                Case Else
                    Return {DsfWebArquivos.RetornoEnvioLoteRPS, DsfWebArquivos.xmldsig_core_schema_v1_01}

            End Select

        End Function

        ''' <summary>
        ''' Target namespaces that line up with the schema sets by position: index 0 holds the
        ''' service namespace, 1 the shared types and 2 the XML signature.
        ''' </summary>
        Protected Overrides Function NameSpaceMunicipio(QualServico As Fiscal.NFSe.ServicosNFSe) As String()
            Dim Resultado() As String = Nothing

            ' ReDim with upper bound 2 gives three slots, 0 to 2. A service outside the Select
            ' leaves slot 0 as Nothing, while slots 1 and 2 are still filled below.
            ReDim Resultado(2)

            Select Case QualServico
                Case Fiscal.NFSe.ServicosNFSe.CriarLoteRPS
                    Resultado(0) = "http://www.ginfes.com.br/servico_enviar_lote_rps_envio_v03.xsd"
                Case Fiscal.NFSe.ServicosNFSe.SituacaoLoteRPS
                    Resultado(0) = "http://www.ginfes.com.br/servico_consultar_situacao_lote_rps_envio_v03.xsd"
                Case Fiscal.NFSe.ServicosNFSe.ConsultarLoteRPS
                    Resultado(0) = "http://www.ginfes.com.br/servico_consultar_lote_rps_envio_v03.xsd"
                Case Fiscal.NFSe.ServicosNFSe.ConsultarPeriodo
                    Resultado(0) = "http://www.ginfes.com.br/servico_consultar_nfse_envio_v03.xsd"
                Case Fiscal.NFSe.ServicosNFSe.ConsultarRPS
                    Resultado(0) = "http://www.ginfes.com.br/servico_consultar_nfse_rps_envio_v03.xsd"
                Case Fiscal.NFSe.ServicosNFSe.CancelarRPS
                    Resultado(0) = "http://www.ginfes.com.br/servico_cancelar_nfse_envio_v03.xsd"
            End Select

            Resultado(1) = "http://www.ginfes.com.br/tipos_v03.xsd"
            Resultado(2) = "http://www.w3.org/2000/09/xmldsig#"

            Return Resultado
        End Function

        ''' <summary>
        ''' XSLT resource that this provider hands to the base class.
        ''' </summary>
        Protected Overrides ReadOnly Property ArquivoXSLTMunicipio As String
            Get
                Return GinfesArquivos.Ginfes
            End Get
        End Property

        ''' <summary>
        ''' Always False: this class offers no e-mail sending.
        ''' </summary>
        Public Overrides Function MunicipioPossuiServicoEmail() As Boolean
            Return False
        End Function
#End Region

#Region "Servicos WEB"
        ''' <summary>
        ''' Sends the first item of ArquivoXMLDadosEnvio to CancelarNfseV3 together with the version
        ''' 3 header. It strips the namespace prefixes from the answer and appends it to
        ''' ArquivoXMLDadosRetorno. Any failure, including a failed cast or a transport error, adds
        ''' the endpoint and the exception text to MensagensServicos and returns False.
        ''' </summary>
        Public Function CancelarRps() As Boolean Implements Interfaces.IWebServerNFSe.CancelarRps
            Dim Retorno As String

            Try
                ' ServicoWebServiceUtilizaCertificado always returns True in this class, so this
                ' branch always runs.
                If ServicoWebServiceUtilizaCertificado Then
                    If PreparaCertificadoDigital() = False Then
                        Return False
                    End If
                    ' The cast needs the generated proxy to derive from HttpWebClientProtocol;
                    ' otherwise the InvalidCastException is caught below. WebService returns the
                    ' same cached proxy each time, so every call adds the certificate to that
                    ' proxy's collection again.
                    CType(Me.WebService, System.Web.Services.Protocols.HttpWebClientProtocol).ClientCertificates.Add(CertificadoDigital)
                End If

                ' Progress notification raised before the blocking SOAP call.
                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                ' Each V3 operation takes the header XML and the signed body as two separate
                ' strings.
                Retorno = WebService.CancelarNfseV3(CabecarioXMLGinfes, ArquivoXMLDadosEnvio.Item(0))
                ' Prefixes such as ns3: are removed before storing, so later readers of
                ' ArquivoXMLDadosRetorno see unprefixed element names.
                ArquivoXMLDadosRetorno.Add(AdaptacaoArquivoRetorno(Retorno))
            Catch Ex As Exception
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(Ex.Message)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Same send pattern as CancelarRps, against ConsultarLoteRpsV3.
        ''' </summary>
        Public Function ConsultarLoteRps() As Boolean Implements Interfaces.IWebServerNFSe.ConsultarLoteRps
            Dim Retorno As String

            Try
                If ServicoWebServiceUtilizaCertificado Then
                    If PreparaCertificadoDigital() = False Then
                        Return False
                    End If
                    CType(Me.WebService, System.Web.Services.Protocols.HttpWebClientProtocol).ClientCertificates.Add(CertificadoDigital)
                End If

                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                Retorno = WebService.ConsultarLoteRpsV3(CabecarioXMLGinfes, ArquivoXMLDadosEnvio.Item(0))
                ArquivoXMLDadosRetorno.Add(AdaptacaoArquivoRetorno(Retorno))
            Catch Ex As Exception
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(Ex.Message)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Same send pattern, against ConsultarNfseV3, for the query by period.
        ''' </summary>
        Public Function ConsultarPeriodo() As Boolean Implements Interfaces.IWebServerNFSe.ConsultarPeriodo
            Dim Retorno As String

            Try
                If ServicoWebServiceUtilizaCertificado Then
                    If PreparaCertificadoDigital() = False Then
                        Return False
                    End If
                    CType(Me.WebService, System.Web.Services.Protocols.HttpWebClientProtocol).ClientCertificates.Add(CertificadoDigital)
                End If

                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                Retorno = WebService.ConsultarNfseV3(CabecarioXMLGinfes, ArquivoXMLDadosEnvio.Item(0))
                ArquivoXMLDadosRetorno.Add(AdaptacaoArquivoRetorno(Retorno))
            Catch Ex As Exception
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(Ex.Message)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Same send pattern, against ConsultarNfsePorRpsV3, for the query by RPS number, series
        ''' and type.
        ''' </summary>
        Public Function ConsultarRps() As Boolean Implements Interfaces.IWebServerNFSe.ConsultarRps
            Dim Retorno As String

            Try
                If ServicoWebServiceUtilizaCertificado Then
                    If PreparaCertificadoDigital() = False Then
                        Return False
                    End If
                    CType(Me.WebService, System.Web.Services.Protocols.HttpWebClientProtocol).ClientCertificates.Add(CertificadoDigital)
                End If

                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                Retorno = WebService.ConsultarNfsePorRpsV3(CabecarioXMLGinfes, ArquivoXMLDadosEnvio.Item(0))
                ArquivoXMLDadosRetorno.Add(AdaptacaoArquivoRetorno(Retorno))
            Catch Ex As Exception
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(Ex.Message)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Returns the flag set in the constructor. The same flag decides which proxy class
        ''' WebService builds.
        ''' </summary>
        Public ReadOnly Property EmHomologacao As Boolean Implements Interfaces.IWebServerNFSe.EmHomologacao
            Get
                Return EmHomologacaoValue
            End Get
        End Property

        ''' <summary>
        ''' Same send pattern, against RecepcionarLoteRpsV3. Item(0) should already be the lot
        ''' signed in two passes by AssinarArquivoEnvio.
        ''' </summary>
        Public Function EnviarLoteRps() As Boolean Implements Interfaces.IWebServerNFSe.EnviarLoteRps
            Dim Retorno As String

            Try
                If ServicoWebServiceUtilizaCertificado Then
                    If PreparaCertificadoDigital() = False Then
                        Return False
                    End If
                    CType(Me.WebService, System.Web.Services.Protocols.HttpWebClientProtocol).ClientCertificates.Add(CertificadoDigital)
                End If

                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)

                Retorno = WebService.RecepcionarLoteRpsV3(CabecarioXMLGinfes, ArquivoXMLDadosEnvio.Item(0))
                ArquivoXMLDadosRetorno.Add(AdaptacaoArquivoRetorno(Retorno))
            Catch Ex As Exception
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(Ex.Message)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Constant True, so every web method attaches the client certificate before calling.
        ''' </summary>
        Public ReadOnly Property ServicoWebServiceUtilizaCertificado As Boolean Implements Interfaces.IWebServerNFSe.ServicoWebServiceUtilizaCertificado
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Unlike the other web methods, ConsultarSituacaoLoteRps receives only the body, with no
        ''' version header. Its answer is stored as received, without prefix removal.
        ''' </summary>
        Public Function SituacaoLoteRps() As Boolean Implements Interfaces.IWebServerNFSe.SituacaoLoteRps
            Dim Retorno As String

            Try
                If ServicoWebServiceUtilizaCertificado Then
                    If PreparaCertificadoDigital() = False Then
                        Return False
                    End If
                    CType(Me.WebService, System.Web.Services.Protocols.HttpWebClientProtocol).ClientCertificates.Add(CertificadoDigital)
                End If

                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                Retorno = WebService.ConsultarSituacaoLoteRps(ArquivoXMLDadosEnvio.Item(0))

                ArquivoXMLDadosRetorno.Add(Retorno)
            Catch Ex As Exception
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(Ex.Message)
                Return False
            End Try

            Return True
        End Function

        Public ReadOnly Property UrlWebService As String Implements Interfaces.IWebServerNFSe.UrlWebService
            Get
                Return UrlWebServiceValue
            End Get
        End Property

#End Region

#Region "Metodos virtuais"
        ''' <summary>
        ''' Creates the proxy on the first read, choosing the homologation or production generated
        ''' class from EmHomologacaoValue, and reuses it afterwards. Url is reassigned on every
        ''' read, so the proxy always targets UrlWebService whatever default address its class
        ''' carries.
        ''' </summary>
        Protected ReadOnly Property WebService As Interfaces.IGinfes
            Get
                If WebServiceValue Is Nothing Then

                    If EmHomologacaoValue = True Then
                        WebServiceValue = New WsGinfes.ServiceGinfesImplService()
                    Else
                        WebServiceValue = New WsGinfesProducao.ServiceGinfesImplService()
                    End If

                End If

                WebServiceValue.Url = Me.UrlWebService
                ' Expect100Continue is a process-wide ServicePointManager setting. False makes
                ' POST requests send the body at once instead of waiting for an HTTP 100 Continue
                ' reply, and the setting applies to every other HTTP client in the process too.
                System.Net.ServicePointManager.Expect100Continue = False

                Return WebServiceValue
            End Get
        End Property

        ''' <summary>
        ''' Checks the cancellation data of the first request: company CNPJ/CPF, municipal
        ''' registration, IBGE city code, cancellation reason and NFS-e number. Each missing item
        ''' adds a message. The result is False whenever MensagensServicos holds any pending
        ''' message, including messages added before this call.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesCancelarRpsMunicipio() As Boolean
            If Not TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If

            If Not TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            If Not TalledexServicos(0).Consultas.PessoaConsulta.Endereco.CodigoIBGESpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CodIBGE_cid)
            End If

            If Not TalledexServicos(0).Consultas.MotivoCancelamentoSpecified Then
                MensagensServicos.MensagemPendenciaAdd("O motivo do cancelamento da NFSe não foi informado.")
            End If

            If Not TalledexServicos(0).Consultas.Rps.NumeroNFSeSpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.NumNfAux_nf)
            End If

            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If

        End Function

        ''' <summary>
        ''' A lot query needs the company CNPJ/CPF, the municipal registration and the protocol
        ''' number.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaLoteMunicipio() As Boolean
            If Not TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If

            If Not TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            If Not TalledexServicos(0).Consultas.ProtocoloSpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.NumProtocoloRec_nflr)
            End If

            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' A period query needs the company identifiers plus both the start and end dates. The
        ''' dates are only checked for presence, not for order.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaPeriodoMunicipio() As Boolean
            If Not TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If

            If Not TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            If Not TalledexServicos(0).Consultas.DataInicioSpecified Then
                MensagensServicos.MensagemPendenciaAdd("A data de início da consulta por período é obrigatório.")
            End If

            If Not TalledexServicos(0).Consultas.DataFinalSpecified Then
                MensagensServicos.MensagemPendenciaAdd("A data de final da consulta por período é obrigatório.")
            End If

            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' An RPS query needs the company identifiers and the RPS number, series and type.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaRpsMunicipio() As Boolean
            If Not TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If

            If Not TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            If Not TalledexServicos(0).Consultas.Rps.NumeroRPSSpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.NumRPS_nf)
            End If

            If Not TalledexServicos(0).Consultas.Rps.SerieSpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.Serie_nf)
            End If

            If Not TalledexServicos(0).Consultas.Rps.TipoSpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.Tipo_nf)
            End If

            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Checks each note of the first request's lot and also rewrites it in place to the form
        ''' this provider expects. A note's messages are gathered in its own MensagensNFSe, keyed by
        ''' company, control code and RPS number. Because the rate, status and foreign-taker fields
        ''' are changed on the note itself, running this twice on the same data would apply those
        ''' changes twice.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesEnvioLoteMunicipio() As Boolean
            Dim Pendencias As Estrutura.MensagensNFSe

            ' Only the first entry of TalledexServicos is checked, here and in the other
            ' validations.
            If Not TalledexServicos(0).EnviarLoteRPS.PessoaLote.CNPJCPFSpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If

            If Not TalledexServicos(0).EnviarLoteRPS.PessoaLote.InscrMunicSpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If


            If Not TalledexServicos(0).EnviarLoteRPS.PessoaLote.Endereco.CodigoIBGESpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CodIBGE_cid)
            End If

            ' ListaRps must not be Nothing; For Each over Nothing throws.
            For Each NF As Talledex.NotaFiscal In TalledexServicos(0).EnviarLoteRPS.ListaRps

                Pendencias = New Estrutura.MensagensNFSe(NF.Empresa, NF.CodigoControle, NF.NumeroRPS)

                With NF.Valores

                    ' A total that is specified but zero is rejected in the same way as a missing
                    ' one.
                    If Not .TotalServicosSpecified OrElse .TotalServicos = 0 Then
                        Pendencias.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.ValTotServ_nfts)
                    End If

                    ' Example: a rate given as 5 becomes 0.05 through the division in the Else
                    ' branch.
                    If Not .ValorAliquotaISSSpecified Then
                        Pendencias.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.PorcISS_nfts)
                    Else
                        ' .ValorAliquotaISS saída em percentual, entrada em decimal
                        .ValorAliquotaISS = .ValorAliquotaISS / 100
                    End If
                End With

                ' The accepted range 1 to 6 matches the six entries returned by NaturezaOperacao.
                If Not NF.NaturezaOperacaoSpecified OrElse NF.NaturezaOperacao < 1 OrElse NF.NaturezaOperacao > 6 Then
                    ' valor incorreto
                    Pendencias.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.NaturezaOperacao_nfse)
                End If

                ' Type must be 1, 2 or 3.
                If Not NF.TipoSpecified OrElse NF.Tipo < 1 OrElse NF.Tipo > 3 Then
                    Pendencias.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.Tipo_nf)
                End If

                ' Status is accepted as 0 or 1 and shifted by one for the provider: 0 becomes 1
                ' and 1 becomes 2.
                If Not NF.StatusSpecified OrElse NF.Status < 0 OrElse NF.Status > 1 Then
                    Pendencias.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.Status_nf)
                Else
                    NF.Status += 1
                End If

                ' The series must be specified and at most 5 characters long. OrElse keeps Length
                ' from being read when the series is not specified.
                If Not NF.SerieSpecified OrElse NF.Serie.Length > 5 Then
                    Pendencias.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.Serie_nf)
                    Pendencias.MensagemPendenciaAdd("A Série da RPS para o município " & Me.NomeMunicipio & " deve ter de 1 a 5 caracteres.")
                End If

                If Not NF.DataEmissaoSpecified Then
                    Pendencias.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.DataEmis_nf)
                End If

                If Not NF.PrestadorServicos.CNPJCPFSpecified Then
                    Pendencias.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.Prestador_CNPJ_NfEnd)
                End If

                ' The provider's municipal registration is required only when TipoInsc is 1. And
                ' evaluates both sides, so TipoInsc is read even when the registration is present.
                If Not NF.PrestadorServicos.InscrMunicSpecified And NF.PrestadorServicos.TipoInsc = 1 Then
                    Pendencias.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.Prestador_InscrMunic_NfEnd)
                End If

                ' A domestic taker with TipoInsc 1 must have an IBGE code. A foreign taker takes
                ' the ElseIf branch whatever its TipoInsc is. There its CNPJ/CPF and address
                ' fields are marked unspecified, and the IBGE code is set to 9999999 and marked
                ' specified.
                If Not NF.TomadorServicos.Endereco.CodigoIBGESpecified And NF.TomadorServicos.TipoInsc = 1 And NF.Extrangeiro = False Then
                    Pendencias.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.Tomador_CodIBGE_NfEnd)
                    Pendencias.MensagemPendenciaAdd("O código do IBGE para tomadores que são pessoas juridicas é obrigatório para o município " & Me.NomeMunicipio)
                ElseIf NF.Extrangeiro Then
                    NF.TomadorServicos.CNPJCPFSpecified = False
                    NF.TomadorServicos.Endereco.CodigoIBGESpecified = True
                    NF.TomadorServicos.Endereco.CodigoIBGE = 9999999
                    NF.TomadorServicos.Endereco.UFSpecified = False
                    NF.TomadorServicos.Endereco.BairroSpecified = False
                    NF.TomadorServicos.Endereco.CEPSpecified = False
                    NF.TomadorServicos.Endereco.CodigoSIAFSpecified = False
                    NF.TomadorServicos.Endereco.ComplementoSpecified = False
                    NF.TomadorServicos.Endereco.EnderecoSpecified = False
                    NF.TomadorServicos.Endereco.NumeroCidadeSpecified = False
                    NF.TomadorServicos.Endereco.NumeroSpecified = False
                End If

                ' The service code must be 1 to 5 characters long. OrElse keeps Length from being
                ' read on an unspecified code.
                If Not NF.CodServicoSpecified OrElse NF.CodServico.Length < 1 OrElse NF.CodServico.Length > 5 Then
                    Pendencias.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CodFisc_nf)
                    Pendencias.MensagemPendenciaAdd("O código do serviço para o município " & Me.NomeMunicipio & " deve ter de 1 a 5 caracteres.")
                End If

                ' The municipal taxation code must be 1 to 20 characters long, checked the same
                ' way.
                If Not NF.CodTributacaoMunicipioSpecified OrElse NF.CodTributacaoMunicipio.Length < 1 OrElse NF.CodTributacaoMunicipio.Length > 20 Then
                    Pendencias.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CodTributacaoMunicipio_nfse)
                    Pendencias.MensagemPendenciaAdd("O código de tributação do município " & Me.NomeMunicipio & " deve ter de 1 a 20 caracteres.")
                End If

                If Not NF.PrestadorServicos.Endereco.CodigoIBGESpecified Then
                    Pendencias.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.Prestador_CodIBGE_NfEnd)
                End If

                ' A missing service IBGE code is an error for domestic notes. For a foreign note
                ' it is filled with 9999999 instead of being reported.
                If Not NF.CodigoIBGEServicoSpecified And Not NF.Extrangeiro Then
                    Pendencias.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.Servico_CodIBGE_cid)
                ElseIf Not NF.CodigoIBGEServicoSpecified And NF.Extrangeiro Then
                    NF.CodigoIBGEServicoSpecified = True
                    NF.CodigoIBGEServico = 9999999
                End If

                ' Only notes with at least one problem contribute. Their collected text is passed
                ' to MensagensServicos in a single call.
                If Pendencias.QuantidadePendencia > 0 Then
                    MensagensServicos.MensagemPendenciaAdd(Pendencias.MensagemPendencia)
                End If
            Next

            ' The count also covers the company-level checks made before the loop, so a clean lot
            ' still fails if those failed.
            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Same checks as the lot query: the company identifiers and the protocol number.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesSituacaoLoteMunicipio() As Boolean
            If Not TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If

            If Not TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            If Not TalledexServicos(0).Consultas.ProtocoloSpecified Then
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.NumProtocoloRec_nflr)
            End If

            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Tax regime options offered for selection, numbered 1 to 6 inside the text.
        ''' </summary>
        Public Overrides Function RegimeTributacao() As String()
            Return {"1 - Microempresa municipal", "2 - Estimativa", "3 - Sociedade de profissionais", "4 - Cooperativa", "5 - Microempresário individual (MEI)", "6 - Microempresário e Empresa de pequeno porte (ME EPP)"}
        End Function

        ''' <summary>
        ''' Nature-of-operation options. Their numbers 1 to 6 are the range enforced in
        ''' VerificarInformacoesEnvioLoteMunicipio.
        ''' </summary>
        Public Overrides Function NaturezaOperacao() As String()
            Return {"1 - Tributação no município", "2 - Tributação fora do município", "3 - Isenção", "4 - Imune", "5 - Exigibilidade suspensa por decisão judicial", "6 - Exigibilidade suspensa por procedimento administrativo"}
        End Function

        ''' <summary>
        ''' True, matching the two URLs and the two proxy classes this class switches between.
        ''' </summary>
        Public Overrides Function MunicipioPossuiSistemaHomologacao() As Boolean
            Return True
        End Function

        Public Overrides Function MunicipioConsultaLoteComStatusNaoProcessado() As Boolean
            Return True
        End Function

#End Region

        Public Function CabecarioXMLGinfes() As String
            Dim VersaoGinfes As Integer
            Dim Cabecario As System.Text.StringBuilder


            Try
                VersaoGinfes = 3

                Cabecario = New System.Text.StringBuilder

                Cabecario.AppendFormat("<?xml version=""1.0"" encoding=""utf-8""?><cabecalho versao=""{0}"" xmlns=""http://www.ginfes.com.br/cabecalho_v03.xsd"">", VersaoGinfes)
                Cabecario.AppendFormat("<versaoDados xmlns="""">{0}</versaoDados></cabecalho>", VersaoGinfes)

                Return Cabecario.ToString

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Removes the prefixes ns1: to ns15: from the raw reply text, so prefixed and unprefixed
        ''' forms of an element read the same. The replacement runs over the whole string, so the
        ''' same character sequence inside text or attribute values is removed too. Prefixes above
        ''' ns15 are left as they are.
        ''' </summary>
        Public Function AdaptacaoArquivoRetorno(Arquivo As String) As String
            Dim iContador As Integer

            Try

                ' em alguns arquivos, o ginfes retorna assim <ns7:ListaMensagemRetorno> e <ListaMensagemRetorno> 
                ' para resolver isso a melhor solução foi fazer a substituição de todos os prefixos de 1 a 15 por nada!
                For iContador = 1 To 15
                    ' Example: "<ns7:ListaMensagemRetorno>" becomes "<ListaMensagemRetorno>". The
                    ' match includes the colon, so replacing ns1: leaves ns10: intact for its own
                    ' pass.
                    Arquivo = Arquivo.Replace("ns" & iContador & ":", "")
                Next
                Return Arquivo
            Catch ex As Exception
                Throw
            End Try
        End Function
    End Class
End Namespace
