' Connects the electronic service invoice (NFSe) framework to the Porto Velho municipal web
' service. It picks the production or homologation endpoint, supplies the schemas, namespaces and
' XSLT, signs outgoing XML with the digital certificate, and checks the request data before each
' service call. The VerificarInformacoes...Municipio methods read and partly rewrite the first
' entry of TalledexServicos, and record problems in the shared MensagensServicos collector.
' AssinarArquivoEnvio swaps ArquivoXMLDadosEnvio for a one-element signed list. Each web method
' then sends that element with the fixed header from CabecarioMensagemXML and appends the reply to
' ArquivoXMLDadosRetorno.
Imports Talledex.UAU.Fiscal.NFSe
Imports Talledex.UAU.Fiscal.NFSe.Estrutura
Imports Talledex.UAU.Fiscal.NFSe.Interfaces
Imports Talledex.UAU.Fiscal.WsPortoVelho
Imports Talledex.UAU.Comp.Utilitarios.Web.XML
Imports System.Text
Imports System.Security.Cryptography.X509Certificates
Imports Talledex.UAU.Fiscal.Fiscal.NFSe

Namespace NFSe.Municipios

    Public Class PortoVelho
        Inherits TalledexServicosNFSeVersao1
        Implements IWebServerNFSe

        ' Váriavesis para funcionamento do Webservice do município.
        Private Const URLProducao As String = "http://www.semfazonline.com/nfse/NfseWSService?wsdl"
        Private Const URLHomologacao As String = "http://www.semfazonline.com:7070/nfse/NfseWSService?wsdl"
        ''' <summary>
        ''' Proxy shared by every request method. Its Url is set once in the constructor from
        ''' EmHomologacao, and each request adds the client certificate to it before calling.
        ''' </summary>
        Protected WebService As NfseWSService

        ''' <summary>
        ''' Order matters here: EmHomologacaoValue must be stored before Url is read from
        ''' UrlWebService, which branches on it.
        ''' </summary>
        Public Sub New(ByVal EmHomologacao As Boolean)

            Me.EmHomologacaoValue = EmHomologacao

            If (Me.WebService Is Nothing) Then
                Me.WebService = New NfseWSService()
            End If

            ' Standard SOAP client settings: send the process's default credentials, and allow
            ' authenticated connections to be reused across calls.
            Me.WebService.UseDefaultCredentials = True
            Me.WebService.UnsafeAuthenticatedConnectionSharing = True
            ' Resolves to URLHomologacao when the constructor argument was True, otherwise to
            ' URLProducao.
            Me.WebService.Url = Me.UrlWebService

            'Necessário para funcionar corretamente para o munícipio de porto velho.
            System.Net.ServicePointManager.Expect100Continue = False

        End Sub

        ''' <summary>
        ''' The same two schemas serve every service: the service schema first, the signature schema
        ''' second, in the same order as the namespaces from NameSpaceMunicipio.
        ''' </summary>
        Protected Overrides Function ArquivoSchemaMunicipio(QualServico As ServicosNFSe) As String()
            Return {PortoVelhoArquivos.nfse_v2_0, PortoVelhoArquivos.xmldsig_core_schema20020212}
        End Function

        Protected Overrides ReadOnly Property ArquivoXSLTMunicipio As String
            Get
                Return PortoVelhoArquivos.PortoVelhoXSLT
            End Get
        End Property

        ''' <summary>
        ''' Assina o arquivo com o XML com o Certificado Digital.
        ''' </summary>
        Protected Overrides Function AssinarArquivoEnvio(QualServico As ServicosNFSe) As Boolean

            ' Signs the single XML held in ArquivoXMLDadosEnvio and replaces the list with a new
            ' one that holds only the signed result.
            Dim oAssinador As New XMLAssinador()
            Dim ArquivoXmlAssinado As String = ""
            Dim ArquivoXmlAssinado2 As String = ""
            Dim objCert As New Global.Talledex.UAU.Comp.Utilitarios.Certificado.x509.X509Certificados()

            Try

                ' Only lot creation and cancellation are signed; any other service falls through
                ' and returns True with the XML unchanged.
                Select Case QualServico
                    Case ServicosNFSe.CriarLoteRPS

                        ' A certificate that cannot be prepared stops the signing and returns
                        ' False.
                        If (PreparaCertificadoDigital()) Then
                            ArquivoXmlAssinado = Me.ArquivoXMLDadosEnvio(0)
                            Me.ArquivoXMLDadosEnvio = New List(Of String)
                            ' Inner signature first: each Rps element gets its
                            ' InfDeclaracaoPrestacaoServico signed through its Id attribute.
                            ArquivoXmlAssinado2 = oAssinador.AssinarElementos(ArquivoXmlAssinado, Me.CertificadoDigital, "Rps", "InfDeclaracaoPrestacaoServico", "Id")
                            ' The LoteRps element is signed second, so its signature is computed
                            ' over a lot that already holds the per-RPS signatures. Reversing the
                            ' two steps would change what the outer signature covers.
                            Me.ArquivoXMLDadosEnvio.Add(oAssinador.AssinarElementos(ArquivoXmlAssinado2, Me.CertificadoDigital, "EnviarLoteRpsSincronoEnvio", "LoteRps", "Id"))
                        Else
                            Return False
                        End If

                    Case ServicosNFSe.CancelarRPS

                        If (PreparaCertificadoDigital()) Then
                            ArquivoXmlAssinado = Me.ArquivoXMLDadosEnvio(0)
                            Me.ArquivoXMLDadosEnvio = New List(Of String)
                            ' A cancellation carries a single signature, over
                            ' InfPedidoCancelamento inside Pedido.
                            Me.ArquivoXMLDadosEnvio.Add(oAssinador.AssinarElementos(ArquivoXmlAssinado, CertificadoDigital, "Pedido", "InfPedidoCancelamento", "Id"))
                        Else
                            Return False
                        End If

                End Select

            Catch ex As Exception

                ' Any exception while preparing or signing is turned into three pending messages
                ' (the generic signing pendency, a label and the exception text) and reported as
                ' False rather than thrown.
                Call MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaAssinarArquivo)
                Call MensagensServicos.MensagemPendenciaAdd("A mensagem que o sistema retornou foi:")
                Call MensagensServicos.MensagemPendenciaAdd(ex.Message)

                Return False

            End Try

            Return True

        End Function

        ''' <summary>
        ''' Every service of this municipality demands the certificate, whatever QualServico is.
        ''' </summary>
        Public Overrides Function CertificadoObrigatorio(QualServico As ServicosNFSe) As Boolean
            Return True
        End Function

        Public Overrides Function MontarLinkAcessoNFSe(RecordSet As UAUADODB.Recordset, Optional TipoLink As ModoGerarLinkNFSe = ModoGerarLinkNFSe.Email) As String
            Return ""
        End Function

        Public Overrides Function LegislacaoRpsMunicipio() As String
            Return "Este documento não tem validade fiscal, é valido apenas como recibo provisório e deverá obrigatoriamente ser convertido em nota eletrônica. Consulte a conversão deste documento em nota eletrônica pelo site: " & NomeSiteVerificarNFSe
        End Function

        Public Overrides Function MunicipioPossuiServicoEmail() As Boolean
            Return True
        End Function

        ''' <summary>
        ''' The service namespace first and the XML signature namespace second. The first matches
        ''' the xmlns written by CabecarioMensagemXML.
        ''' </summary>
        Protected Overrides Function NameSpaceMunicipio(QualServico As ServicosNFSe) As String()
            Return {"http://www.abrasf.org.br/nfse.xsd", "http://www.w3.org/2000/09/xmldsig#"}
        End Function

        Public Overrides ReadOnly Property NomeMunicipio As String
            Get
                Return "de Porto Velho"
            End Get
        End Property

        Protected Overrides ReadOnly Property NomeSiteVerificarNFSe As String
            Get
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' Cancellation needs the company's CNPJ/CPF, municipal registration, city IBGE code, a
        ''' cancellation reason and the NFSe number. Each missing item adds one pending message.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesCancelarRpsMunicipio() As Boolean
            If (Not TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified) Then Call MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            If (Not TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified) Then Call MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            If (Not TalledexServicos(0).Consultas.PessoaConsulta.Endereco.CodigoIBGESpecified) Then Call MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CodIBGE_cid)
            If (Not TalledexServicos(0).Consultas.MotivoCancelamentoSpecified) Then Call MensagensServicos.MensagemPendenciaAdd("O motivo do cancelamento da NFSe não foi informado.")
            If (Not TalledexServicos(0).Consultas.Rps.NumeroNFSeSpecified) Then Call MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NumNfAux_nf)

            ' The count covers the whole shared collector, so pendencies recorded before this call
            ' also make it return False.
            If (MensagensServicos.QuantidadePendencia > 0) Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Lot query needs the company's CNPJ/CPF, municipal registration and the protocol number
        ''' returned when the lot was sent.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaLoteMunicipio() As Boolean
            If (Not TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified) Then Call MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            If (Not TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified) Then Call MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            If (Not TalledexServicos(0).Consultas.ProtocoloSpecified) Then Call MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NumProtocoloRec_nflr)

            If (MensagensServicos.QuantidadePendencia > 0) Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Period query needs the company identification plus both the start and end dates; the
        ''' dates are only checked for presence, not for order.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaPeriodoMunicipio() As Boolean

            If (Not TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified) Then Call MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            If (Not TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified) Then Call MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            If (Not TalledexServicos(0).Consultas.DataInicioSpecified) Then Call MensagensServicos.MensagemPendenciaAdd("A data de início da consulta por período é obrigatório.")
            If (Not TalledexServicos(0).Consultas.DataFinalSpecified) Then Call MensagensServicos.MensagemPendenciaAdd("A data de final da consulta por período é obrigatório.")

            If (MensagensServicos.QuantidadePendencia > 0) Then
                Return False
            Else
                Return True
            End If

        End Function

        ''' <summary>
        ''' RPS query needs the company identification and the RPS number, series and type that
        ''' identify it.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaRpsMunicipio() As Boolean
            If (Not TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified) Then Call MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            If (Not TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified) Then Call MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            If (Not TalledexServicos(0).Consultas.Rps.NumeroRPSSpecified) Then Call MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NumRPS_nf)
            If (Not TalledexServicos(0).Consultas.Rps.SerieSpecified) Then Call MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Serie_nf)
            If (Not TalledexServicos(0).Consultas.Rps.TipoSpecified) Then Call MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Tipo_nf)

            If (MensagensServicos.QuantidadePendencia > 0) Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Validates each RPS of the lot and also normalizes some of its values in place, so it
        ''' must run exactly once per lot before the XML is built.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesEnvioLoteMunicipio() As Boolean

            If (Not TalledexServicos(0).EnviarLoteRPS.PessoaLote.CNPJCPFSpecified) Then Call MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            If (Not TalledexServicos(0).EnviarLoteRPS.PessoaLote.InscrMunicSpecified) Then Call MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            If (Not TalledexServicos(0).EnviarLoteRPS.PessoaLote.Endereco.CodigoIBGESpecified) Then Call MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CodIBGE_cid)

            Dim MsgErro As MensagensNFSe

            ' Messages for each RPS are collected in their own MsgErro, tagged with that RPS's
            ' company, control code and number, and merged into the shared collector at the end of
            ' the loop body.
            For Each NF In TalledexServicos(0).EnviarLoteRPS.ListaRps
                MsgErro = New MensagensNFSe(NF.Empresa, NF.CodigoControle, NF.NumeroRPS)

                With NF.Valores
                    ' A total of zero counts as missing, the same as an unspecified total.
                    If Not (.TotalServicosSpecified) OrElse .TotalServicos = 0 Then MsgErro.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.ValTotServ_nfts)

                    If Not (.ValorAliquotaISSSpecified) Then
                        MsgErro.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PorcISS_nfts)
                    Else
                        ' Converts a percentage to a fraction, e.g. 5 becomes 0.05. A second pass
                        ' over the same data would give 0.0005, hence the run-once rule.
                        .ValorAliquotaISS = .ValorAliquotaISS / 100
                    End If

                End With

                ' Accepted values are 1 to 6, the same six codes listed by NaturezaOperacao.
                If Not NF.NaturezaOperacaoSpecified OrElse NF.NaturezaOperacao < 1 OrElse NF.NaturezaOperacao > 6 Then MsgErro.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NaturezaOperacao_nfse)

                ' RPS type must be 1, 2 or 3.
                If (Not NF.TipoSpecified OrElse NF.Tipo < 1 OrElse NF.Tipo > 3) Then
                    MsgErro.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Tipo_nf)
                End If

                ' Status is accepted as 0 or 1 and shifted by one: 0 becomes 1 and 1 becomes 2.
                ' Like the tax rate, repeating this would push it out of range.
                If (Not NF.StatusSpecified OrElse NF.Status < 0 OrElse NF.Status > 1) Then
                    MsgErro.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Status_nf)
                Else
                    NF.Status += 1
                End If

                ' Rejects an unspecified series or one longer than 5 characters, e.g. "ABCDEF".
                If ((Not NF.SerieSpecified) OrElse NF.Serie.Length > 5) Then
                    Call MsgErro.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Serie_nf)
                    Call MsgErro.MensagemPendenciaAdd("A Série da RPS para o município de Porto Velho deve ter de 1 a 5 letras.")
                End If

                If (Not NF.DataEmissaoSpecified) Then Call MsgErro.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.DataEmis_nf)
                If (Not NF.PrestadorServicos.CNPJCPFSpecified) Then Call MsgErro.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Prestador_CNPJ_NfEnd)
                ' The provider's municipal registration is demanded only when TipoInsc is 1. And
                ' evaluates both sides, which is harmless here.
                If (Not NF.PrestadorServicos.InscrMunicSpecified And NF.PrestadorServicos.TipoInsc = 1) Then Call MsgErro.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Prestador_InscrMunic_NfEnd)

                ' Service code must be 1 to 5 characters long.
                If ((Not NF.CodServicoSpecified) OrElse NF.CodServico.Length < 1 OrElse NF.CodServico.Length > 5) Then
                    Call MsgErro.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CodFisc_nf)
                    Call MsgErro.MensagemPendenciaAdd("O código do serviço para o município de Porto Velho deve ter de 1 a 5 letras.")
                End If

                ' Municipal taxation code must be 1 to 20 characters long.
                If ((Not NF.CodTributacaoMunicipioSpecified) OrElse NF.CodTributacaoMunicipio.Length < 1 OrElse NF.CodTributacaoMunicipio.Length > 20) Then
                    Call MsgErro.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CodTributacaoMunicipio_nfse)
                    Call MsgErro.MensagemPendenciaAdd("O código de tributação do município de Porto Velho deve ter de 1 a 20 letras.")
                End If

                If (Not NF.PrestadorServicos.Endereco.CodigoIBGESpecified) Then Call MsgErro.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Prestador_CodIBGE_NfEnd)

                ' For a foreign customer the CNPJ/CPF and the local address fields are marked as
                ' not sent, and fixed values are set for the city code and UF instead.
                If (NF.Extrangeiro) Then
                    NF.TomadorServicos.CNPJCPFSpecified = False
                    NF.TomadorServicos.Endereco.CodigoIBGESpecified = True
                    NF.TomadorServicos.Endereco.CodigoIBGE = 9999999
                    NF.TomadorServicos.Endereco.UFSpecified = True
                    NF.TomadorServicos.Endereco.UF = "EX"
                    NF.TomadorServicos.Endereco.BairroSpecified = False
                    NF.TomadorServicos.Endereco.CEPSpecified = False
                    NF.TomadorServicos.Endereco.CodigoSIAFSpecified = False
                    NF.TomadorServicos.Endereco.ComplementoSpecified = False
                    NF.TomadorServicos.Endereco.EnderecoSpecified = False
                    NF.TomadorServicos.Endereco.NomeCidadeSpecified = False
                    NF.TomadorServicos.Endereco.NumeroCidadeSpecified = False
                    NF.TomadorServicos.Endereco.NumeroSpecified = False
                End If

                ' A missing service IBGE code is an error for a domestic customer. For a foreign
                ' customer it is filled with the same fixed code used for the customer's city.
                If (Not NF.CodigoIBGEServicoSpecified And Not NF.Extrangeiro) Then
                    Call MsgErro.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Servico_CodIBGE_cid)
                ElseIf (Not NF.CodigoIBGEServicoSpecified And NF.Extrangeiro) Then
                    NF.CodigoIBGEServicoSpecified = True
                    NF.CodigoIBGEServico = 9999999
                End If

                ' Only RPSs with at least one problem add their messages to the shared collector.
                If MsgErro.QuantidadePendencia > 0 Then Call MensagensServicos.MensagemPendenciaAdd(MsgErro.MensagemPendencia)

            Next

            ' Fails if any RPS, or any of the lot-level checks above, left a pendency.
            If (MensagensServicos.QuantidadePendencia > 0) Then
                Return False
            Else
                Return True
            End If

        End Function

        ''' <summary>
        ''' Same checks as the lot query: company identification and protocol number.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesSituacaoLoteMunicipio() As Boolean
            If (Not TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified) Then Call MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            If (Not TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified) Then Call MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            If (Not TalledexServicos(0).Consultas.ProtocoloSpecified) Then Call MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NumProtocoloRec_nflr)

            If (MensagensServicos.QuantidadePendencia > 0) Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Each request method follows the same pattern: prepare and attach the certificate, raise
        ''' the progress event, send ArquivoXMLDadosEnvio(0) with the fixed header, and append the
        ''' reply to ArquivoXMLDadosRetorno.
        ''' </summary>
        Public Function CancelarRps() As Boolean Implements IWebServerNFSe.CancelarRps
            Try

                ' The property is always True, so the certificate is always prepared; a failure
                ' returns False before anything is sent.
                If (Me.ServicoWebServiceUtilizaCertificado) Then
                    If (Not PreparaCertificadoDigital()) Then Return False
                    Me.WebService.ClientCertificates.Add(Me.CertificadoDigital)
                End If

                Me.EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & Me.NomeMunicipio & ". Aguarde...", Me.TotalExecucoes)
                ' Sends the signed cancellation request. An exception from the call is caught
                ' below and becomes pending messages with the endpoint URL.
                Me.ArquivoXMLDadosRetorno.Add(WebService.CancelarNfse(Me.CabecarioMensagemXML(), Me.ArquivoXMLDadosEnvio(0)))

            Catch ex As Exception
                Call MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                Call MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & Me.UrlWebService)

                Call MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                Call MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try

            Return True

        End Function

        Public Function ConsultarLoteRps() As Boolean Implements IWebServerNFSe.ConsultarLoteRps
            Try

                If (Me.ServicoWebServiceUtilizaCertificado) Then
                    If (Not PreparaCertificadoDigital()) Then Return False
                    Me.WebService.ClientCertificates.Add(Me.CertificadoDigital)
                End If

                Me.EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & Me.NomeMunicipio & ". Aguarde...", Me.TotalExecucoes)
                Me.ArquivoXMLDadosRetorno.Add(WebService.ConsultarLoteRps(Me.CabecarioMensagemXML(), Me.ArquivoXMLDadosEnvio(0)))

            Catch ex As Exception
                Call MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                Call MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & Me.UrlWebService)

                Call MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                Call MensagensServicos.MensagemPendenciaAdd(ex.Message)

                Call MensagensServicos.MensagemPendenciaAdd(" - Local:")
                ' Unlike the other request methods, this one also records the stack trace of the
                ' failure.
                Call MensagensServicos.MensagemPendenciaAdd(ex.StackTrace)

                Return False

            End Try

            Return True

        End Function

        Public Function ConsultarPeriodo() As Boolean Implements IWebServerNFSe.ConsultarPeriodo
            Try

                If (Me.ServicoWebServiceUtilizaCertificado) Then
                    If (Not PreparaCertificadoDigital()) Then Return False
                    Me.WebService.ClientCertificates.Add(Me.CertificadoDigital)
                End If

                Me.EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & Me.NomeMunicipio & ". Aguarde...", Me.TotalExecucoes)
                ' The period query is served by the ConsultarNfsePorFaixa operation.
                Me.ArquivoXMLDadosRetorno.Add(WebService.ConsultarNfsePorFaixa(Me.CabecarioMensagemXML(), Me.ArquivoXMLDadosEnvio(0)))

            Catch ex As Exception
                Call MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                Call MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & Me.UrlWebService)

                Call MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                Call MensagensServicos.MensagemPendenciaAdd(ex.Message)

                Return False

            End Try

            Return True

        End Function

        Public Function ConsultarRps() As Boolean Implements IWebServerNFSe.ConsultarRps
            Try

                If (Me.ServicoWebServiceUtilizaCertificado) Then
                    If (Not PreparaCertificadoDigital()) Then Return False
                    Me.WebService.ClientCertificates.Add(Me.CertificadoDigital)
                End If

                Me.EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & Me.NomeMunicipio & ". Aguarde...", Me.TotalExecucoes)
                Me.ArquivoXMLDadosRetorno.Add(WebService.ConsultarNfsePorRps(Me.CabecarioMensagemXML(), Me.ArquivoXMLDadosEnvio(0)))

            Catch ex As Exception
                Call MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                Call MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & Me.UrlWebService)

                Call MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                Call MensagensServicos.MensagemPendenciaAdd(ex.Message)

                Return False

            End Try

            Return True

        End Function

        Public ReadOnly Property EmHomologacao As Boolean Implements IWebServerNFSe.EmHomologacao
            Get
                Return Me.EmHomologacaoValue
            End Get
        End Property

        Public Function EnviarLoteRps() As Boolean Implements IWebServerNFSe.EnviarLoteRps
            Try

                If (Me.ServicoWebServiceUtilizaCertificado) Then
                    If (Not PreparaCertificadoDigital()) Then Return False
                    Me.WebService.ClientCertificates.Add(Me.CertificadoDigital)
                End If

                Me.EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & Me.NomeMunicipio & ". Aguarde...", Me.TotalExecucoes)
                ' Sends the lot signed by AssinarArquivoEnvio, i.e. the only element left in the
                ' list after signing.
                Me.ArquivoXMLDadosRetorno.Add(WebService.RecepcionarLoteRps(Me.CabecarioMensagemXML(), Me.ArquivoXMLDadosEnvio(0)))

            Catch ex As Exception
                Call MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                Call MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & Me.UrlWebService)

                Call MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                Call MensagensServicos.MensagemPendenciaAdd(ex.Message)

                Return False

            End Try

            Return True

        End Function

        ''' <summary>
        ''' Because this is always True, every request method attaches the certificate, including
        ''' the queries that the comment below says would not need it.
        ''' </summary>
        Public ReadOnly Property ServicoWebServiceUtilizaCertificado As Boolean Implements IWebServerNFSe.ServicoWebServiceUtilizaCertificado
            Get
                'Nos municípios, apenas os métodos consultarNfse e consultarNfseRps não utilizam o certificado digital.
                'Para convocar funcionar sempre, mantemos o certificado digital.
                Return True
            End Get
        End Property

        Public Function SituacaoLoteRps() As Boolean Implements IWebServerNFSe.SituacaoLoteRps
            Try

                If (Me.ServicoWebServiceUtilizaCertificado) Then
                    If (Not PreparaCertificadoDigital()) Then Return False
                    Me.WebService.ClientCertificates.Add(Me.CertificadoDigital)
                End If

                Me.EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & Me.NomeMunicipio & ". Aguarde...", Me.TotalExecucoes)

            Catch ex As Exception
                Call MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                Call MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & Me.UrlWebService)

                Call MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                Call MensagensServicos.MensagemPendenciaAdd(ex.Message)

                Return False

            End Try

            Return True

        End Function

        ''' <summary>
        ''' Chooses the endpoint from the flag given to the constructor. The constructor reads it
        ''' once to set the proxy's Url.
        ''' </summary>
        Public ReadOnly Property UrlWebService As String Implements IWebServerNFSe.UrlWebService
            Get
                If (Me.EmHomologacao) Then
                    Return URLHomologacao
                Else
                    Return URLProducao
                End If
            End Get
        End Property

        ''' <summary>
        ''' Fixed header sent as the first argument of every service call: declares data version
        ''' 2.00 in the service namespace, with no per-request content.
        ''' </summary>
        Public Function CabecarioMensagemXML() As String
            Dim xml As New StringBuilder
            xml.Append("<?xml version=""1.0"" encoding=""UTF-8""?>")
            xml.Append("<cabecalho xmlns=""http://www.abrasf.org.br/nfse.xsd"" versao=""2.00"">")
            xml.Append("<versaoDados>2.00</versaoDados>")
            xml.Append("</cabecalho>")
            Return xml.ToString()
        End Function

        ''' <summary>
        ''' Holds the end of the municipality's postal code range. It pairs by position with the
        ''' start returned by FaixaCepInicialMunicipio.
        ''' </summary>
        Public Overrides Function FaixaCepFinalMunicipio() As String()
            'PORTOVELHO/RO FINAL ...... : '76834999'
            Return {"76834999"}
        End Function

        Public Overrides Function FaixaCepInicialMunicipio() As String()
            'PORTOVELHO/RO INICIAL ..... : '76800001 '
            'FINAL ...... : '76834999'
            Return {"76800001 "}
        End Function

        ''' <summary>
        ''' Tax regime options offered for this municipality, each as code and description.
        ''' </summary>
        Public Overrides Function RegimeTributacao() As String()

            Return {"1 - Microempresa municipal", "2 - Estimativa", "3 - Sociedade de profissionais", "4 - Cooperativa"}

        End Function

        ''' <summary>
        ''' Codes 1 to 6 here are the only values VerificarInformacoesEnvioLoteMunicipio accepts for
        ''' NaturezaOperacao.
        ''' </summary>
        Public Overrides Function NaturezaOperacao() As String()

            Return {"1 - Tributação no município", "2 - Tributação fora do município", "3 - Isenção", "4 - Imune", "5 - Exigibilidade suspensa por decisão judicial", "6 - Exigibilidade suspensa por procedimento administrativo"}

        End Function

        ''' <summary>
        ''' True, so the homologation endpoint chosen in UrlWebService is available for this
        ''' municipality.
        ''' </summary>
        Public Overrides Function MunicipioPossuiSistemaHomologacao() As Boolean
            Return True
        End Function

        Public Overrides Function MunicipioConsultaLoteComStatusNaoProcessado() As Boolean
            Return True
        End Function

    End Class

End Namespace
