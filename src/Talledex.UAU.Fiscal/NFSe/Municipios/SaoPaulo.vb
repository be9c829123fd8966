' Builds, validates, signs and sends NFS-e requests for the São Paulo municipal web service,
' choosing between two layout versions from a general configuration flag that is read on every
' access. The flag selects the endpoint, the schema set, the XSLT resource, the version number
' passed to each SOAP call, and several version-specific validation and signature rules. For a
' batch send, VerificarInformacoesEnvioLoteMunicipio checks each RPS, converts its numeric
' natureza, tipo and status codes into letters, and builds the per-RPS signature string.
' AssinarArquivoEnvio then signs the generated XML, and EnviarLoteRps posts it. Validation steps
' and web calls report problems into the shared MensagensServicos list and return False, while the
' two signature-string builders rethrow. Requests and responses travel through
' ArquivoXMLDadosEnvio and ArquivoXMLDadosRetorno, and only the first request entry is ever sent.
Imports Talledex.UAU.Fiscal.Fiscal.NFSe
Imports Talledex.UAU.Fiscal.WsSaoPaulo
Imports Talledex.UAU.Fiscal.NFSe.Estrutura
Imports Talledex.UAU.Fiscal.NFSe.Interfaces
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Utilitarios.Web.XML
Imports Talledex.UAU.Comp.Utilitarios.Certificado.x509

Namespace NFSe.Municipios

    ''' <summary>
    ''' Nota Fiscal Eletrônica Municipal (NFS-e) para a prefeitura de São Paulo. 
    ''' Site da prefeitura de São Paulo: http://nfe.prefeitura.sp.gov.br/contribuinte/notaprestador.aspx
    ''' </summary>
    Public Class SaoPaulo
        Inherits TalledexServicosNFSeVersao1
        Implements IWebServerNFSe

        ''' <summary>
        ''' Endpoint for layout version 1, returned by UrlWebService when the configuration flag is
        ''' off; homologation sends also go to the URL of the active version.
        ''' </summary>
        Private Const URLProducaoV01 As String = "https://nfe.prefeitura.sp.gov.br/ws/lotenfe.asmx"
        Private Const URLProducaoV02 As String = "https://nfews.prefeitura.sp.gov.br/lotenfe.asmx"
        ''' <summary>
        ''' SOAP proxy created in the constructor and shared by every web call; its URL is fixed at
        ''' construction, and each call adds the client certificate to it.
        ''' </summary>
        Protected WebService As LoteNFe

        ''' <summary>
        ''' Version number passed as the first argument of every SOAP method, so it always agrees
        ''' with the schemas and signature format chosen by the same flag.
        ''' </summary>
        Private ReadOnly Property VersaoModeloSP() As Integer
            Get
                'Devemos sempre informar com que versão estamos trabalhando.
                If UsarVersaoV02 Then
                    Return 2
                Else
                    Return 1
                End If
            End Get
        End Property

        ''' <summary>
        ''' Reads the general configuration on every access through a new GerConfiguracoesUAU, so
        ''' all version-dependent members follow the current setting; only the proxy URL set in the
        ''' constructor keeps the value from creation time.
        ''' </summary>
        Private ReadOnly Property UsarVersaoV02 As Boolean
            Get
                ' "Nao" is passed as the third argument; only a stored value equal to "Sim",
                ' ignoring case, turns version 2 on, and any other value keeps version 1.
                Return New GerConfiguracoesUAU().ConsultarConfigGerais("ConfGeral", "WEnviarValoresCBSIBSNFeNFSe", "Nao").Equals("Sim", StringComparison.OrdinalIgnoreCase)
            End Get
        End Property

        ''' <summary>
        ''' True only under version 2, where AplicarRegrasRetencaoPisCofinsV02 later decides which
        ''' PIS/COFINS values stay in the request.
        ''' </summary>
        Protected Overrides ReadOnly Property CarregarPISCOFINSMesmoSemRetencao As Boolean
            Get
                'Do lay-out V2, é possível enviar info dos valores PIS/COFINS sem retenção
                Return UsarVersaoV02
            End Get
        End Property

        ''' <summary>
        ''' Stores the homologation mode read by EmHomologacao and prepares the SOAP proxy.
        ''' </summary>
        Public Sub New(ByVal EmHomologacao As Boolean)
            EmHomologacaoValue = EmHomologacao

            ' In a new instance WebService is always Nothing here, so a fresh proxy is created.
            If (WebService Is Nothing) Then WebService = New LoteNFe()

            ' The URL is taken once from the current configuration; changing the version flag
            ' later changes schemas and version numbers but not this proxy's endpoint.
            Me.WebService.Url = Me.UrlWebService
            ' Process-wide setting: it disables the Expect: 100-continue handshake for every HTTP
            ' request in the application, not only for this service.
            System.Net.ServicePointManager.Expect100Continue = False

        End Sub

        ''' <summary>
        ''' Returns the three schema files used to validate a request: index 0 holds the request
        ''' schema of the chosen service, index 1 the shared types schema, and index 2 the
        ''' XML-signature schema, all from the same layout version.
        ''' </summary>
        Protected Overrides Function ArquivoSchemaMunicipio(ByVal QualServico As ServicosNFSe) As String()
            ' An upper bound of 2 gives three slots; a service not listed in the Select cases
            ' below leaves slot 0 as Nothing.
            Dim XMLEsquema(2) As String

            If UsarVersaoV02 Then
                Select Case QualServico
                    Case ServicosNFSe.CriarLoteRPS
                        XMLEsquema(0) = NFSeArquivos.PedidoEnvioLoteRPS_v02
                    Case ServicosNFSe.SituacaoLoteRPS
                        XMLEsquema(0) = NFSeArquivos.PedidoInformacoesLote_v02
                    Case ServicosNFSe.ConsultarPeriodo
                        XMLEsquema(0) = NFSeArquivos.PedidoConsultaNFePeriodo_v02
                    Case ServicosNFSe.ConsultarRPS
                        XMLEsquema(0) = NFSeArquivos.PedidoConsultaNFe_v02
                    Case ServicosNFSe.ConsultarLoteRPS
                        XMLEsquema(0) = NFSeArquivos.PedidoConsultaLote_v02
                    Case ServicosNFSe.CancelarRPS
                        XMLEsquema(0) = NFSeArquivos.PedidoCancelamentoNFe_v02
                End Select

                XMLEsquema(1) = NFSeArquivos.TiposNFe_v02
                XMLEsquema(2) = NFSeArquivos.xmldsig_core_schema_v02

            Else

                Select Case QualServico
                    Case ServicosNFSe.CriarLoteRPS
                        XMLEsquema(0) = NFSeArquivos.PedidoEnvioLoteRPS_v01
                    Case ServicosNFSe.SituacaoLoteRPS
                        XMLEsquema(0) = NFSeArquivos.PedidoInformacoesLote_v01
                    Case ServicosNFSe.ConsultarPeriodo
                        XMLEsquema(0) = NFSeArquivos.PedidoConsultaNFePeriodo_v01
                    Case ServicosNFSe.ConsultarRPS
                        XMLEsquema(0) = NFSeArquivos.PedidoConsultaNFe_v01
                    Case ServicosNFSe.ConsultarLoteRPS
                        XMLEsquema(0) = NFSeArquivos.PedidoConsultaLote_v01
                    Case ServicosNFSe.CancelarRPS
                        XMLEsquema(0) = NFSeArquivos.PedidoCancelamentoNFe_v01
                End Select

                XMLEsquema(1) = NFSeArquivos.TiposNFe_v01
                XMLEsquema(2) = NFSeArquivos.xmldsig_core_schema_v011

            End If

            Return XMLEsquema
        End Function

        ''' <summary>
        ''' Picks the transform resource that matches the active layout version.
        ''' </summary>
        Protected Overrides ReadOnly Property ArquivoXSLTMunicipio As String
            Get
                If UsarVersaoV02 Then
                    Return NFSeArquivos.SaoPaulo_v02
                Else
                    Return NFSeArquivos.SaoPaulo
                End If
            End Get
        End Property

        ''' <summary>
        ''' Signs the first pending request document in two stages: for a batch send or a
        ''' cancellation it first signs one element with the certificate and SHA-1, then signs the
        ''' whole document; every other service gets only the document signature.
        ''' </summary>
        Protected Overrides Function AssinarArquivoEnvio(ByVal QualServico As ServicosNFSe) As Boolean
            Dim xmlFinal = New XMLAssinador()
            Dim XMLString As String = ""
            Dim cert As New X509Certificados

            Try
                ' Without a usable certificate nothing is signed, and the request list is left
                ' untouched.
                If PreparaCertificadoDigital() Then
                    ' Only the first generated document is kept; any further entries are dropped
                    ' when the list is replaced on the next line.
                    XMLString = ArquivoXMLDadosEnvio.Item(0)
                    ' The list is emptied before signing, so if signing throws, the list holds no
                    ' request document and the method returns False.
                    ArquivoXMLDadosEnvio = New List(Of String)

                    ' The element names passed select what gets signed: RPS with its signature in
                    ' Assinatura for a batch send, and Detalhe with AssinaturaCancelamento for a
                    ' cancellation.
                    Select Case QualServico
                        Case ServicosNFSe.CriarLoteRPS
                            XMLString = xmlFinal.AssinarElementoComHashPadraoSHA1(XMLString, CertificadoDigital, "RPS", "Assinatura", XMLUtilitarios.PadroesAssinaturasNFse.SHA1Certificado)
                        Case ServicosNFSe.CancelarRPS
                            XMLString = xmlFinal.AssinarElementoComHashPadraoSHA1(XMLString, CertificadoDigital, "Detalhe", "AssinaturaCancelamento", XMLUtilitarios.PadroesAssinaturasNFse.SHA1Certificado)
                    End Select

                    ' The document signature is applied last, on the string that already carries
                    ' the element signature, and its result becomes the only entry in the request
                    ' list.
                    ArquivoXMLDadosEnvio.Add(xmlFinal.AssinarDocumentoXML(XMLString, CertificadoDigital))
                Else
                    Return False
                End If

            Catch ex As Exception
                ' Failures are reported as a generic signing message followed by the exception
                ' text.
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaAssinarArquivo)
                MensagensServicos.MensagemPendenciaAdd("A mensagem que o sistema retornou foi:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Every service requires a certificate, consistent with
        ''' ServicoWebServiceUtilizaCertificado.
        ''' </summary>
        Public Overrides Function CertificadoObrigatorio(ByVal QualServico As ServicosNFSe) As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Returns fixed text that does not depend on any RPS data.
        ''' </summary>
        Public Overrides Function LegislacaoRpsMunicipio() As String
            Return "Este documento não é válido como Nota Fiscal de Serviços, mas apenas como recibo provisório e deverá obrigatoriamente ser convertido em nota eletrônica no prazo de 10 dias, conforme Lei(14.097/2005). Consulte a conversão deste documento em nota eletrônica pelo site: ww2.prefeitura.sp.gov.br/nfe"
        End Function
        ''' <summary>
        ''' No access link is built for this city: an empty string comes back for any record set and
        ''' link mode.
        ''' </summary>
        Public Overrides Function MontarLinkAcessoNFSe(ByVal RecordSet As UAUADODB.Recordset, Optional TipoLink As ModoGerarLinkNFSe = ModoGerarLinkNFSe.Email) As String
            Return String.Empty
        End Function

        Public Overrides Function MunicipioPossuiServicoEmail() As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Returns the same three namespaces for every service and for both layout versions: the
        ''' request namespace, the types namespace and the XML-signature namespace.
        ''' </summary>
        Protected Overrides Function NameSpaceMunicipio(ByVal QualServico As Fiscal.NFSe.ServicosNFSe) As String()
            Return {"http://www.prefeitura.sp.gov.br/nfe",
                    "http://www.prefeitura.sp.gov.br/nfe/tipos",
                    "http://www.w3.org/2000/09/xmldsig#"}
        End Function

        Public Overrides ReadOnly Property NomeMunicipio() As String
            Get
                Return "de São Paulo"
            End Get
        End Property

        Protected Overrides ReadOnly Property NomeSiteVerificarNFSe As String
            Get
                Return "https://nfe.prefeitura.sp.gov.br/verificacao.aspx"
            End Get
        End Property

        ''' <summary>
        ''' Checks the RPS held in Consultas before a cancellation, converts its codes and builds
        ''' the cancellation signature string. All range problems are reported together before
        ''' anything is converted.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesCancelarRpsMunicipio() As Boolean

            ' Natureza must be between 1 and 11 because FazAdaptacaoDasColunasRps uses it as a
            ' one-based index into NaturezaOperacao; the message lists the eleven codes in the
            ' same order as that table.
            If Not TalledexServicos.Item(0).Consultas.Rps.NaturezaOperacaoSpecified OrElse TalledexServicos.Item(0).Consultas.Rps.NaturezaOperacao < 1 OrElse TalledexServicos.Item(0).Consultas.Rps.NaturezaOperacao > 11 Then
                MensagensServicos.MensagemPendenciaAdd("A natureza da operação da RPS é inválida. Os valores da natureza da operação devem ser: ")
                MensagensServicos.MensagemPendenciaAdd("   1 - Tributação no município;")
                MensagensServicos.MensagemPendenciaAdd("   2 - Tributação fora do município;")
                MensagensServicos.MensagemPendenciaAdd("   3 - Isenção;")
                MensagensServicos.MensagemPendenciaAdd("   4 - Exigibilidade suspensa por decisão judicial;")
                MensagensServicos.MensagemPendenciaAdd("   5 - Tributado em São Paulo, porém Isento;")
                MensagensServicos.MensagemPendenciaAdd("   6 - Tributado fora de São Paulo, porém Isento;")
                MensagensServicos.MensagemPendenciaAdd("   7 - Tributado em São Paulo, porém Imune;")
                MensagensServicos.MensagemPendenciaAdd("   8 - Tributado fora de São Paulo, porém Imune;")
                MensagensServicos.MensagemPendenciaAdd("   9 - Tributado em São Paulo, porém Exigibilidade Suspensa;")
                MensagensServicos.MensagemPendenciaAdd("   10 - Tributado fora de São Paulo, porém Exigibilidade Suspensa;")
                MensagensServicos.MensagemPendenciaAdd("   11 - Exportação de Serviços;")
            End If

            ' Tipo 1 to 3 and status 0 or 1 are the only values FazAdaptacaoDasColunasRps
            ' translates.
            If Not TalledexServicos.Item(0).Consultas.Rps.TipoSpecified OrElse TalledexServicos(0).Consultas.Rps.Tipo < 1 OrElse TalledexServicos(0).Consultas.Rps.Tipo > 3 Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Tipo_nf)
            End If

            If Not TalledexServicos.Item(0).Consultas.Rps.StatusSpecified OrElse TalledexServicos(0).Consultas.Rps.Status < 0 OrElse TalledexServicos(0).Consultas.Rps.Status > 1 Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Status_nf)
            End If

            ' This uses the shared pending count, so messages left by earlier steps also stop the
            ' cancellation here, before any field is converted.
            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            End If

            ' From here on natureza, tipo and status hold the converted codes; for example,
            ' natureza 1 becomes "T" and status 1 becomes "C".
            FazAdaptacaoDasColunasRps(TalledexServicos.Item(0).Consultas.Rps)

            ' The cancellation string is the provider's municipal registration padded to 8 digits,
            ' followed by the NFS-e number padded to 12 digits.
            If Not AssinaturaRPSAdicionalCancelamento(TalledexServicos.Item(0).Consultas.Rps) Then
                MensagensServicos.MensagemPendenciaAdd("Não foi possível criar a assinatura adicional da RPS. Essa assinatura é obrigatório para o município de São Paulo.")
            End If

            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If

        End Function

        ''' <summary>
        ''' A batch lookup needs the consulting company's CNPJ/CPF, municipal registration and batch
        ''' number, and each missing item adds one message.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaLoteMunicipio() As Boolean

            If Not TalledexServicos.Item(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If

            If Not TalledexServicos.Item(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            If Not TalledexServicos.Item(0).Consultas.NumeroLoteSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NumLote_nflr)
            End If

            ' As in the other checks, the result reflects every message in the shared list, not
            ' only those added in this method.
            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If

        End Function

        ''' <summary>
        ''' A period lookup requires both dates, but they are not compared with each other here.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaPeriodoMunicipio() As Boolean

            If Not TalledexServicos.Item(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If

            If Not TalledexServicos.Item(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            If Not TalledexServicos.Item(0).Consultas.DataInicioSpecified Then
                MensagensServicos.MensagemPendenciaAdd("A data de início da consulta por período é obrigatório.")
            End If

            If Not TalledexServicos.Item(0).Consultas.DataFinalSpecified Then
                MensagensServicos.MensagemPendenciaAdd("A data de final da consulta por período é obrigatório.")
            End If

            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If

        End Function

        ''' <summary>
        ''' An RPS lookup needs the company identifiers and the RPS number; series and type are not
        ''' checked here.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaRpsMunicipio() As Boolean

            If Not TalledexServicos.Item(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If

            If Not TalledexServicos.Item(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            If Not TalledexServicos.Item(0).Consultas.Rps.NumeroRPSSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NumRPS_nf)
            End If

            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If

        End Function

        ''' <summary>
        ''' Validates and prepares every RPS in the batch before sending: it rescales the ISS rate,
        ''' clears foreign-tomador fields, applies the version 2 withholding rules, converts codes
        ''' to letters and builds each signature string. It therefore changes the notes as well as
        ''' checking them.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesEnvioLoteMunicipio() As Boolean

            ' Batch-level checks on the sending company go straight into the shared list, while
            ' per-note checks below first collect into one MensagensNFSe per note.
            If Not TalledexServicos.Item(0).EnviarLoteRPS.PessoaLote.CNPJCPFSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If

            If Not TalledexServicos.Item(0).EnviarLoteRPS.PessoaLote.InscrMunicSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            If Not TalledexServicos.Item(0).EnviarLoteRPS.PessoaLote.Endereco.CodigoIBGESpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CodIBGE_cid)
            End If

            Dim Msg As MensagensNFSe

            ' Every note is processed even after earlier ones fail, so one run reports the
            ' problems of all notes.
            For Each nota As Talledex.NotaFiscal In TalledexServicos.Item(0).EnviarLoteRPS.ListaRps

                ' Per-note collector built from the note's company, control code and RPS number.
                Msg = New MensagensNFSe(nota.Empresa, nota.CodigoControle, nota.NumeroRPS)

                With nota.Valores

                    ' A total of zero counts as missing.
                    If Not .TotalServicosSpecified OrElse .TotalServicos = 0 Then
                        Msg.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.ValTotServ_nfts)
                    End If

                    If Not .ValorAliquotaISSSpecified Then
                        Msg.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PorcISS_nfts)
                    Else
                        ' The rate is divided by 100 during validation, so 5 becomes 0.05; running
                        ' this method again on the same notes would divide again, giving 0.0005.
                        .ValorAliquotaISS = .ValorAliquotaISS / 100
                    End If

                End With

                ' Invalid-natureza messages go directly to the shared list rather than to this
                ' note's collector, so they carry no note identification.
                If Not nota.NaturezaOperacaoSpecified OrElse nota.NaturezaOperacao < 1 OrElse nota.NaturezaOperacao > 11 Then
                    MensagensServicos.MensagemPendenciaAdd("A natureza da operação da RPS é inválida. Os valores da natureza da operação devem ser: ")
                    MensagensServicos.MensagemPendenciaAdd("   1 - Tributação no município;")
                    MensagensServicos.MensagemPendenciaAdd("   2 - Tributação fora do município;")
                    MensagensServicos.MensagemPendenciaAdd("   3 - Isenção;")
                    MensagensServicos.MensagemPendenciaAdd("   4 - Exigibilidade suspensa por decisão judicial;")
                    MensagensServicos.MensagemPendenciaAdd("   5 - Tributado em São Paulo, porém Isento;")
                    MensagensServicos.MensagemPendenciaAdd("   6 - Tributado fora de São Paulo, porém Isento;")
                    MensagensServicos.MensagemPendenciaAdd("   7 - Tributado em São Paulo, porém Imune;")
                    MensagensServicos.MensagemPendenciaAdd("   8 - Tributado fora de São Paulo, porém Imune;")
                    MensagensServicos.MensagemPendenciaAdd("   9 - Tributado em São Paulo, porém Exigibilidade Suspensa;")
                    MensagensServicos.MensagemPendenciaAdd("   10 - Tributado fora de São Paulo, porém Exigibilidade Suspensa;")
                    MensagensServicos.MensagemPendenciaAdd("   11 - Exportação de Serviços;")
                End If

                If nota.DescricaoNota.Length < 1 Then
                    Msg.MensagemPendenciaAdd("A descrição da nota deve possuir pelo menos um caracter.")
                End If

                If Not nota.TipoSpecified OrElse nota.Tipo < 1 OrElse nota.Tipo > 3 Then
                    Msg.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Tipo_nf)
                End If

                If Not nota.StatusSpecified OrElse nota.Status < 0 OrElse nota.Status > 1 Then
                    Msg.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Status_nf)
                End If

                ' A series longer than five characters is rejected because the signature string
                ' gives it a fixed five-character field.
                If Not nota.SerieSpecified OrElse nota.Serie.Length > 5 Then
                    Msg.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Serie_nf)
                End If

                If Not nota.DataEmissaoSpecified Then
                    Msg.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.DataEmis_nf)
                End If

                If Not nota.PrestadorServicos.CNPJCPFSpecified Then
                    Msg.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Prestador_CNPJ_NfEnd)
                End If

                ' The service code must have 4 or 5 characters to fit the five-character
                ' zero-padded field of the signature string; for example, "2919" becomes "02919".
                If Not nota.CodTributacaoMunicipioSpecified OrElse nota.CodTributacaoMunicipio.Length < 4 OrElse nota.CodTributacaoMunicipio.Length > 5 Then
                    Msg.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CodTributacaoMunicipio_nfse)
                End If

                If Not nota.PrestadorServicos.Endereco.CodigoIBGESpecified Then
                    Msg.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Prestador_CodIBGE_NfEnd)
                End If

                If Not nota.PrestadorServicos.InscrMunicSpecified Then
                    Msg.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Prestador_InscrMunic_NfEnd)
                End If

                ' na versão v02 do lay-out, essas informações ficaram obrigatórias
                If UsarVersaoV02 Then
                    ' Version 2 also requires NBS, cClassTrib and CST; an empty string counts as
                    ' missing even when the Specified flag is set.
                    If Not nota.CodNBSSpecified OrElse String.IsNullOrEmpty(nota.CodNBS) Then
                        Msg.MensagemPendenciaAdd("O código NBS (Nomenclatura Brasileira de Serviços) é obrigatório para a versão 2 do layout de São Paulo.")
                    End If

                    If Not nota.IbsCbs.CodClassTribSpecified OrElse String.IsNullOrEmpty(nota.IbsCbs.CodClassTrib) Then
                        Msg.MensagemPendenciaAdd("O código de Classificação Tributária CBS (cClassTrib) é obrigatório para a versão 2 do layout de São Paulo.")
                    End If

                    If Not nota.IbsCbs.CodSituacaoTribSpecified OrElse String.IsNullOrEmpty(nota.IbsCbs.CodSituacaoTrib) Then
                        Msg.MensagemPendenciaAdd("O código CST (Situação Tributária CBS) é obrigatório para a versão 2 do layout de São Paulo.")
                    End If
                End If

                ' For a foreign tomador, the tomador's city code is forced to 9999999 and all of
                ' its document and address flags are cleared, so those fields are marked not
                ' specified even when filled.
                If nota.Extrangeiro Then

                    ' An existing service city code is kept; only a missing one receives the fixed
                    ' value.
                    If Not nota.CodigoIBGEServicoSpecified Then
                        nota.CodigoIBGEServicoSpecified = True
                        nota.CodigoIBGEServico = 9999999
                    End If

                    nota.TomadorServicos.CNPJCPFSpecified = False
                    nota.TomadorServicos.Endereco.CodigoIBGESpecified = True
                    nota.TomadorServicos.Endereco.CodigoIBGE = 9999999
                    nota.TomadorServicos.Endereco.UFSpecified = False
                    nota.TomadorServicos.Endereco.BairroSpecified = False
                    nota.TomadorServicos.Endereco.CEPSpecified = False
                    nota.TomadorServicos.Endereco.CodigoSIAFSpecified = False
                    nota.TomadorServicos.Endereco.ComplementoSpecified = False
                    nota.TomadorServicos.Endereco.EnderecoSpecified = False
                    nota.TomadorServicos.Endereco.NomeCidadeSpecified = False
                    nota.TomadorServicos.Endereco.NumeroCidadeSpecified = False
                    nota.TomadorServicos.Endereco.NumeroSpecified = False
                End If

                ' This runs before the code conversion below, so natureza is still numeric. For 1,
                ' 5, 7, 9 and 11 the service city code is marked not specified, overriding any
                ' value set for a foreign tomador above.
                Select Case nota.NaturezaOperacao
                    Case "1", "5", "7", "9", "11"
                        nota.CodigoIBGEServicoSpecified = False
                End Select

                ' The version 2 withholding rules change the note's PIS, COFINS and CSLL fields
                ' before the signature is built; the signature string itself does not use those
                ' fields.
                If UsarVersaoV02 Then AplicarRegrasRetencaoPisCofinsV02(nota)
                ' The range guard stops an out-of-range natureza, already reported above, from
                ' indexing past the end of the NaturezaOperacao table.
                If nota.NaturezaOperacaoSpecified AndAlso nota.NaturezaOperacao >= 1 AndAlso nota.NaturezaOperacao <= 11 Then FazAdaptacaoDasColunasRps(nota)

                ' OrElse short-circuits, so the signature string is built only for notes with no
                ' pending messages; a note that already has messages also receives the signature
                ' message.
                If Msg.QuantidadePendencia > 0 OrElse Not AssinaturaRPSAdicional(nota) Then
                    Msg.MensagemPendenciaAdd("Não foi possível criar a assinatura adicional da RPS. Essa assinatura é obrigatório para o município de São Paulo.")
                End If

                ' Only notes with problems add their collected text to the shared list.
                If Msg.QuantidadePendencia > 0 Then
                    MensagensServicos.MensagemPendenciaAdd(Msg.MensagemPendencia)
                End If

            Next

            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If

        End Function

        ''' <summary>
        ''' Same requirements as the batch lookup: company CNPJ/CPF, municipal registration and
        ''' batch number.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesSituacaoLoteMunicipio() As Boolean

            If Not TalledexServicos.Item(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If

            If Not TalledexServicos.Item(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            If Not TalledexServicos.Item(0).Consultas.NumeroLoteSpecified Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NumLote_nflr)
            End If

            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If

        End Function

        ''' <summary>
        ''' Each web method follows the same pattern: force TLS 1.2, attach the certificate, notify
        ''' progress, send the first request document with the layout version, and append the raw
        ''' response to the return list.
        ''' </summary>
        Public Function CancelarRps() As Boolean Implements Interfaces.IWebServerNFSe.CancelarRps
            Try
                ' Process-wide: this replaces the allowed protocol set for every connection in the
                ' application with TLS 1.2 alone.
                Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                ' ServicoWebServiceUtilizaCertificado always returns True, so this branch always
                ' runs.
                If Me.ServicoWebServiceUtilizaCertificado Then
                    If Not Me.PreparaCertificadoDigital Then
                        Return False
                    End If
                    ' The certificate is added to the same proxy's collection on every call.
                    Me.WebService.ClientCertificates.Add(CertificadoDigital)
                End If

                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                ' The response is appended rather than assigned, so responses from repeated calls
                ' accumulate in ArquivoXMLDadosRetorno.
                ArquivoXMLDadosRetorno.Add(Me.WebService.CancelamentoNFe(VersaoModeloSP, ArquivoXMLDadosEnvio.Item(0)))

            Catch ex As Exception
                ' Any exception, whether from certificate handling or from the SOAP call, ends as
                ' a generic web-service message that includes the URL for the current flag and the
                ' exception text.
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & Me.UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function

        Public Function ConsultarLoteRps() As Boolean Implements Interfaces.IWebServerNFSe.ConsultarLoteRps
            Try
                Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                If Me.ServicoWebServiceUtilizaCertificado Then
                    If Not Me.PreparaCertificadoDigital Then
                        Return False
                    End If
                    Me.WebService.ClientCertificates.Add(CertificadoDigital)
                End If

                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                ' Maps to ConsultaLote; ConsultarLoteRpsEnvio below refuses to start a batch
                ' lookup and builds no request.
                ArquivoXMLDadosRetorno.Add(Me.WebService.ConsultaLote(VersaoModeloSP, ArquivoXMLDadosEnvio.Item(0)))

            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & Me.UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function

        Public Function ConsultarPeriodo() As Boolean Implements Interfaces.IWebServerNFSe.ConsultarPeriodo
            Try
                Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                If Me.ServicoWebServiceUtilizaCertificado Then
                    If Not Me.PreparaCertificadoDigital Then
                        Return False
                    End If
                    Me.WebService.ClientCertificates.Add(CertificadoDigital)
                End If

                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                ' A period lookup maps to ConsultaNFeEmitidas.
                ArquivoXMLDadosRetorno.Add(Me.WebService.ConsultaNFeEmitidas(VersaoModeloSP, ArquivoXMLDadosEnvio.Item(0)))

            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & Me.UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function

        Public Function ConsultarRps() As Boolean Implements Interfaces.IWebServerNFSe.ConsultarRps
            Try
                Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                If Me.ServicoWebServiceUtilizaCertificado Then
                    If Not Me.PreparaCertificadoDigital Then
                        Return False
                    End If
                    Me.WebService.ClientCertificates.Add(CertificadoDigital)
                End If

                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                ' An RPS lookup maps to ConsultaNFe.
                ArquivoXMLDadosRetorno.Add(Me.WebService.ConsultaNFe(VersaoModeloSP, ArquivoXMLDadosEnvio.Item(0)))

            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & Me.UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Set only in the constructor.
        ''' </summary>
        Public ReadOnly Property EmHomologacao As Boolean Implements Interfaces.IWebServerNFSe.EmHomologacao
            Get
                Return EmHomologacaoValue
            End Get
        End Property

        Public Function EnviarLoteRps() As Boolean Implements Interfaces.IWebServerNFSe.EnviarLoteRps
            Try
                Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                If Me.ServicoWebServiceUtilizaCertificado Then
                    If Not Me.PreparaCertificadoDigital Then
                        Return False
                    End If
                    Me.WebService.ClientCertificates.Add(CertificadoDigital)
                End If

                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)

                ' Homologation uses the TesteEnvioLoteRPS method on the same URL as a real send;
                ' no separate homologation endpoint is chosen here.
                If (EmHomologacao) Then
                    ArquivoXMLDadosRetorno.Add(Me.WebService.TesteEnvioLoteRPS(VersaoModeloSP, ArquivoXMLDadosEnvio.Item(0)))
                Else
                    ArquivoXMLDadosRetorno.Add(Me.WebService.EnvioLoteRPS(VersaoModeloSP, ArquivoXMLDadosEnvio.Item(0)))
                End If

            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & Me.UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Constant True, so every web method loads and attaches the certificate.
        ''' </summary>
        Public ReadOnly Property ServicoWebServiceUtilizaCertificado As Boolean Implements Interfaces.IWebServerNFSe.ServicoWebServiceUtilizaCertificado
            Get
                Return True
            End Get
        End Property

        Public Function SituacaoLoteRps() As Boolean Implements Interfaces.IWebServerNFSe.SituacaoLoteRps
            Try
                Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                If Me.ServicoWebServiceUtilizaCertificado Then
                    If Not Me.PreparaCertificadoDigital Then
                        Return False
                    End If
                    Me.WebService.ClientCertificates.Add(CertificadoDigital)
                End If

                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                ' A batch status request maps to ConsultaInformacoesLote.
                ArquivoXMLDadosRetorno.Add(Me.WebService.ConsultaInformacoesLote(VersaoModeloSP, ArquivoXMLDadosEnvio.Item(0)))

            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & Me.UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Read by the constructor to set the proxy URL and by the error messages; the messages
        ''' show the URL for the current flag, which can differ from the proxy's URL if the setting
        ''' changed after construction.
        ''' </summary>
        Public ReadOnly Property UrlWebService As String Implements Interfaces.IWebServerNFSe.UrlWebService
            Get
                If UsarVersaoV02 Then
                    Return URLProducaoV02
                Else
                    Return URLProducaoV01
                End If
            End Get
        End Property

        ''' <summary>
        ''' Concatenates fixed-width fields into one string, stores it in Rps.Assinatura and marks
        ''' it specified. Any exception is rethrown, so the only value ever returned is True.
        ''' </summary>
        Public Function AssinaturaRPSAdicional(ByVal Rps As Talledex.NotaFiscal) As Boolean
            Dim Assinatura As New Text.StringBuilder
            Dim Valor As Double = 0
            Dim CNPJ As String = ""

            Try

                ' Leading zeros are stripped and then padded back, so "0012345" and "12345"
                ' produce the same field.
                Dim inscrMunic = Rps.PrestadorServicos.InscrMunic.TrimStart("0"c)

                ' Version 2 widens the registration to 12 digits, so "12345" becomes
                ' "000000012345"; version 1 gives "00012345".
                If UsarVersaoV02 Then
                    Assinatura.AppendFormat("{0}", inscrMunic.PadLeft(12, "0"c))
                Else
                    Assinatura.AppendFormat("{0}", inscrMunic.PadLeft(8, "0"c))
                End If

                ' The series is right-padded with spaces to five characters, so "A" becomes "A"
                ' followed by four spaces.
                Assinatura.AppendFormat("{0}", Rps.Serie.PadRight(5, " "c))

                ' The RPS number is zero-padded to 12 digits, so 42 becomes "000000000042".
                Assinatura.AppendFormat("{0}", Rps.NumeroRPS.ToString.PadLeft(12, "0"c))

                ' The emission date is written as eight digits: year, month, day.
                Assinatura.AppendFormat("{0}", Rps.DataEmissao.ToString("yyyyMMdd"))

                ' Natureza and status are appended as they stand; after FazAdaptacaoDasColunasRps
                ' they are single letters such as "T" and "N".
                Assinatura.AppendFormat("{0}", Rps.NaturezaOperacao.ToString())

                Assinatura.AppendFormat("{0}", Rps.Status.ToString())

                ' One letter: "S" when ISS is withheld, otherwise "N".
                Assinatura.AppendFormat("{0}", IIf(Rps.Valores.IssRetido = True, "S", "N"))

                ' Amounts are written in cents, rounded and zero-padded to 15 digits, so a total
                ' of 1500.5 gives 150050 and then "000000000150050". Math.Round uses banker's
                ' rounding, so a half cent rounds to the even value.
                Valor = Math.Round((Rps.Valores.TotalServicos * 100), 0)
                Assinatura.AppendFormat("{0}", Valor.ToString().PadLeft(15, "0"c))

                ' Deductions use the same cents format, and zero gives fifteen zeros.
                Valor = Math.Round((Rps.Valores.ValorDeducoes * 100), 0)
                Assinatura.AppendFormat("{0}", Valor.ToString().PadLeft(15, "0"c))

                ' The service code is left-padded with zeros to five characters.
                Assinatura.AppendFormat("{0}", Rps.CodTributacaoMunicipio.ToString().PadLeft(5, "0"c))

                ' The tomador kind is one digit: 1 for CPF, 2 for CNPJ, and 3 for any other
                ' inscription type.
                Select Case Rps.TomadorServicos.TipoInsc
                    Case UAU.Fiscal.ECSocial.eSocial.TipoInscricao.CPF
                        Assinatura.Append("1")
                    Case UAU.Fiscal.ECSocial.eSocial.TipoInscricao.CNPJ
                        Assinatura.Append("2")
                    Case Else
                        Assinatura.Append("3")
                End Select

                ' Dots, slash and hyphen are removed and the result is padded to 14 digits, so an
                ' 11-digit CPF gets three leading zeros.
                CNPJ = Rps.TomadorServicos.CNPJCPF.Replace(".", "").Replace("/", "").Replace("-", "")
                Assinatura.AppendFormat("{0}", CNPJ.PadLeft(14, "0"c))

                ' In version 1 the string has 8+5+12+8+1+1+1+15+15+5+1+14 = 86 characters when
                ' natureza and status are single letters, and version 2 adds four more. Padding
                ' never truncates, so a longer value lengthens the whole string.
                Rps.Assinatura = Assinatura.ToString
                Rps.AssinaturaSpecified = True

            Catch ex As Exception
                Throw
            End Try

            Return True

        End Function

        ''' <summary>
        ''' Builds the cancellation signature text from the registration padded to 8 digits,
        ''' whichever layout version is active, followed by the NFS-e number padded to 12 digits.
        ''' For registration 12345 and note 77 this gives "00012345000000000077". Exceptions are
        ''' rethrown.
        ''' </summary>
        Public Function AssinaturaRPSAdicionalCancelamento(ByVal Rps As Talledex.NotaFiscal) As Boolean
            Dim Assinatura As New Text.StringBuilder
            Try

                Dim inscrMunic = Rps.PrestadorServicos.InscrMunic.TrimStart("0"c)

                Assinatura.AppendFormat("{0}", inscrMunic.PadLeft(8, "0"c))

                Assinatura.AppendFormat("{0}", Rps.NumeroNFSe.ToString.PadLeft(12, "0"c))

                Rps.Assinatura = Assinatura.ToString
                Rps.AssinaturaSpecified = True

            Catch ex As Exception
                Throw
            End Try

            Return True

        End Function

        ''' <summary>
        ''' Converts the numeric natureza, tipo and status codes of an RPS into the letters and
        ''' labels sent to the web service, writing them back into the same fields.
        ''' </summary>
        Public Sub FazAdaptacaoDasColunasRps(ByVal Rps As Talledex.NotaFiscal)
            ' A natureza that is already a letter fails IsNumeric and is left unchanged.
            If IsNumeric(Rps.NaturezaOperacao) Then
                ' Natureza is a one-based index into NaturezaOperacao and only the text before the
                ' hyphen is kept, so 4 picks the "J - ..." entry and yields "J". A value outside 1
                ' to 11 would index past the table, which is why callers check the range first.
                Dim natOp As String() = Me.NaturezaOperacao()(CInt(Rps.NaturezaOperacao - 1)).Split(CChar("-"))
                Rps.NaturezaOperacao = natOp(0).Trim
            End If

            Select Case Rps.Tipo
                Case 1
                    Rps.Tipo = "RPS"
                Case 2
                    Rps.Tipo = "RPS-M"
                Case 3
                    Rps.Tipo = "RPS-C"
            End Select

            Select Case Rps.Status
                Case 0
                    Rps.Status = "N"
                Case 1
                    Rps.Status = "C"
            End Select

        End Sub

        ''' <summary>
        ''' Version 2 only: sets the PIS/COFINS withholding code from the three deduction flags.
        ''' When anything is withheld, it moves every withheld amount into ValorCsll and drops PIS
        ''' and COFINS from the request.
        ''' </summary>
        Private Sub AplicarRegrasRetencaoPisCofinsV02(ByVal Rps As Talledex.NotaFiscal)
            Rps.Valores.TipoRetencaoPISCOFINS = RetornaTipoRetencaoPisCofins(Rps.Valores.DeduzirPIS, Rps.Valores.DeduzirCOFINS, Rps.Valores.DeduzirCSSL)
            Rps.Valores.TipoRetencaoPISCOFINSSpecified = True

            ' Se o tipo de Retenção for diferente de "Sem retenção" então 
            ' iremos zerar nos valores do PIS e Cofins e apenas informar o CSLL
            If (Rps.Valores.TipoRetencaoPISCOFINS <> 0) Then
                ' Only deducted taxes are summed. For example, PIS 6.50 and COFINS 30.00 deducted
                ' with CSLL 10.00 not deducted gives code 4 and ValorCsll 36.50, and the 10.00 is
                ' discarded.
                Dim valorCsll As Decimal = 0

                If Rps.Valores.DeduzirPIS Then valorCsll += Rps.Valores.ValorPis
                If Rps.Valores.DeduzirCOFINS Then valorCsll += Rps.Valores.ValorCofins
                If Rps.Valores.DeduzirCSSL Then valorCsll += Rps.Valores.ValorCsll

                Rps.Valores.ValorCsll = valorCsll
                Rps.Valores.ValorCsllSpecified = True

                ' PIS and COFINS are zeroed and marked not specified, so only the combined CSLL
                ' value is sent.
                Rps.Valores.ValorPis = 0
                Rps.Valores.ValorCofins = 0

                Rps.Valores.ValorPisSpecified = False
                Rps.Valores.ValorCofinsSpecified = False
            Else
                ' Mesmo que não informar retenção, podemos enviar os valores cálculado pois a SEFAZ
                ' de SP já processou e o layout atual permite ficar sem informar o "Tipo de retenção
                ' PIS/Cofins" e calculado os valores PIS/Cofins.

                ' Do lay-out V02, é possível enviar info dos valores PIS/COFINS sem retenção

                If Rps.Valores.ValorPis <= 0 Then Rps.Valores.ValorPisSpecified = False
                ' With no withholding, computed PIS and COFINS stay in the request when positive,
                ' and zero or negative values are marked not specified.
                If Rps.Valores.ValorCofins <= 0 Then Rps.Valores.ValorCofinsSpecified = False
            End If
        End Sub

        ''' <summary>
        ''' Maps the three deduction flags to the withholding code. Each of the eight flag
        ''' combinations matches exactly one case, and the case with nothing deducted falls to 0;
        ''' for example, COFINS and CSLL without PIS gives 7.
        ''' </summary>
        Private Function RetornaTipoRetencaoPisCofins(ByVal deduzirPis As Boolean, ByVal deduzirCofins As Boolean, ByVal deduzirCsll As Boolean) As Byte
            'Reterá PIS e COFINS?
            'Se deduzir PIS e deduzir COFINS e deduzir CSSL, então retornar 3 (PIS+COFINS+CSLL Retido)
            'Se deduzir PIS e deduzir COFINS e NÃO deduzir CSSL, então retornar 4 (PIS+COFINS Retidos)
            'Se deduzir PIS e NÃO deduzir COFINS e NÃO deduzir CSSL, então retornar 5 (Apenas PIS Retido)
            'Se NÃO deduzir PIS e deduzir COFINS e NÃO deduzir CSSL, então retornar 6 (Apenas COFINS Retido)
            'Se NÃO deduzir PIS e deduzir COFINS e deduzir CSSL, então retornar 7 (COFINS+CSLL Retidos)
            'Se NÃO deduzir PIS e NÃO deduzir COFINS e deduzir CSSL, então retornar 8 (Apenas CSLL Retido)
            'Se deduzir PIS e NÃO deduzir COFINS e deduzir CSSL, então retornar 9 (PIS+CSLL Retidos)
            '(Sem retenção de) PIS, COFINS e CSSL -> (retornar o valor) 0

            Dim result As Byte = 0

            'Select na forma "tipo clássico" para melhor leitura 
            'do algorítmo: https://stackoverflow.com/a/30729939
            'Se alteramos algum dos Selects "case" para a forma 
            'clássica, alterar os demais para melhor organização/legibilidade
            Select Case True
                'todas deduzidas
                Case deduzirPis And deduzirCofins And deduzirCsll : result = 3
                'somente pis e cofins deduzidas
                Case deduzirPis And deduzirCofins And Not deduzirCsll : result = 4
                'somente pis deduzido
                Case deduzirPis And Not deduzirCofins And Not deduzirCsll : result = 5
                'somente cofins deduzida
                Case deduzirCofins And Not deduzirPis And Not deduzirCsll : result = 6
                'cofins e csll deduzidos
                Case Not deduzirPis And deduzirCofins And deduzirCsll : result = 7
                'somente csll deduzido
                Case deduzirCsll And Not deduzirPis And Not deduzirCofins : result = 8
                'pis e csll deduzidos
                Case Not deduzirCofins And deduzirPis And deduzirCsll : result = 9
                ' Reached only when no tax is deducted, since the seven cases above cover every
                ' other combination.
                Case Else : result = 0
            End Select

            Return result
        End Function

        ''' <summary>
        ''' End values of two postal-code ranges; the two arrays have the same length, and each end
        ''' value is above the start value at the same index.
        ''' </summary>
        Public Overrides Function FaixaCepFinalMunicipio() As String()
            Return {"05999999", "08499999"}
        End Function

        Public Overrides Function FaixaCepInicialMunicipio() As String()
            Return {"01000001", "08000000"}
        End Function

        ''' <summary>
        ''' Each entry is a code and a description separated by " - ".
        ''' </summary>
        Public Overrides Function RegimeTributacao() As String()
            Return {"1 - Microempresa municipal",
                    "2 - Estimativa",
                    "3 - Sociedade de profissionais",
                    "4 - Cooperativa"
                    }
        End Function

        ''' <summary>
        ''' Index + 1 is the numeric natureza code used in validation, and FazAdaptacaoDasColunasRps
        ''' keeps the letter before the hyphen. Reordering entries changes which letter each code
        ''' sends, and the change must be mirrored in the validation messages.
        ''' </summary>
        Public Overrides Function NaturezaOperacao() As String()
            Return {"T - Tributação no município de São Paulo",
                    "F - Tributação fora do município de São Paulo",
                    "I - Isento",
                    "J - ISS Suspenso por Decisão Judicial",
                    "A - Tributado em São Paulo, porém Isento",
                    "B - Tributado Fora de São Paulo, porém Isento",
                    "M - Tributado em São Paulo, porém Imune",
                    "N - Tributado Fora de São Paulo, porém Imune",
                    "X - Tributado em São Paulo, porém Exigibilidade Suspensa",
                    "V - Tributado Fora de São Paulo, porém Exigibilidade Suspensa",
                    "P - Exportação de Serviços"
                    }
        End Function

        Public Overrides Function MunicipioPossuiSistemaHomologacao() As Boolean
            Return True
        End Function

        Public Overrides Function MunicipioConsultaLoteComStatusNaoProcessado() As Boolean
            Return False
        End Function

        ''' <summary>
        ''' A batch lookup is refused before any request is built: the message goes out through
        ''' onPendenciasExecucao and False is returned.
        ''' </summary>
        Public Overrides Function ConsultarLoteRpsEnvio(ByVal Num_nflt As Integer) As Boolean
            EventosNFSe.onPendenciasExecucao("O município " & NomeMunicipio & " não possui consulta de lote. Utilize a consulta por RPS.")
            Return False
        End Function

        ''' <summary>
        ''' Runs the base handling of the send response first; if the response carries errors, it
        ''' updates the batch identified by its control number, passing 3 as the status argument.
        ''' The base result is returned unchanged.
        ''' </summary>
        Public Overrides Function EnviarLoteRpsRetorno() As Boolean
            Dim Ret As Boolean = MyBase.EnviarLoteRpsRetorno

            If TalledexServicos.Item(0).Retorno.ErrosSpecified Then
                Dim Notas As New GerNotaFiscal
                Notas.AlterarNotaFiscalLoteRPSRet(TalledexServicos.Item(0).EnviarLoteRPS.NumeroControle, 3, "", 0)
            End If

            Return Ret
        End Function

        ''' <summary>
        ''' A period lookup is refused the same way, whatever dates are passed.
        ''' </summary>
        Public Overrides Function ConsultarPeriodoEnvio(ByVal DataInicio As Date, ByVal DataFinal As Date) As Boolean
            EventosNFSe.onPendenciasExecucao("O município " & NomeMunicipio & " não possui consulta por período via WebService.")
            Return False
        End Function

        ''' <summary>
        ''' A status request is refused, and the message directs the user to the result returned at
        ''' send time.
        ''' </summary>
        Public Overrides Function SituacaoLoteRpsEnvio(ByVal Num_nflt As Integer) As Boolean
            EventosNFSe.onPendenciasExecucao("O município " & NomeMunicipio & " utiliza API síncrona. A situação é retornada no momento do envio.")
            Return False
        End Function

        ''' <summary>
        ''' An RPS lookup through this entry point is refused for any company and note number.
        ''' </summary>
        Public Overrides Function ConsultarRpsEnvio(ByVal Empresa_nf As Integer, ByVal Num_nf As Integer) As Boolean
            EventosNFSe.onPendenciasExecucao("O município " & NomeMunicipio & " não possui serviço de consulta RPS.")
            Return False
        End Function
    End Class
End Namespace
