' Adapts the shared NFS-e service base to one municipality's SOAP web service: it validates
' request data, signs the outgoing XML, sends it and normalises the reply. The constructor fixes
' the endpoint (production or homologation), and the lazily built proxy is reused by every call.
' Each service method checks the data in TalledexServicos, signs it with the certificate, and
' posts only the first item of ArquivoXMLDadosEnvio. Each response passes through
' FormatarMensagemRetorno and is appended to ArquivoXMLDadosRetorno. Any failure is reported as a
' pendency in MensagensServicos and ends in False, never in an exception.
Option Explicit On

Imports System.Text
Imports Talledex.UAU.Fiscal.NFSe.Estrutura
Imports Talledex.UAU.Fiscal.NFSe.Interfaces

Namespace NFSe.Municipios
    Public Class Fortaleza
        Inherits TalledexServicosNFSeVersao1
        Implements IWebServerNFSe

#Region "Local variables"
        ''' <summary>
        ''' The production and homologation endpoint addresses; the constructor picks exactly one of
        ''' them, and the proxy is pointed at it on every access.
        ''' </summary>
        Private Const uRLProducaoFortaleza As String = "https://iss.fortaleza.ce.gov.br/grpfor-iss/ServiceGinfesImplService?wsdl"
        Private Const uRLHomologacaoFortaleza As String = "http://isshomo.sefin.fortaleza.ce.gov.br/grpfor-iss/ServiceGinfesImplService?wsdl"
        ''' <summary>
        ''' Fixed header XML passed as the first argument to every V3 operation (send, lot status,
        ''' lot query, RPS query, period query); the cancel operation takes no header.
        ''' </summary>
        Private Const cabecalho As String = "<cabecalho versao=""3"" xmlns=""http://www.ginfes.com.br/cabecalho_v03.xsd""><versaoDados>3</versaoDados></cabecalho>"
        ''' <summary>
        ''' Alterando o valor por padrão do atributo User-Agent
        ''' </summary>
        Private Const UserAgent As String = "UAU/10.06 (compatible; UAU software empresarial versão 10.06)"
        ''' <summary>
        ''' Cached proxy, created on first use by the WebService property and kept for the object's
        ''' lifetime, so client certificates added to it accumulate across calls.
        ''' </summary>
        Private WebServiceValue As WsFortalezaSefin.ServiceGinfesImplServiceService
        ''' <summary>
        ''' Set once in the constructor and never changed, so an instance cannot switch between
        ''' production and homologation after creation.
        ''' </summary>
        Private ReadOnly UrlWebServiceValue As String
#End Region

#Region "Propriedades"
        ''' <summary>
        ''' Stores the homologation flag in the base-class field EmHomologacaoValue and picks the
        ''' matching URL; IIf evaluates both constants and returns Object, hence the CStr. Example:
        ''' New Fortaleza(True) points every later call at the homologation address.
        ''' </summary>
        Public Sub New(NFSeHomologando As Boolean)
            EmHomologacaoValue = NFSeHomologando
            UrlWebServiceValue = CStr(IIf(NFSeHomologando, uRLHomologacaoFortaleza, uRLProducaoFortaleza))
        End Sub

        ''' <summary>
        ''' Creates the proxy only when none is cached, but reassigns Url and UserAgent on every
        ''' access, so both always match this instance's settings before a call.
        ''' </summary>
        Protected ReadOnly Property WebService As WsFortalezaSefin.ServiceGinfesImplServiceService
            Get
                If WebServiceValue Is Nothing Then
                    WebServiceValue = New WsFortalezaSefin.ServiceGinfesImplServiceService()
                End If
                WebServiceValue.Url = UrlWebService
                ' ServicePointManager is process-wide, so turning off the Expect 100-Continue
                ' handshake here affects every HTTP request the process makes, not only this
                ' proxy.
                System.Net.ServicePointManager.Expect100Continue = False
                WebServiceValue.UserAgent = UserAgent

                Return WebServiceValue
            End Get
        End Property

        ''' <summary>
        ''' Concatenated into user messages such as "prefeitura " &amp; NomeMunicipio, which is why
        ''' it carries the preposition "de".
        ''' </summary>
        Public Overrides ReadOnly Property NomeMunicipio As String
            Get
                Return "de Fortaleza"
            End Get
        End Property

        Public ReadOnly Property UrlWebService As String Implements IWebServerNFSe.UrlWebService
            Get
                Return UrlWebServiceValue
            End Get
        End Property

        Public ReadOnly Property EmHomologacao As Boolean Implements IWebServerNFSe.EmHomologacao
            Get
                Return EmHomologacaoValue
            End Get
        End Property

        ''' <summary>
        ''' Always True, so every web method below runs its certificate branch before calling the
        ''' service.
        ''' </summary>
        Public ReadOnly Property ServicoWebServiceUtilizaCertificado As Boolean Implements IWebServerNFSe.ServicoWebServiceUtilizaCertificado
            Get
                Return True
            End Get
        End Property

        Protected Overrides ReadOnly Property NomeSiteVerificarNFSe As String
            Get
                Return "http://iss.fortaleza.ce.gov.br/"
            End Get
        End Property
        Protected Overrides ReadOnly Property ArquivoXSLTMunicipio As String
            Get
                Return NFSeArquivos.Fortaleza
            End Get
        End Property

        ''' <summary>
        ''' Returns an empty string whatever the record set or link type, so no access link is built
        ''' for this municipality.
        ''' </summary>
        Public Overrides Function MontarLinkAcessoNFSe(RecordSet As UAUADODB.Recordset, Optional TipoLink As Fiscal.NFSe.ModoGerarLinkNFSe = Fiscal.NFSe.ModoGerarLinkNFSe.Email) As String
            Return ""
        End Function

        Public Overrides Function LegislacaoRpsMunicipio() As String
            Return "Este documento não é válido como Nota Fiscal de Serviços, mas apenas como recibo provisório e deverá obrigatoriamente ser convertido em nota eletrônica no prazo estabelecido pelo município. Consulte a conversão deste documento em nota eletrônica no site da prefeitura."
        End Function
        ''' <summary>
        ''' One range only: this final value pairs with the one-element array from
        ''' FaixaCepInicialMunicipio, covering 60000001 through 61599999.
        ''' </summary>
        Public Overrides Function FaixaCepFinalMunicipio() As String()
            Dim FaixaCep(0) As String
            FaixaCep(0) = "61599999"
            Return FaixaCep
        End Function
        Public Overrides Function FaixaCepInicialMunicipio() As String()
            Dim FaixaCep(0) As String
            FaixaCep(0) = "60000001"
            Return FaixaCep
        End Function
#End Region

#Region "Funções Web Service - Fortaleza"
        ''' <summary>
        ''' Sends the lot RPS XML. PreparaCertificadoDigital must succeed first; if it returns False
        ''' the method returns False without adding a pendency of its own. The signed document is
        ''' expected at index 0 of ArquivoXMLDadosEnvio, and any later items are not sent.
        ''' </summary>
        Public Function EnviarLoteRps() As Boolean Implements IWebServerNFSe.EnviarLoteRps
            Try
                If ServicoWebServiceUtilizaCertificado Then
                    If Not PreparaCertificadoDigital() Then
                        Return False
                    End If
                    ' Adds CertificadoDigital to the cached proxy's collection on each call,
                    ' because the proxy instance outlives the call.
                    WebService.ClientCertificates.Add(CertificadoDigital)
                End If
                ' Raises the progress event with TotalExecucoes before the blocking SOAP call, so
                ' the caller can show the wait message.
                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                ' The raw reply is stripped of namespace prefixes and attributes by
                ' FormatarMensagemRetorno and appended, not replacing earlier replies in
                ' ArquivoXMLDadosRetorno.
                ArquivoXMLDadosRetorno.Add(FormatarMensagemRetorno(WebService.RecepcionarLoteRpsV3(cabecalho, ArquivoXMLDadosEnvio.Item(0))))
                Return True
            Catch ex As Exception
                ' Any exception, including a missing item 0 in ArquivoXMLDadosEnvio or a SOAP
                ' fault, becomes four pendency lines: the generic message, the URL used, a label
                ' and the exception text.
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Same flow as EnviarLoteRps, but queries the processing status of a lot already sent,
        ''' using the request built from the lot protocol.
        ''' </summary>
        Public Function SituacaoLoteRps() As Boolean Implements IWebServerNFSe.SituacaoLoteRps
            Try
                If ServicoWebServiceUtilizaCertificado Then
                    If Not PreparaCertificadoDigital() Then
                        Return False
                    End If
                    WebService.ClientCertificates.Add(CertificadoDigital)
                End If
                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                ArquivoXMLDadosRetorno.Add(FormatarMensagemRetorno(WebService.ConsultarSituacaoLoteRpsV3(cabecalho, ArquivoXMLDadosEnvio.Item(0))))
                Return True
            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Same flow as EnviarLoteRps, but fetches the notes produced from a lot by its protocol.
        ''' </summary>
        Public Function ConsultarLoteRps() As Boolean Implements IWebServerNFSe.ConsultarLoteRps
            Try
                If ServicoWebServiceUtilizaCertificado Then
                    If Not PreparaCertificadoDigital() Then
                        Return False
                    End If
                    WebService.ClientCertificates.Add(CertificadoDigital)
                End If
                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                ArquivoXMLDadosRetorno.Add(FormatarMensagemRetorno(WebService.ConsultarLoteRpsV3(cabecalho, ArquivoXMLDadosEnvio.Item(0))))
                Return True
            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Same flow as EnviarLoteRps, but looks up the note issued for one RPS identified by
        ''' number, series and type.
        ''' </summary>
        Public Function ConsultarRps() As Boolean Implements IWebServerNFSe.ConsultarRps
            Try
                If ServicoWebServiceUtilizaCertificado Then
                    If Not PreparaCertificadoDigital() Then
                        Return False
                    End If
                    WebService.ClientCertificates.Add(CertificadoDigital)
                End If
                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                ArquivoXMLDadosRetorno.Add(FormatarMensagemRetorno(WebService.ConsultarNfsePorRpsV3(cabecalho, ArquivoXMLDadosEnvio.Item(0))))
                Return True
            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Same flow as EnviarLoteRps, but lists notes issued between the start and end dates
        ''' checked in VerificarInformacoesConsultaPeriodoMunicipio.
        ''' </summary>
        Public Function ConsultarPeriodo() As Boolean Implements IWebServerNFSe.ConsultarPeriodo
            Try
                If ServicoWebServiceUtilizaCertificado Then
                    If Not PreparaCertificadoDigital() Then
                        Return False
                    End If
                    WebService.ClientCertificates.Add(CertificadoDigital)
                End If
                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                ArquivoXMLDadosRetorno.Add(FormatarMensagemRetorno(WebService.ConsultarNfseV3(cabecalho, ArquivoXMLDadosEnvio.Item(0))))
                Return True
            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Same flow as the other web methods, but calls the cancel operation, which uses the v02
        ''' schemas and namespaces chosen below.
        ''' </summary>
        Public Function CancelarRps() As Boolean Implements IWebServerNFSe.CancelarRps
            Try
                If ServicoWebServiceUtilizaCertificado Then
                    If Not PreparaCertificadoDigital() Then
                        Return False
                    End If
                    WebService.ClientCertificates.Add(CertificadoDigital)
                End If
                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                ' Unlike the V3 operations, CancelarNfse receives only the XML body, so cabecalho
                ' is not sent here.
                ArquivoXMLDadosRetorno.Add(FormatarMensagemRetorno(WebService.CancelarNfse(ArquivoXMLDadosEnvio.Item(0))))
                Return True
            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
        End Function
#End Region

#Region "Verificações dos arquivos"
        ''' <summary>
        ''' Returns True for every service, including the queries, so no request is built without a
        ''' certificate.
        ''' </summary>
        Public Overrides Function CertificadoObrigatorio(QualServico As Fiscal.NFSe.ServicosNFSe) As Boolean
            Return True
        End Function
        Public Overrides Function MunicipioPossuiServicoEmail() As Boolean
            Return False
        End Function
        Public Overrides Function MunicipioPossuiSistemaHomologacao() As Boolean
            Return True
        End Function
        Public Overrides Function MunicipioConsultaLoteComStatusNaoProcessado() As Boolean
            Return False
        End Function
        ''' <summary>
        ''' The codes 1 to 6 listed here are the same range VerificarInformacoesEnvioLoteMunicipio
        ''' accepts for nfs.NaturezaOperacao.
        ''' </summary>
        Public Overrides Function NaturezaOperacao() As String()
            'De acordo com a pagina 19 do documento "02_MR_DT_PSE_EmissaoNfse_v2.01".
            Dim natureza(5) As String

            natureza(0) = "1 - Tributação no município"
            natureza(1) = "2 - Tributação fora do município"
            natureza(2) = "3 - Isenção"
            natureza(3) = "4 - Imune"
            natureza(4) = "5 - Exigibilidade suspensa por decisão judicial"
            natureza(5) = "6 - Exigibilidade suspensa por procedimento administrativo"

            Return natureza
        End Function
        ''' <summary>
        ''' Four regime entries, numbered 1 to 4 in the text of each entry.
        ''' </summary>
        Public Overrides Function RegimeTributacao() As String()
            'De acordo com a pagina 16 do documento "02_MR_DT_PSE_EmissaoNfse_v2.01".
            Dim Regimes(3) As String

            Regimes(0) = "1 - Microempresa municipal"
            Regimes(1) = "2 - Estimativa"
            Regimes(2) = "3 - Sociedade de profissionais"
            Regimes(3) = "4 - Cooperativa"

            Return Regimes
        End Function
        ''' <summary>
        ''' Checks the lot header once, then each RPS in the lot. Each note's problems go into its
        ''' own MensagensNFSe and are merged into MensagensServicos as one entry. Besides checking,
        ''' it rewrites some fields in place (ISS rate, status, foreign-taker address and service
        ''' IBGE code), so it must run before the XML is generated from these objects.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesEnvioLoteMunicipio() As Boolean
            ' Only the first entry in TalledexServicos is checked, and the same holds for every
            ' validation below.
            If TalledexServicos.Item(0).EnviarLoteRPS.PessoaLote.CNPJCPFSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If
            If TalledexServicos.Item(0).EnviarLoteRPS.PessoaLote.InscrMunicSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If
            If TalledexServicos.Item(0).EnviarLoteRPS.PessoaLote.Endereco.CodigoIBGESpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CodIBGE_cid)
            End If
            Dim ms As MensagensNFSe
            For Each nfs As Global.Talledex.UAU.Fiscal.NFSe.Talledex.NotaFiscal In TalledexServicos.Item(0).EnviarLoteRPS.ListaRps
                ' A new collector for each note, keyed by company, control code and RPS number, so
                ' messages point to the exact note.
                ms = New MensagensNFSe(nfs.Empresa, nfs.CodigoControle, nfs.NumeroRPS)

                With nfs.Valores
                    ' Zero counts as missing, so a note with TotalServicos = 0 gets a pendency
                    ' even when the field is flagged as specified.
                    If .TotalServicosSpecified = False OrElse .TotalServicos = 0 Then
                        ms.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.ValTotServ_nfts)
                    End If
                    ' Converts the rate from percent to a fraction on the note itself, for example
                    ' 5 becomes 0.05; since this is done in place, a second pass over the same
                    ' note would divide it again.
                    .ValorAliquotaISS = .ValorAliquotaISS / 100
                End With

                ' Accepts only 1 to 6, the codes listed by NaturezaOperacao(); for example 7, or
                ' an unset value, is reported.
                If nfs.NaturezaOperacaoSpecified = False OrElse nfs.NaturezaOperacao < 1 OrElse nfs.NaturezaOperacao > 6 Then
                    ms.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NaturezaOperacao_nfse)
                End If

                ' Accepts only types 1 to 3.
                If nfs.TipoSpecified = False OrElse nfs.Tipo < 1 OrElse nfs.Tipo > 3 Then
                    ms.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Tipo_nf)
                End If

                ' The input status must be 0 or 1; only when valid is it shifted to the 1-based
                ' value the file uses, so 0 becomes 1 and 1 becomes 2. Invalid values are reported
                ' and left unchanged.
                If nfs.StatusSpecified = False OrElse nfs.Status < 0 OrElse nfs.Status > 1 Then
                    ms.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Status_nf)
                Else
                    nfs.Status += 1
                End If
                ' Rejects a missing series, an empty one or one longer than 5 characters.
                If nfs.SerieSpecified = False OrElse nfs.Serie.Length < 1 OrElse nfs.Serie.Length > 5 Then
                    ms.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Serie_nf)
                    ms.MensagemPendenciaAdd("A Série da RPS para o município " & NomeMunicipio & " deve ter de 1 a 5 caracteres.")
                End If
                If nfs.DataEmissaoSpecified = False Then
                    ms.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.DataEmis_nf)
                End If
                If nfs.PrestadorServicos.CNPJCPFSpecified = False Then
                    ms.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Prestador_CNPJ_NfEnd)
                End If
                ' The municipal registration is demanded only when the provider's TipoInsc is 1;
                ' other registration types pass without it.
                If nfs.PrestadorServicos.InscrMunicSpecified = False And nfs.PrestadorServicos.TipoInsc = 1 Then
                    ms.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Prestador_InscrMunic_NfEnd)
                End If

                'Tomadores que são Pessoas Jurídicas
                If nfs.TomadorServicos.Endereco.CodigoIBGESpecified = False And nfs.TomadorServicos.TipoInsc = 1 And nfs.Extrangeiro = False Then
                    ' Reached only for a domestic taker with TipoInsc = 1 and no IBGE code;
                    ' domestic takers of other types pass without a code.
                    ms.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Tomador_CodIBGE_NfEnd)
                    ms.MensagemPendenciaAdd("O código do IBGE para tomadores que são pessoas juridicas é obrigatório para o município " & NomeMunicipio)
                    '' Tomadores estrangeiros 
                ElseIf nfs.Extrangeiro Then
                    nfs.TomadorServicos.CNPJCPFSpecified = False    ' Informar apenas código de nacionalidade
                    nfs.TomadorServicos.Endereco.CodigoIBGESpecified = True
                    nfs.TomadorServicos.Endereco.CodigoIBGE = 9999999
                    nfs.TomadorServicos.Endereco.UFSpecified = False
                    nfs.TomadorServicos.Endereco.BairroSpecified = False
                    nfs.TomadorServicos.Endereco.CEPSpecified = False
                    nfs.TomadorServicos.Endereco.CodigoSIAFSpecified = False
                    nfs.TomadorServicos.Endereco.ComplementoSpecified = False
                    nfs.TomadorServicos.Endereco.EnderecoSpecified = False
                    nfs.TomadorServicos.Endereco.NumeroCidadeSpecified = False
                    nfs.TomadorServicos.Endereco.NumeroSpecified = False
                End If

                ' Service code length must be 1 to 5 characters; for example "010701" (6
                ' characters) is rejected with both the standard and the length message.
                If nfs.CodServicoSpecified = False OrElse nfs.CodServico.Length < 1 OrElse nfs.CodServico.Length > 5 Then
                    ms.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CodFisc_nf)
                    ms.MensagemPendenciaAdd("O código do serviço para o município " & NomeMunicipio & " deve ter de 1 a 5 caracteres.")
                End If
                ' The municipal taxation code must be exactly 9 characters; 8 or 10 both fail.
                If nfs.CodTributacaoMunicipioSpecified = False OrElse nfs.CodTributacaoMunicipio.Length <> 9 Then
                    ms.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CodTributacaoMunicipio_nfse)
                    ms.MensagemPendenciaAdd("O código de tributação do município " & NomeMunicipio & " deve ter 9 caracteres.")
                End If
                If nfs.PrestadorServicos.Endereco.CodigoIBGESpecified = False Then
                    ms.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Prestador_CodIBGE_NfEnd)
                End If
                ' Se for fora de do brasil, não inserir o código do IBGE 
                If nfs.CodigoIBGEServicoSpecified = False And nfs.Extrangeiro = False Then
                    ' A domestic note without the service IBGE code is a pendency; the ElseIf
                    ' below fills the code only for foreign notes, and a code already given is
                    ' never overwritten.
                    ms.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Servico_CodIBGE_cid)
                ElseIf nfs.CodigoIBGEServicoSpecified = False And nfs.Extrangeiro = True Then
                    nfs.CodigoIBGEServicoSpecified = True
                    nfs.CodigoIBGEServico = 9999999
                End If
                ' Only notes with at least one problem add an entry, so clean notes leave
                ' MensagensServicos untouched.
                If ms.QuantidadePendencia > 0 Then
                    MensagensServicos.MensagemPendenciaAdd(ms.MensagemPendencia)
                End If
            Next
            ' The count covers the whole shared MensagensServicos, so pendencies added before this
            ' method ran, including the lot-header checks above, also make it return False.
            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If
        End Function
        ''' <summary>
        ''' Checks the status-of-lot query: the company's CNPJ/CPF, municipal registration and the
        ''' lot protocol must be set. As with every check here, the result reflects all pendencies
        ''' in MensagensServicos, not only the ones added here.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesSituacaoLoteMunicipio() As Boolean
            If TalledexServicos.Item(0).Consultas.PessoaConsulta.CNPJCPFSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If
            If TalledexServicos.Item(0).Consultas.PessoaConsulta.InscrMunicSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If
            If TalledexServicos.Item(0).Consultas.ProtocoloSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NumProtocoloRec_nflr)
            End If
            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If
        End Function
        ''' <summary>
        ''' Same three checks as VerificarInformacoesSituacaoLoteMunicipio, since both the lot query
        ''' and the lot status query are keyed by protocol.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaLoteMunicipio() As Boolean
            If TalledexServicos.Item(0).Consultas.PessoaConsulta.CNPJCPFSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If
            If TalledexServicos.Item(0).Consultas.PessoaConsulta.InscrMunicSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If
            If TalledexServicos.Item(0).Consultas.ProtocoloSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NumProtocoloRec_nflr)
            End If
            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If
        End Function
        ''' <summary>
        ''' Checks the RPS query: besides company identity it needs the RPS number, series and type,
        ''' the three fields that identify one RPS.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaRpsMunicipio() As Boolean
            If TalledexServicos.Item(0).Consultas.PessoaConsulta.CNPJCPFSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If
            If TalledexServicos.Item(0).Consultas.PessoaConsulta.InscrMunicSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If
            If TalledexServicos.Item(0).Consultas.Rps.NumeroRPSSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NumRPS_nf)
            End If
            If TalledexServicos.Item(0).Consultas.Rps.SerieSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Serie_nf)
            End If
            If TalledexServicos.Item(0).Consultas.Rps.TipoSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Tipo_nf)
            End If
            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If
        End Function
        ''' <summary>
        ''' Checks the period query: both the start and end dates are required, but their order is
        ''' not checked here.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaPeriodoMunicipio() As Boolean
            If TalledexServicos.Item(0).Consultas.PessoaConsulta.CNPJCPFSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If
            If TalledexServicos.Item(0).Consultas.PessoaConsulta.InscrMunicSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If
            If TalledexServicos.Item(0).Consultas.DataInicioSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd("A data de início da consulta por período é obrigatório.")
            End If
            If TalledexServicos.Item(0).Consultas.DataFinalSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd("A data de final da consulta por período é obrigatório.")
            End If
            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If
        End Function
        ''' <summary>
        ''' Checks the cancel request: it needs company identity, the company's IBGE city code, a
        ''' cancellation reason and the NFS-e number (not the RPS number) of the note to cancel.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesCancelarRpsMunicipio() As Boolean
            If TalledexServicos.Item(0).Consultas.PessoaConsulta.CNPJCPFSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If
            If TalledexServicos.Item(0).Consultas.PessoaConsulta.InscrMunicSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If
            If TalledexServicos.Item(0).Consultas.PessoaConsulta.Endereco.CodigoIBGESpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CodIBGE_cid)
            End If
            If TalledexServicos.Item(0).Consultas.MotivoCancelamentoSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd("O motivo do cancelamento da NFSe não foi informado.")
            End If
            If TalledexServicos.Item(0).Consultas.Rps.NumeroNFSeSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NumNfAux_nf)
            End If
            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If
        End Function
#End Region

#Region "Assinaturas dos arquivos"
        ''' <summary>
        ''' Signs the first pending document with the certificate and leaves the signed XML as the
        ''' only item in ArquivoXMLDadosEnvio. It returns False when the certificate cannot be
        ''' prepared, and turns signing exceptions into pendencies. QualServico does not change how
        ''' the document is signed.
        ''' </summary>
        Protected Overrides Function AssinarArquivoEnvio(QualServico As Fiscal.NFSe.ServicosNFSe) As Boolean
            Dim mXMLAssinador As New Comp.Utilitarios.Web.XML.XMLAssinador
            Dim mDocumento As String = ""
            Dim cx509 As New Comp.Utilitarios.Certificado.x509.X509Certificados
            Try
                If PreparaCertificadoDigital() = True Then
                    mDocumento = ArquivoXMLDadosEnvio.Item(0)
                    ' A new list is assigned rather than editing item 0, so any items after the
                    ' first are dropped and only the signed document remains for the web methods.
                    ArquivoXMLDadosEnvio = New List(Of String)
                    ArquivoXMLDadosEnvio.Add(mXMLAssinador.AssinarDocumentoXML(mDocumento, CertificadoDigital))
                Else
                    Return False
                End If
            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaAssinarArquivo)
                MensagensServicos.MensagemPendenciaAdd("A mensagem que o sistema retornou foi:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function
#End Region

#Region "Root Elemento, Schema, Namespace e Arquivo de Log"
        ''' <summary>
        ''' Each service gets three schemas in the same order: the request schema, the shared types
        ''' schema and the XML-signature schema. Any other service yields Nothing.
        ''' </summary>
        Protected Overrides Function ArquivoSchemaMunicipio(QualServico As Fiscal.NFSe.ServicosNFSe) As String()
            Select Case QualServico
                Case Fiscal.NFSe.ServicosNFSe.CriarLoteRPS
                    ' Ginfes
                    Return {NFSeArquivos.servico_enviar_lote_rps_envio_v03, NFSeArquivos.tipos_v03, NFSeArquivos.xmldsig_core_schema20020212_v03}
                Case Fiscal.NFSe.ServicosNFSe.SituacaoLoteRPS
                    Return {NFSeArquivos.servico_consultar_situacao_lote_rps_envio_v03, NFSeArquivos.tipos_v03, NFSeArquivos.xmldsig_core_schema20020212_v03}
                Case Fiscal.NFSe.ServicosNFSe.ConsultarPeriodo
                    Return {NFSeArquivos.servico_consultar_nfse_envio_v03, NFSeArquivos.tipos_v03, NFSeArquivos.xmldsig_core_schema20020212_v03}
                Case Fiscal.NFSe.ServicosNFSe.ConsultarRPS
                    Return {NFSeArquivos.servico_consultar_nfse_rps_envio_v03, NFSeArquivos.tipos_v03, NFSeArquivos.xmldsig_core_schema20020212_v03}
                Case Fiscal.NFSe.ServicosNFSe.ConsultarLoteRPS
                    Return {NFSeArquivos.servico_consultar_lote_rps_envio_v03, NFSeArquivos.tipos_v03, NFSeArquivos.xmldsig_core_schema20020212_v03}
                Case Fiscal.NFSe.ServicosNFSe.CancelarRPS
                    ' Cancel is the only case validated against the v02 request and types schemas,
                    ' while its signature schema is the same as the others.
                    Return {NFSeArquivos.servico_cancelar_nfse_envio_v02, NFSeArquivos.tipos_v02, NFSeArquivos.xmldsig_core_schema20020212_v03}
                Case Else
                    Return Nothing
            End Select
        End Function
        ''' <summary>
        ''' Returns namespaces in the same order as the ArquivoSchemaMunicipio array for the same
        ''' service (request, types, signature), so index i of one matches index i of the other;
        ''' other services get Nothing.
        ''' </summary>
        Protected Overrides Function NameSpaceMunicipio(QualServico As Fiscal.NFSe.ServicosNFSe) As String()
            Select Case QualServico
                Case Fiscal.NFSe.ServicosNFSe.CriarLoteRPS
                    Return {"http://www.ginfes.com.br/servico_enviar_lote_rps_envio_v03.xsd",
                            "http://www.ginfes.com.br/tipos_v03.xsd",
                            "http://www.w3.org/2000/09/xmldsig#"}
                Case Fiscal.NFSe.ServicosNFSe.SituacaoLoteRPS
                    Return {"http://www.ginfes.com.br/servico_consultar_situacao_lote_rps_envio_v03.xsd",
                            "http://www.ginfes.com.br/tipos_v03.xsd",
                            "http://www.w3.org/2000/09/xmldsig#"}
                Case Fiscal.NFSe.ServicosNFSe.ConsultarPeriodo
                    Return {"http://www.ginfes.com.br/servico_consultar_nfse_envio_v03.xsd",
                            "http://www.ginfes.com.br/tipos_v03.xsd",
                            "http://www.w3.org/2000/09/xmldsig#"}
                Case Fiscal.NFSe.ServicosNFSe.ConsultarRPS
                    Return {"http://www.ginfes.com.br/servico_consultar_nfse_rps_envio_v03.xsd",
                            "http://www.ginfes.com.br/tipos_v03.xsd",
                            "http://www.w3.org/2000/09/xmldsig#"}
                Case Fiscal.NFSe.ServicosNFSe.ConsultarLoteRPS
                    Return {"http://www.ginfes.com.br/servico_consultar_lote_rps_envio_v03.xsd",
                            "http://www.ginfes.com.br/tipos_v03.xsd",
                            "http://www.w3.org/2000/09/xmldsig#"}
                Case Fiscal.NFSe.ServicosNFSe.CancelarRPS
                    ' The cancel namespaces carry no version suffix, matching the v02 schemas
                    ' chosen for cancel in ArquivoSchemaMunicipio.
                    Return {"http://www.ginfes.com.br/servico_cancelar_nfse_envio",
                            "http://www.ginfes.com.br/tipos",
                            "http://www.w3.org/2000/09/xmldsig#"}
                Case Else
                    Return Nothing
            End Select
        End Function

#End Region

#Region "Funções Auxiliares"

        ''' <summary>
        '''
        ''' Formata a mensagem de retorno do webservice, removendo as tags prefixadas com NS
        '''
        ''' </summary>
        ''' <param name="mensagemRetorno">Mensagem de retorno do webservice</param>
        Private Function FormatarMensagemRetorno(mensagemRetorno As String) As String

            ' First pass removes prefixes of the form ns plus digits, in either case, from opening
            ' and closing tags while keeping the slash: "<ns2:Lista>" becomes "<Lista>" and
            ' "</NS3:Lista>" becomes "</Lista>". Other prefixes are left as they are.
            Dim regrex As New System.Text.RegularExpressions.Regex("<(\/?)([nN][sS]\d+:)")
            Dim mensagem As String = regrex.Replace(mensagemRetorno, "<$1").ToString()
            ' Second pass finds an opening tag, skips its attributes and lazily matches up to the
            ' first closing tag with the same name, then rewrites the pair without attributes. For
            ' example, '<Resposta xmlns="a"><Codigo>1</Codigo></Resposta>' becomes
            ' '<Resposta><Codigo>1</Codigo></Resposta>'. Matches do not overlap, so a child tag
            ' inside a matched element keeps its attributes, and self-closing tags are never
            ' matched.
            Dim regrex2 As New System.Text.RegularExpressions.Regex("<([^:>]+)[^>]*>([\s\S]*?)<\/\1>")
            mensagem = regrex2.Replace(mensagem, "<$1>$2</$1>").ToString()

            ' Trim only removes whitespace around the whole reply; the text inside elements is
            ' left unchanged.
            Return mensagem.Trim()
        End Function

#End Region

    End Class
End Namespace
