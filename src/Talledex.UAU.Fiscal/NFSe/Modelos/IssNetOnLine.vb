' Adapts the shared NFS-e service base to one municipal web service. For each service it supplies
' the schema files and their matching namespaces, and it signs the outgoing XML for lot submission
' and cancellation. Before each request it checks the data, and in the lot check it also rewrites
' some values for homologation and for foreign service takers. Each send method passes the first
' prepared XML to the matching SOAP operation and appends the reply to ArquivoXMLDadosRetorno.
' Problems are collected in MensagensServicos, and each method reports failure as False rather
' than throwing.
Imports Talledex.UAU.Fiscal.Fiscal.NFSe
Imports Talledex.UAU.Comp.Utilitarios.Web.XML
Imports Talledex.UAU.Comp.Utilitarios.Certificado.x509
Imports Talledex.UAU.Fiscal.NFSe.Estrutura.MensagensNFSe.MensagensServicosNFSe
Imports Talledex.UAU.Fiscal.NFSe.Estrutura

Namespace NFSe.Modelos
    ''' <summary>
    ''' Hidden from COM and MustInherit, so only derived classes are instantiated. They inherit all
    ''' schema, validation and transport behaviour from here.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public MustInherit Class IssNetOnLine
        Inherits Estrutura.TalledexServicosNFSeVersao1
        Implements Interfaces.IWebServerNFSe

#Region "Propriedades"
        ''' <summary>
        ''' Set once by the constructor and never changed here. The WebService property copies it
        ''' onto the proxy on every access.
        ''' </summary>
        Private UrlWebServiceValue As String
        ''' <summary>
        ''' Created on the first WebService access and reused after that. It stays Nothing until
        ''' then.
        ''' </summary>
        Private WebServiceValue As WsIssNetOnLine.Servicos
#End Region

        ''' <summary>
        ''' Stores the homologation flag in the inherited field that EmHomologacao returns. That
        ''' flag later drives the code overwrites in VerificarInformacoesEnvioLoteMunicipio.
        ''' </summary>
        Public Sub New(ByVal UrlWebService As String, ByVal NFSeHomologando As Boolean)
            EmHomologacaoValue = NFSeHomologando
            UrlWebServiceValue = UrlWebService
        End Sub

#Region "Métodos ligados ao processo de assinatura do arquivo XML para e envio a prefeitura"

        ''' <summary>
        ''' Signs only for CriarLoteRPS and CancelarRPS. Every other service falls through the
        ''' Select and returns True with the XML untouched. If PreparaCertificadoDigital fails,
        ''' False is returned without adding a pendency here. Any exception thrown while signing
        ''' becomes three pendency lines and False.
        ''' </summary>
        Protected Overrides Function AssinarArquivoEnvio(ByVal QualServico As Fiscal.NFSe.ServicosNFSe) As Boolean
            Dim XMLAssinador As New XMLAssinador
            Dim ArquivoXMLDadosEnvioString As String = ""
            Dim ColecaoCertificadosAssinadores As New X509Certificados

            Try
                Select Case QualServico
                    Case Fiscal.NFSe.ServicosNFSe.CriarLoteRPS
                        If PreparaCertificadoDigital() Then
                            ' Only the first item of ArquivoXMLDadosEnvio is signed. The list is
                            ' then replaced, so any further items are dropped.
                            ArquivoXMLDadosEnvioString = ArquivoXMLDadosEnvio(0)
                            ' A fresh list leaves exactly one entry, the signed text. The send
                            ' methods read that entry as ArquivoXMLDadosEnvio(0).
                            ArquivoXMLDadosEnvio = New List(Of String)
                            ' For lot submission, the whole document is signed in one call.
                            ArquivoXMLDadosEnvio.Add(XMLAssinador.AssinarDocumentoXML(ArquivoXMLDadosEnvioString, CertificadoDigital))
                        Else
                            Return False
                        End If
                    Case Fiscal.NFSe.ServicosNFSe.CancelarRPS
                        If PreparaCertificadoDigital() Then
                            ArquivoXMLDadosEnvioString = ArquivoXMLDadosEnvio(0)
                            ArquivoXMLDadosEnvio = New List(Of String)
                            ' For cancellation, AssinarElementos is given "Pedido",
                            ' "tc:InfPedidoCancelamento" and "id" instead of signing the whole
                            ' document.
                            ArquivoXMLDadosEnvio.Add(XMLAssinador.AssinarElementos(ArquivoXMLDadosEnvioString, CertificadoDigital, "Pedido", "tc:InfPedidoCancelamento", "id"))
                        Else
                            Return False
                        End If
                End Select
            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaAssinarArquivo)
                MensagensServicos.MensagemPendenciaAdd("A mensagem que o sistema retornou foi:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Lists exactly the two services that AssinarArquivoEnvio signs. Any other service reports
        ''' that no certificate is needed.
        ''' </summary>
        Public Overrides Function CertificadoObrigatorio(ByVal QualServico As Fiscal.NFSe.ServicosNFSe) As Boolean
            Select Case QualServico
                Case Fiscal.NFSe.ServicosNFSe.CriarLoteRPS,
                     Fiscal.NFSe.ServicosNFSe.CancelarRPS
                    Return True
                Case Else
                    Return False
            End Select
        End Function

#End Region

#Region "Métodos de suporte a construção do arquivo XML de envio para a prefeitura"

        ''' <summary>
        ''' Returns four entries: index 0 is the service-specific request schema, and indexes 1 to 3
        ''' are shared by every service. For a service not in the Select, index 0 stays Nothing.
        ''' </summary>
        Protected Overrides Function ArquivoSchemaMunicipio(ByVal QualServico As Fiscal.NFSe.ServicosNFSe) As String()
            Dim ArquivoSchema(3) As String

            Select Case QualServico
                Case Fiscal.NFSe.ServicosNFSe.CriarLoteRPS
                    ArquivoSchema(0) = NFSeArquivos.servico_enviar_lote_rps_envio
                Case Fiscal.NFSe.ServicosNFSe.SituacaoLoteRPS
                    ArquivoSchema(0) = NFSeArquivos.servico_consultar_situacao_lote_rps_envio
                Case Fiscal.NFSe.ServicosNFSe.ConsultarPeriodo
                    ArquivoSchema(0) = NFSeArquivos.servico_consultar_nfse_envio
                Case Fiscal.NFSe.ServicosNFSe.ConsultarRPS
                    ArquivoSchema(0) = NFSeArquivos.servico_consultar_nfse_rps_envio
                Case Fiscal.NFSe.ServicosNFSe.ConsultarLoteRPS
                    ArquivoSchema(0) = NFSeArquivos.servico_consultar_lote_rps_envio
                Case Fiscal.NFSe.ServicosNFSe.CancelarRPS
                    ArquivoSchema(0) = NFSeArquivos.servico_cancelar_nfse_envio
            End Select
            ArquivoSchema(1) = NFSeArquivos.tipos_complexos
            ArquivoSchema(2) = NFSeArquivos.tipos_simples
            ArquivoSchema(3) = NFSeArquivos.xmldsig_core_schema20020212
            Return ArquivoSchema
        End Function

        ''' <summary>
        ''' Index i here must name the namespace of schema i from ArquivoSchemaMunicipio. For
        ''' example, index 3 pairs the signature namespace with the xmldsig core schema. Reordering
        ''' one array without the other would mismatch them.
        ''' </summary>
        Protected Overrides Function NameSpaceMunicipio(ByVal QualServico As Fiscal.NFSe.ServicosNFSe) As String()
            ' Declared empty and then ReDim'd to indexes 0 to 3, giving the same four slots as the
            ' schema array.
            Dim [NameSpace]() As String = Nothing
            ReDim [NameSpace](3)

            Select Case QualServico
                Case Fiscal.NFSe.ServicosNFSe.CriarLoteRPS
                    [NameSpace](0) = "http://www.issnetonline.com.br/webserviceabrasf/vsd/servico_enviar_lote_rps_envio.xsd"
                Case Fiscal.NFSe.ServicosNFSe.SituacaoLoteRPS
                    [NameSpace](0) = "http://www.issnetonline.com.br/webserviceabrasf/vsd/servico_consultar_situacao_lote_rps_envio.xsd"
                Case Fiscal.NFSe.ServicosNFSe.ConsultarPeriodo
                    [NameSpace](0) = "http://www.issnetonline.com.br/webserviceabrasf/vsd/servico_consultar_nfse_envio.xsd"
                Case Fiscal.NFSe.ServicosNFSe.ConsultarRPS
                    [NameSpace](0) = "http://www.issnetonline.com.br/webserviceabrasf/vsd/servico_consultar_nfse_rps_envio.xsd"
                Case Fiscal.NFSe.ServicosNFSe.ConsultarLoteRPS
                    [NameSpace](0) = "http://www.issnetonline.com.br/webserviceabrasf/vsd/servico_consultar_lote_rps_envio.xsd"
                Case Fiscal.NFSe.ServicosNFSe.CancelarRPS
                    [NameSpace](0) = "http://www.issnetonline.com.br/webserviceabrasf/vsd/servico_cancelar_nfse_envio.xsd"
            End Select
            [NameSpace](1) = "http://www.issnetonline.com.br/webserviceabrasf/vsd/tipos_complexos.xsd"
            [NameSpace](2) = "http://www.issnetonline.com.br/webserviceabrasf/vsd/tipos_simples.xsd"
            ' The XML signature namespace, which lets the Signature element added by
            ' AssinarArquivoEnvio validate against schema 3.
            [NameSpace](3) = "http://www.w3.org/2000/09/xmldsig#"
            Return [NameSpace]
        End Function

        ''' <summary>
        ''' Name of the XSLT resource for this municipality, taken from the NFSeArquivos resources.
        ''' </summary>
        Protected Overrides ReadOnly Property ArquivoXSLTMunicipio() As String
            Get
                Return NFSeArquivos.IssNetOnLine
            End Get
        End Property

        ''' <summary>
        ''' Always reports that the municipality provides the e-mail service.
        ''' </summary>
        Public Overrides Function MunicipioPossuiServicoEmail() As Boolean
            Return True
        End Function
#End Region

#Region "Métodos Efetivos de Comunicação com a Prefeitura"
        ''' <summary>
        ''' Sends a cancellation request. Because ServicoWebServiceUtilizaCertificado is not
        ''' overridable and returns False, the client-certificate branch is skipped. The certificate
        ''' is then used only for the XML signature. The same pattern repeats in every send method
        ''' below.
        ''' </summary>
        Function CancelarRps(
            ) As Boolean Implements Interfaces.IWebServerNFSe.CancelarRps
            Try
                If ServicoWebServiceUtilizaCertificado Then
                    If Not PreparaCertificadoDigital() Then Return False
                    WebService.ClientCertificates.Add(CertificadoDigital)
                End If
                ' Raises the progress event before the blocking SOAP call, passing TotalExecucoes
                ' through.
                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                ' Sends the first outgoing XML and appends the reply. Earlier replies already in
                ' ArquivoXMLDadosRetorno are kept.
                ArquivoXMLDadosRetorno.Add(WebService.CancelarNfse(ArquivoXMLDadosEnvio(0)))
            Catch ex As Exception
                ' A transport or SOAP failure becomes four pendency lines, including the URL used,
                ' and the method returns False instead of throwing.
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Queries a lot by protocol through the ConsultarLoteRps operation, following the same
        ''' flow as CancelarRps.
        ''' </summary>
        Function ConsultarLoteRps(
            ) As Boolean Implements Interfaces.IWebServerNFSe.ConsultarLoteRPS
            Try
                If ServicoWebServiceUtilizaCertificado Then
                    If Not PreparaCertificadoDigital() Then Return False
                    WebService.ClientCertificates.Add(CertificadoDigital)
                End If
                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                ArquivoXMLDadosRetorno.Add(WebService.ConsultarLoteRps(ArquivoXMLDadosEnvio(0)))
            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Queries by period through the ConsultarNfse operation, following the same flow.
        ''' </summary>
        Function ConsultarPeriodo(
            ) As Boolean Implements Interfaces.IWebServerNFSe.ConsultarPeriodo
            Try
                If ServicoWebServiceUtilizaCertificado Then
                    If Not PreparaCertificadoDigital() Then Return False
                    WebService.ClientCertificates.Add(CertificadoDigital)
                End If
                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                ArquivoXMLDadosRetorno.Add(WebService.ConsultarNfse(ArquivoXMLDadosEnvio(0)))
            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Queries one RPS through the ConsultaNFSePorRPS operation, following the same flow.
        ''' </summary>
        Function ConsultarRps(
            ) As Boolean Implements Interfaces.IWebServerNFSe.ConsultarRPS
            Try
                If ServicoWebServiceUtilizaCertificado Then
                    If Not PreparaCertificadoDigital() Then Return False
                    WebService.ClientCertificates.Add(CertificadoDigital)
                End If
                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                ArquivoXMLDadosRetorno.Add(WebService.ConsultaNFSePorRPS(ArquivoXMLDadosEnvio(0)))
            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Reports the flag given to the constructor.
        ''' </summary>
        ReadOnly Property EmHomologacao As Boolean Implements Interfaces.IWebServerNFSe.EmHomologacao
            Get
                Return EmHomologacaoValue
            End Get
        End Property

        ''' <summary>
        ''' Submits the lot through RecepcionarLoteRps. The XML read here is the one
        ''' AssinarArquivoEnvio replaced, so signing has to run first for the signed text to be
        ''' sent.
        ''' </summary>
        Function EnviarLoteRps(
            ) As Boolean Implements Interfaces.IWebServerNFSe.EnviarLoteRPS
            Try
                If ServicoWebServiceUtilizaCertificado Then
                    If Not PreparaCertificadoDigital() Then Return False
                    WebService.ClientCertificates.Add(CertificadoDigital)
                End If
                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                ArquivoXMLDadosRetorno.Add(WebService.RecepcionarLoteRps(ArquivoXMLDadosEnvio(0)))
            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Fixed at False, so none of the send methods attach a client certificate to the HTTP
        ''' connection.
        ''' </summary>
        ReadOnly Property ServicoWebServiceUtilizaCertificado As Boolean Implements Interfaces.IWebServerNFSe.ServicoWebServiceUtilizaCertificado
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Queries lot status through ConsultarSituacaoLoteRPS, following the same flow.
        ''' </summary>
        Function SituacaoLoteRps() As Boolean Implements Interfaces.IWebServerNFSe.SituacaoLoteRPS
            Try
                If ServicoWebServiceUtilizaCertificado Then
                    If Not PreparaCertificadoDigital() Then Return False
                    WebService.ClientCertificates.Add(CertificadoDigital)
                End If
                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                ArquivoXMLDadosRetorno.Add(WebService.ConsultarSituacaoLoteRPS(ArquivoXMLDadosEnvio(0)))
            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Returns the URL from the constructor. It also appears in the failure messages.
        ''' </summary>
        ReadOnly Property UrlWebService As String Implements Interfaces.IWebServerNFSe.UrlWebService
            Get
                Return UrlWebServiceValue
            End Get
        End Property
#End Region

#Region "Métodos de suporte a verificações pré-envios"
        ''' <summary>
        ''' Every access reapplies the URL and user agent to the reused proxy. It also sets the
        ''' process-wide ServicePointManager.Expect100Continue to False, so request bodies are sent
        ''' without waiting for a 100 Continue reply; this affects every later request in the
        ''' process.
        ''' </summary>
        Protected ReadOnly Property WebService As WsIssNetOnLine.Servicos
            Get
                If WebServiceValue Is Nothing Then WebServiceValue = New WsIssNetOnLine.Servicos
                WebServiceValue.Url = UrlWebService
                System.Net.ServicePointManager.Expect100Continue = False
                WebServiceValue.UserAgent = UserAgent
                Return WebServiceValue
            End Get
        End Property

        ''' <summary>
        ''' Sent as the HTTP User-Agent header on every call.
        ''' </summary>
        Protected Const UserAgent As String = "UAU/10.06 (compatible; UAU software empresarial versão 10.06)"

        ''' <summary>
        ''' Checks the lot header, then each RPS, and changes some of the data it checks. Per-note
        ''' problems go to a MensagensNFSe keyed by company, control code and RPS number, and are
        ''' merged into MensagensServicos only if that note has any. The final result counts every
        ''' pendency in MensagensServicos, including any already there before this call.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesEnvioLoteMunicipio() As Boolean
            If Not Me.TalledexServicos(0).EnviarLoteRPS.PessoaLote.CNPJCPFSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If
            If Not Me.TalledexServicos(0).EnviarLoteRPS.PessoaLote.InscrMunicSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If
            If Not Me.TalledexServicos(0).EnviarLoteRPS.PessoaLote.Endereco.CodigoIBGESpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CodIBGE_cid)
            ElseIf EmHomologacao Then
                ' In homologation an IBGE code that is present is replaced with 999; a missing
                ' code is still reported.
                Me.TalledexServicos(0).EnviarLoteRPS.PessoaLote.Endereco.CodigoIBGE = 999
            End If
            Dim MensagensNota As MensagensNFSe
            For Each NotaFiscal As Global.Talledex.UAU.Fiscal.NFSe.Talledex.NotaFiscal In Me.TalledexServicos(0).EnviarLoteRPS.ListaRps
                MensagensNota = New MensagensNFSe(NotaFiscal.Empresa, NotaFiscal.CodigoControle, NotaFiscal.NumeroRPS)
                With NotaFiscal.Valores
                    ' OrElse skips the comparison when the total is unspecified. A specified total
                    ' of 0 is reported the same as a missing one.
                    If Not .TotalServicosSpecified OrElse .TotalServicos = 0 Then
                        MensagensNota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.ValTotServ_nfts)
                    End If
                End With
                ' A missing CNAE, or one longer than 8 characters, is reported; there is no
                ' minimum length. OrElse prevents reading Length on an unspecified CNAE.
                If Not NotaFiscal.CNAESpecified OrElse NotaFiscal.CNAE.Length > 8 Then
                    MensagensNota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CNAE_nf)
                    MensagensNota.MensagemPendenciaAdd("O código do CNAE para o município " & NomeMunicipio & " deve ter no máximo 8 digitos numericos.")
                End If
                ' Accepts 1 to 6, the same range as the six options returned by NaturezaOperacao.
                If Not NotaFiscal.NaturezaOperacaoSpecified OrElse NotaFiscal.NaturezaOperacao < 1 OrElse NotaFiscal.NaturezaOperacao > 6 Then
                    MensagensNota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NaturezaOperacao_nfse)
                End If
                ' Accepts type codes 1 to 3 only.
                If Not NotaFiscal.TipoSpecified OrElse NotaFiscal.Tipo < 1 OrElse NotaFiscal.Tipo > 3 Then
                    MensagensNota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Tipo_nf)
                End If
                ' Valid input is 0 or 1.
                If Not NotaFiscal.StatusSpecified OrElse NotaFiscal.Status < 0 OrElse NotaFiscal.Status > 1 Then
                    MensagensNota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Status_nf)
                Else
                    ' Shifts the status in place, for example 0 becomes 1 and 1 becomes 2. Running
                    ' this check twice on the same note would see the shifted value, and a 2 would
                    ' then be reported as invalid.
                    NotaFiscal.Status += 1 '' 1 - Normal | 2 - cancelada
                End If
                ' A missing series, or one longer than 5 characters, is reported.
                If Not NotaFiscal.SerieSpecified OrElse NotaFiscal.Serie.Length > 5 Then
                    MensagensNota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Serie_nf)
                    MensagensNota.MensagemPendenciaAdd("A Série da RPS para o município " & NomeMunicipio & " deve ter de 1 a 5 letras.")
                End If
                If Not NotaFiscal.DataEmissaoSpecified Then
                    MensagensNota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.DataEmis_nf)
                End If
                If Not NotaFiscal.PrestadorServicos.CNPJCPFSpecified Then
                    MensagensNota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Prestador_CNPJ_NfEnd)
                End If
                ' Uses And, so both sides are evaluated. A missing municipal registration is
                ' reported only when TipoInsc is 1.
                If Not NotaFiscal.PrestadorServicos.InscrMunicSpecified And NotaFiscal.PrestadorServicos.TipoInsc = 1 Then
                    MensagensNota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Prestador_InscrMunic_NfEnd)
                End If
                ' In homologation the provider and service IBGE codes are set to 999 whatever
                ' their Specified flags say. The Specified checks further down still apply.
                If EmHomologacao Then
                    NotaFiscal.PrestadorServicos.Endereco.CodigoIBGE = 999
                    NotaFiscal.CodigoIBGEServico = 999
                End If
                ' A domestic taker with TipoInsc 1 must have an IBGE code. For a foreign taker the
                ' address is rewritten instead of checked.
                If Not NotaFiscal.TomadorServicos.Endereco.CodigoIBGESpecified And NotaFiscal.TomadorServicos.TipoInsc = 1 And Not NotaFiscal.Extrangeiro Then
                    MensagensNota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Tomador_CodIBGE_NfEnd)
                    MensagensNota.MensagemPendenciaAdd("O código do IBGE para tomadores que são pessoas juridicas é obrigatório para o município " & NomeMunicipio)
                ElseIf NotaFiscal.Extrangeiro Then
                    ' For a foreign taker the CNPJ/CPF is unset, the IBGE code is set to 9999999
                    ' and the UF to "EX", both flagged as specified. The Specified flags of the
                    ' remaining address fields are cleared.
                    NotaFiscal.TomadorServicos.CNPJCPFSpecified = False
                    NotaFiscal.TomadorServicos.Endereco.CodigoIBGESpecified = True
                    NotaFiscal.TomadorServicos.Endereco.CodigoIBGE = 9999999
                    NotaFiscal.TomadorServicos.Endereco.UFSpecified = True
                    NotaFiscal.TomadorServicos.Endereco.UF = "EX"
                    NotaFiscal.TomadorServicos.Endereco.BairroSpecified = False
                    NotaFiscal.TomadorServicos.Endereco.CEPSpecified = False
                    NotaFiscal.TomadorServicos.Endereco.CodigoSIAFSpecified = False
                    NotaFiscal.TomadorServicos.Endereco.ComplementoSpecified = False
                    NotaFiscal.TomadorServicos.Endereco.EnderecoSpecified = False
                    NotaFiscal.TomadorServicos.Endereco.NomeCidadeSpecified = False
                    NotaFiscal.TomadorServicos.Endereco.NumeroCidadeSpecified = False
                    NotaFiscal.TomadorServicos.Endereco.NumeroSpecified = False
                End If
                ' The service code must be 1 to 4 characters. An empty but specified code is also
                ' reported.
                If Not NotaFiscal.CodServicoSpecified OrElse NotaFiscal.CodServico.Length < 1 OrElse NotaFiscal.CodServico.Length > 4 Then
                    MensagensNota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CodFisc_nf)
                    MensagensNota.MensagemPendenciaAdd("O código do serviço para o município " & NomeMunicipio & " deve ter de 1 a 4 letras.")
                End If
                ' The municipal taxation code must be 1 to 20 characters.
                If Not NotaFiscal.CodTributacaoMunicipioSpecified OrElse NotaFiscal.CodTributacaoMunicipio.Length < 1 OrElse NotaFiscal.CodTributacaoMunicipio.Length > 20 Then
                    MensagensNota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CodTributacaoMunicipio_nfse)
                    MensagensNota.MensagemPendenciaAdd("O código de tributação do município " & NomeMunicipio & " deve ter de 1 a 20 letras.")
                End If
                ' The provider's IBGE code is required whatever the homologation mode.
                If Not NotaFiscal.PrestadorServicos.Endereco.CodigoIBGESpecified Then
                    MensagensNota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Prestador_CodIBGE_NfEnd)
                End If
                ' A missing service IBGE code is reported for a domestic note. For a foreign note
                ' it is filled with 9999999 and flagged as specified.
                If Not NotaFiscal.CodigoIBGEServicoSpecified And Not NotaFiscal.Extrangeiro Then
                    MensagensNota.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Servico_CodIBGE_cid)
                ElseIf Not NotaFiscal.CodigoIBGEServicoSpecified And NotaFiscal.Extrangeiro Then
                    NotaFiscal.CodigoIBGEServicoSpecified = True
                    NotaFiscal.CodigoIBGEServico = 9999999
                End If
                ' Only notes with at least one problem add their grouped messages to the
                ' service-wide list.
                If MensagensNota.QuantidadePendencia > 0 Then
                    Me.MensagensServicos.MensagemPendenciaAdd(MensagensNota.MensagemPendencia)
                End If
            Next
            ' Returns False if anything was recorded, whether at lot level, for any note, or
            ' before this call.
            If Me.MensagensServicos.QuantidadePendencia > 0 Then Return False

            Return True
        End Function

        ''' <summary>
        ''' A status query needs the consulting party's CNPJ/CPF, municipal registration and
        ''' protocol. Each missing item adds one pendency.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesSituacaoLoteMunicipio() As Boolean

            If Not Me.TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If
            If Not Me.TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If
            If Not Me.TalledexServicos(0).Consultas.ProtocoloSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NumProtocoloRec_nflr)
            End If
            If Me.MensagensServicos.QuantidadePendencia > 0 Then Return False

            Return True
        End Function

        ''' <summary>
        ''' Applies the same three checks as the status query: CNPJ/CPF, municipal registration and
        ''' protocol.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaLoteMunicipio() As Boolean

            If Not Me.TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If
            If Not Me.TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If
            If Not Me.TalledexServicos(0).Consultas.ProtocoloSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NumProtocoloRec_nflr)
            End If
            If Me.MensagensServicos.QuantidadePendencia > 0 Then Return False

            Return True
        End Function

        ''' <summary>
        ''' A query by RPS needs the party identifiers plus the RPS number, series and type.
        ''' Presence is checked, but not length or range.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaRpsMunicipio() As Boolean

            If Not Me.TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If
            If Not Me.TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If
            If Not Me.TalledexServicos(0).Consultas.Rps.NumeroRPSSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NumRPS_nf)
            End If
            If Not Me.TalledexServicos(0).Consultas.Rps.SerieSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Serie_nf)
            End If
            If Not Me.TalledexServicos(0).Consultas.Rps.TipoSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Tipo_nf)
            End If
            If Me.MensagensServicos.QuantidadePendencia > 0 Then Return False

            Return True
        End Function

        ''' <summary>
        ''' Start and end dates must both be present. Their order is not compared.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaPeriodoMunicipio() As Boolean

            If Not Me.TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If
            If Not Me.TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If
            If Not Me.TalledexServicos(0).Consultas.DataInicioSpecified Then
                MensagensServicos.MensagemPendenciaAdd("A data de início da consulta por período é obrigatório.")
            End If
            If Not Me.TalledexServicos(0).Consultas.DataFinalSpecified Then
                MensagensServicos.MensagemPendenciaAdd("A data de final da consulta por período é obrigatório.")
            End If
            If Me.MensagensServicos.QuantidadePendencia > 0 Then Return False

            Return True
        End Function

        ''' <summary>
        ''' A cancellation needs the party identifiers, the party's IBGE code, a cancellation reason
        ''' and the NFS-e number. All missing items are reported before returning.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesCancelarRpsMunicipio() As Boolean
            If Not Me.TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If
            If Not Me.TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If
            If Not Me.TalledexServicos(0).Consultas.PessoaConsulta.Endereco.CodigoIBGESpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CodIBGE_cid)
            End If
            If Not Me.TalledexServicos(0).Consultas.MotivoCancelamentoSpecified Then
                MensagensServicos.MensagemPendenciaAdd("O motivo do cancelamento da NFSe não foi informado.")
            End If
            If Not Me.TalledexServicos(0).Consultas.Rps.NumeroNFSeSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NumNfAux_nf)
            End If
            If Me.MensagensServicos.QuantidadePendencia > 0 Then Return False

            Return True
        End Function

        ''' <summary>
        ''' Four tax-regime options, each text starting with its code.
        ''' </summary>
        Public Overrides Function RegimeTributacao() As String()
            Return {"1 - Microempresa municipal",
                    "2 - Estimativa",
                    "3 - Sociedade de profissionais",
                    "4 - Cooperativa"}
        End Function

        ''' <summary>
        ''' Six options whose codes 1 to 6 match the range accepted for NaturezaOperacao in the lot
        ''' check.
        ''' </summary>
        Public Overrides Function NaturezaOperacao() As String()
            Return {"1 - Tributação no município",
                    "2 - Tributação fora do município",
                    "3 - Isenção",
                    "4 - Imune",
                    "5 - Exigibilidade suspensa por decisão judicial",
                    "6 - Exigibilidade suspensa por procedimento administrativo"}
        End Function

        ''' <summary>
        ''' Reports that a homologation environment exists, which is what makes the 999 overwrites
        ''' in the lot check reachable.
        ''' </summary>
        Public Overrides Function MunicipioPossuiSistemaHomologacao() As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Reports False, meaning lots with an unprocessed status are not queried for this
        ''' municipality.
        ''' </summary>
        Public Overrides Function MunicipioConsultaLoteComStatusNaoProcessado() As Boolean
            Return False
        End Function
#End Region

    End Class
End Namespace
