' Adapts the shared NFSe service base to the Belo Horizonte web service. It picks the production
' or homologation endpoint, and supplies the municipality's schema, XSLT, namespaces, CEP range
' and code lists. The Verificar… overrides check the first TalledexServicos entry, and for a lot
' send they also normalise RPS values in place. AssinarArquivoEnvio then replaces
' ArquivoXMLDadosEnvio with its signed form. Each public operation attaches the client
' certificate, raises a progress event and posts the fixed header plus ArquivoXMLDadosEnvio(0)
' through the generated SOAP proxy, appending the reply to ArquivoXMLDadosRetorno. Failures are
' turned into pending messages in MensagensServicos and a False return rather than an exception.
Imports System.Net
Imports System.Text
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization
Imports Talledex.UAU.Comp.Utilitarios

Namespace NFSe.Municipios

    Public Class BeloHorizonte

        Inherits Estrutura.TalledexServicosNFSeVersao1
        Implements Interfaces.IWebServerNFSe

#Region "Declarações"

        ''' <summary>
        ''' Production endpoint, returned by UrlWebService whenever EmHomologacao is False.
        ''' </summary>
        Private Const URLProducao As String = "https://bhissdigitalws.pbh.gov.br/bhiss-ws/nfse?wsdl"
        ''' <summary>
        ''' Homologation endpoint, returned by UrlWebService when the constructor received True.
        ''' </summary>
        Private Const URLHomologacao As String = "https://bhisshomologaws.pbh.gov.br/bhiss-ws/nfse?wsdl"

        ''' <summary>
        ''' Generated SOAP proxy shared by every operation. The constructor fixes its URL and
        ''' credentials, and each public operation adds the client certificate to it just before the
        ''' call.
        ''' </summary>
        Protected WebService As WsBeloHorizonte.NfseWSService

#End Region

#Region "Construtor"

        ''' <summary>
        ''' The flag has to be stored first: UrlWebService reads EmHomologacao, which returns
        ''' EmHomologacaoValue, and the proxy URL is assigned from it a few lines below.
        ''' </summary>
        Public Sub New(EmHomologacao As Boolean)
            EmHomologacaoValue = EmHomologacao

            If WebService Is Nothing Then
                WebService = New WsBeloHorizonte.NfseWSService
            End If
            ' Sends the process's default credentials with each request and allows authenticated
            ' connections to be reused across requests of this proxy.
            WebService.UseDefaultCredentials = True
            WebService.UnsafeAuthenticatedConnectionSharing = True
            ' The endpoint is chosen once here. The proxy keeps this URL for its lifetime, so the
            ' homologation choice cannot change after construction.
            WebService.Url = Me.UrlWebService
            ' Process-wide setting: every HttpWebRequest created afterwards, not only this
            ' proxy's, sends its body without first waiting for a 100-continue reply.
            ServicePointManager.Expect100Continue = False
        End Sub

#End Region

#Region "Método Privados"

        ''' <summary>
        ''' Necessário na chamadas de consulta, cancelamento, etc, porque eles tem o detalhe que nao tem nd a na <xmlns>
        ''' Já no cabeçalho da mensagem, pois do contrário enviara um xmlns padrao do W3.org.
        ''' </summary>
        Protected Overrides Function ArquivoSchemaMunicipio(QualServico As Fiscal.NFSe.ServicosNFSe) As String()
            ' The same pair is returned whatever QualServico is: the NFSe schema and the XML-DSig
            ' core schema that covers the signatures added by AssinarArquivoEnvio.
            Return New String() {NFSeArquivos.nfse, NFSeArquivos.xmldsig_core_schema200202121}
        End Function

        Protected Overrides ReadOnly Property ArquivoXSLTMunicipio As String
            Get
                ' XSLT resource for this municipality; the value does not depend on the service
                ' being run.
                Return NFSeArquivos.BeloHorizonte
            End Get
        End Property
        'Em Belo Horizonte as assinaturas para enviar o arquivo do lote devem ter desta forma respectivamente:
        'Lote e RPS
        '=========================================================
        'Pedido e InfPedidoCancelamento no cancelamento de RPS
        'Pedido e InfPedidoCancelamento na consulta de NFSe por RPS
        '=========================================================
        'Assinar apenas o InfPedidoCancelamento na consulta a NFSe por periodo
        '=========================================================
        'O xmlns dos schemas dos arquivos passa a ficar assim:
        '<ns2:tipos_nfse xmlns='http://www.abrasf.org.br/nfse.xsd'
        Protected Overrides Function AssinarArquivoEnvio(QualServico As Fiscal.NFSe.ServicosNFSe) As Boolean
            ' Only lot creation and RPS cancellation are signed. Both read the unsigned XML from
            ' ArquivoXMLDadosEnvio(0), start a fresh list and store just the signed result, so on
            ' success the list holds exactly one entry. Any other service leaves the list as it
            ' was and still returns True.
            Dim Assinador As New Comp.Utilitarios.Web.XML.XMLAssinador
            Dim StrLote As String = ""
            Dim StrRps As String = ""

            Dim CertDig As New Comp.Utilitarios.Certificado.x509.X509Certificados

            Try
                ''Pra nao dar erro dizendo que o Node existe no XmlDocument nao suporta documentos com mais de uma tag X509Data
                Select Case QualServico

                    ' Lot creation needs two signing passes. The result of the first pass is the
                    ' input of the second, so the order of the two calls below cannot be swapped.
                    Case Fiscal.NFSe.ServicosNFSe.CriarLoteRPS

                        ' Without a usable certificate nothing is signed and the unsigned XML
                        ' stays in ArquivoXMLDadosEnvio.
                        If PreparaCertificadoDigital() = False Then
                            Return False
                        Else
                            StrRps = Me.ArquivoXMLDadosEnvio(0)

                            ' The list is replaced before signing starts. If a signing call
                            ' throws, the list stays empty and the unsigned XML survives only in
                            ' StrRps.
                            ArquivoXMLDadosEnvio = New List(Of String)

                            ' The first pass uses the Rps/InfRps/Id names. Its output becomes
                            ' StrLote, which the next line signs again with
                            ' EnviarLoteRpsEnvio/LoteRps/Id, so the lot-level signature is
                            ' computed over XML that already carries the RPS signatures.
                            StrLote = Assinador.AssinarElementos(StrRps, CertificadoDigital, "Rps", "InfRps", "Id")
                            ArquivoXMLDadosEnvio.Add(Assinador.AssinarElementos(StrLote, CertificadoDigital, "EnviarLoteRpsEnvio", "LoteRps", "Id"))
                        End If

                    Case Fiscal.NFSe.ServicosNFSe.CancelarRPS

                        If PreparaCertificadoDigital() = False Then
                            Return False
                        Else
                            StrRps = Me.ArquivoXMLDadosEnvio(0)

                            ArquivoXMLDadosEnvio = New List(Of String)

                            ' Cancellation is signed in a single pass with the
                            ' Pedido/InfPedidoCancelamento/Id names.
                            ArquivoXMLDadosEnvio.Add(Assinador.AssinarElementos(StrRps, CertificadoDigital, "Pedido", "InfPedidoCancelamento", "Id"))
                        End If

                End Select
            Catch ex As Exception
                ' Three pending entries are added: the standard signing message, a lead-in line,
                ' and the exception text, so the user sees the underlying cause.
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaAssinarArquivo)
                MensagensServicos.MensagemPendenciaAdd("A mensagem que o sistema retornou foi:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)

                Return False
            End Try

            ' Reached both after a successful signature and for services that have no signing
            ' case.
            Return True
        End Function

        Public Overrides Function CertificadoObrigatorio(QualServico As Fiscal.NFSe.ServicosNFSe) As Boolean

            ' A certificate is demanded for every service value, matching
            ' ServicoWebServiceUtilizaCertificado below.
            Return True

        End Function

        Public Overrides Function MontarLinkAcessoNFSe(RecordSet As UAUADODB.Recordset, Optional TipoLink As Fiscal.NFSe.ModoGerarLinkNFSe = Fiscal.NFSe.ModoGerarLinkNFSe.Email) As String

            ' Always empty whatever TipoLink is, so no access link is produced for this
            ' municipality.
            Return ""

        End Function

        Public Overrides Function LegislacaoRpsMunicipio() As String

            ' The receipt disclaimer ends with the consultation site from NomeSiteVerificarNFSe,
            ' so changing that property changes this text too.
            Return "Este documento não tem validade fiscal, é valido apenas como recibo provisório e deverá obrigatoriamente ser convertido em nota eletrônica. Consulte a conversão deste documento em nota eletrônica pelo site: " & NomeSiteVerificarNFSe

        End Function

        Public Overrides Function MunicipioPossuiServicoEmail() As Boolean

            Return True

        End Function

        Protected Overrides Function NameSpaceMunicipio(QualServico As Fiscal.NFSe.ServicosNFSe) As String()
            ' Two namespaces, listed in the same order as the schema files: the nfse namespace
            ' followed by the XML-DSig namespace.
            Return New String() {"http://www.abrasf.org.br/nfse.xsd", "http://www.w3.org/2000/09/xmldsig#"}
        End Function

        Public Overrides ReadOnly Property NomeMunicipio As String
            Get
                ' The leading "de" is part of the value because it is concatenated straight into
                ' messages: the progress text reads "Enviando o arquivo para a prefeitura de Belo
                ' Horizonte. Aguarde...".
                Return "de Belo Horizonte"
            End Get
        End Property

        Protected Overrides ReadOnly Property NomeSiteVerificarNFSe As String

            Get
                ' Citizen consultation page quoted in LegislacaoRpsMunicipio.
                Return "https://bhissdigital.pbh.gov.br/nfse/pages/consultaNFS-e_cidadao.jsf"
            End Get

        End Property

        ''' <summary>
        ''' Each missing field of the first entry's Consultas adds one pending message. The result
        ''' comes from the total pending count in MensagensServicos, so messages already queued
        ''' before this call also make it return False.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesCancelarRpsMunicipio() As Boolean

            With Me.TalledexServicos(0)
                If .Consultas.PessoaConsulta.CNPJCPFSpecified = False Then
                    MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CGC_emp)
                End If
                If .Consultas.PessoaConsulta.InscrMunicSpecified = False Then
                    MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
                End If
                If .Consultas.PessoaConsulta.Endereco.CodigoIBGESpecified = False Then
                    MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CodIBGE_cid)
                End If

                ' The cancellation reason must be present; its content is not checked.
                If Not .Consultas.MotivoCancelamentoSpecified Then
                    MensagensServicos.MensagemPendenciaAdd("O motivo do cancelamento da NFSe não foi informado.")
                End If

                ' Cancellation identifies the document by its NFSe number, not by the RPS number.
                If Not .Consultas.Rps.NumeroNFSeSpecified Then
                    MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.NumNfAux_nf)
                End If


            End With

            ' Counts every pending message in MensagensServicos, not only those added in this
            ' method.
            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If

        End Function

        ''' <summary>
        ''' A lot query needs the company's CNPJ/CPF, its inscrição municipal and the protocol
        ''' returned when the lot was sent.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaLoteMunicipio() As Boolean

            With Me.TalledexServicos(0)
                If .Consultas.PessoaConsulta.CNPJCPFSpecified = False Then
                    MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CGC_emp)
                End If
                If .Consultas.PessoaConsulta.InscrMunicSpecified = False Then
                    MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
                End If
                ' Only the presence of the protocol is checked, not its format.
                If .Consultas.ProtocoloSpecified = False Then
                    MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.NumProtocoloRec_nflr)
                End If
            End With

            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If

        End Function

        ''' <summary>
        ''' Both dates are checked only for presence. A start date later than the end date passes
        ''' this check.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaPeriodoMunicipio() As Boolean

            With Me.TalledexServicos(0)
                If .Consultas.PessoaConsulta.CNPJCPFSpecified = False Then
                    MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CGC_emp)
                End If
                If .Consultas.PessoaConsulta.InscrMunicSpecified = False Then
                    MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
                End If
                ' A missing start date and a missing end date each add their own message, so both
                ' show up together.
                If .Consultas.DataInicioSpecified = False Then
                    MensagensServicos.MensagemPendenciaAdd("A data de início da consulta por período é obrigatório.")
                End If
                If .Consultas.DataFinalSpecified = False Then
                    MensagensServicos.MensagemPendenciaAdd("A data de final da consulta por período é obrigatório.")
                End If
            End With

            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If

        End Function

        ''' <summary>
        ''' The RPS is located by the triple of number, series and type, so all three must be
        ''' present alongside the company data.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaRpsMunicipio() As Boolean

            With Me.TalledexServicos(0)
                If .Consultas.PessoaConsulta.CNPJCPFSpecified = False Then
                    MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CGC_emp)
                End If
                If .Consultas.PessoaConsulta.InscrMunicSpecified = False Then
                    MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
                End If
                If .Consultas.Rps.NumeroRPSSpecified = False Then
                    MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.NumRPS_nf)
                End If
                If .Consultas.Rps.SerieSpecified = False Then
                    MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.Serie_nf)
                End If
                If .Consultas.Rps.TipoSpecified = False Then
                    MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.Tipo_nf)
                End If
            End With

            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If


        End Function

        ''' <summary>
        ''' Only the first entry of TalledexServicos is checked. Company-level problems and per-RPS
        ''' problems are all added to MensagensServicos, and the method returns False if any are
        ''' present.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesEnvioLoteMunicipio() As Boolean

            'CGC_emp
            'InscrMunic_emp
            With Me.TalledexServicos(0)
                ' Company-level checks go directly into MensagensServicos, while per-RPS problems
                ' are gathered separately below.
                If .EnviarLoteRPS.PessoaLote.CNPJCPFSpecified = False Then
                    MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CGC_emp)
                End If
                If .EnviarLoteRPS.PessoaLote.InscrMunicSpecified = False Then
                    MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
                End If
                If .EnviarLoteRPS.PessoaLote.Endereco.CodigoIBGESpecified = False Then
                    MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CodIBGE_cid)
                End If
            End With

            ' A separate message holder is created for each RPS, keyed by Empresa, CodigoControle
            ' and NumeroRPS. Its messages are merged into MensagensServicos only when that RPS has
            ' a problem.
            Dim Notas As Estrutura.MensagensNFSe
            ' Besides validating, the loop rewrites several RPS fields in place, so these values
            ' change before the XML is built from them.
            For Each nota In Me.TalledexServicos(0).EnviarLoteRPS.ListaRps

                Notas = New Estrutura.MensagensNFSe(nota.Empresa, nota.CodigoControle, nota.NumeroRPS)

                With nota.Valores
                    'CodFisc_nf
                    'PerAliqFinal_nfts
                    'ValTotServ_nfts
                    If .TotalServicosSpecified = False OrElse .TotalServicos = 0 Then
                        Notas.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.ValTotServ_nfts)
                    End If
                    If Not .ValorAliquotaISSSpecified Then
                        Notas.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.PorcISS_nfts)
                    Else
                        ' The rate is converted in place from a percentage to a fraction, so 5
                        ' becomes 0.05. The division runs on every call, so the value must still
                        ' hold a percentage when this method starts.
                        .ValorAliquotaISS = .ValorAliquotaISS / 100
                    End If
                End With

                ' Only CR LF pairs are replaced: "Linha1" CR LF "Linha2" becomes "Linha1|Linha2",
                ' while a lone LF or CR is left as it is.
                nota.DescricaoNota = nota.DescricaoNota.Replace(vbCrLf, "|")

                ' Accepts codes 1 to 6, the same range as the list returned by NaturezaOperacao;
                ' for example 0 or 7 adds the message.
                If Not nota.NaturezaOperacaoSpecified OrElse nota.NaturezaOperacao < 1 OrElse nota.NaturezaOperacao > 6 Then
                    Notas.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.NaturezaOperacao_nfse)

                End If
                ' Only RPS types 1, 2 and 3 are accepted.
                If Not nota.TipoSpecified OrElse nota.Tipo < 1 OrElse nota.Tipo > 3 Then
                    Notas.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.Tipo_nf)

                End If
                ' Status is accepted only as 0 or 1.
                If Not nota.StatusSpecified OrElse nota.Status < 0 OrElse nota.Status > 1 Then
                    Notas.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.Status_nf)
                Else
                    ' Status is shifted up by one in place, so 0 becomes 1 and 1 becomes 2. The
                    ' field must hold the 0/1 form when this method runs.
                    nota.Status += 1
                End If
                ' A series is rejected when it is unspecified or longer than 5 characters: "ABCDE"
                ' passes, while "ABCDEF" adds both messages below.
                If nota.SerieSpecified = False OrElse nota.Serie.Length > 5 Then ' no caso de Belo Horizonte a série da RPS aceita 5 letras
                    Notas.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.Serie_nf)
                    Notas.MensagemPendenciaAdd("A Série da RPS para o município de Belo Horizonte deve ter de 1 a 5 letras.")
                End If
                If Not nota.DataEmissaoSpecified Then
                    Notas.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.DataEmis_nf)
                End If

                If Not nota.PrestadorServicos.CNPJCPFSpecified Then
                    Notas.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.Prestador_CNPJ_NfEnd)
                End If
                ' The provider's inscrição municipal is required only when TipoInsc equals 1; any
                ' other TipoInsc lets a missing value through.
                If Not nota.PrestadorServicos.InscrMunicSpecified And nota.PrestadorServicos.TipoInsc = 1 Then
                    Notas.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.Prestador_InscrMunic_NfEnd)
                End If

                ' The service code must be 1 to 5 characters: "1401" passes, while "" or "140101"
                ' adds both messages.
                If nota.CodServicoSpecified = False OrElse nota.CodServico.Length < 1 OrElse nota.CodServico.Length > 5 Then
                    Notas.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CodFisc_nf)
                    Notas.MensagemPendenciaAdd("O código do serviço para o município de Belo Horizonte deve ter de 1 a 5 letras.")
                End If
                ' The municipal tax code must be 1 to 20 characters; for example, a 21-character
                ' code adds both messages.
                If nota.CodTributacaoMunicipioSpecified = False OrElse nota.CodTributacaoMunicipio.Length < 1 OrElse nota.CodTributacaoMunicipio.Length > 20 Then
                    Notas.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CodTributacaoMunicipio_nfse)
                    Notas.MensagemPendenciaAdd("O código de tributação do município de Belo Horizonte deve ter de 1 a 20 letras.")
                End If
                If Not nota.PrestadorServicos.Endereco.CodigoIBGESpecified Then
                    Notas.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.Prestador_CodIBGE_NfEnd)
                End If
                ' For a foreign client, the CNPJ/CPF and the domestic address parts are marked
                ' unspecified. The IBGE code is forced to 9999999 and the UF to "EX", whatever the
                ' record held before.
                If nota.Extrangeiro Then
                    nota.TomadorServicos.CNPJCPFSpecified = False
                    nota.TomadorServicos.Endereco.CodigoIBGESpecified = True
                    nota.TomadorServicos.Endereco.CodigoIBGE = 9999999
                    nota.TomadorServicos.Endereco.UFSpecified = True
                    nota.TomadorServicos.Endereco.UF = "EX"
                    nota.TomadorServicos.Endereco.BairroSpecified = False
                    nota.TomadorServicos.Endereco.CEPSpecified = False
                    nota.TomadorServicos.Endereco.CodigoSIAFSpecified = False
                    nota.TomadorServicos.Endereco.ComplementoSpecified = False
                    nota.TomadorServicos.Endereco.EnderecoSpecified = False
                    nota.TomadorServicos.Endereco.NomeCidadeSpecified = False
                    nota.TomadorServicos.Endereco.NumeroCidadeSpecified = False
                    nota.TomadorServicos.Endereco.NumeroSpecified = False
                End If
                ' A domestic RPS without a service IBGE code is an error. A foreign one without it
                ' gets the same 9999999 code used for the client address instead of a message.
                If nota.CodigoIBGEServicoSpecified = False And nota.Extrangeiro = False Then
                    Notas.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.Servico_CodIBGE_cid)
                ElseIf nota.CodigoIBGEServicoSpecified = False And nota.Extrangeiro = True Then
                    nota.CodigoIBGEServicoSpecified = True
                    nota.CodigoIBGEServico = 9999999
                End If

                ' The RPS's messages go in as one entry taken from Notas.MensagemPendencia.
                If Notas.QuantidadePendencia > 0 Then
                    MensagensServicos.MensagemPendenciaAdd(Notas.MensagemPendencia)
                End If
            Next
            ' False if the company data or any RPS produced a message, and also if messages were
            ' pending before this call.
            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If

        End Function

        ''' <summary>
        ''' Lot status is requested by protocol, with the same three checks as the lot query.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesSituacaoLoteMunicipio() As Boolean

            With Me.TalledexServicos(0)
                If .Consultas.PessoaConsulta.CNPJCPFSpecified = False Then
                    MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CGC_emp)
                End If
                If .Consultas.PessoaConsulta.InscrMunicSpecified = False Then
                    MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
                End If
                If .Consultas.ProtocoloSpecified = False Then
                    MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.NumProtocoloRec_nflr)
                End If
            End With

            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If

        End Function

#End Region

#Region "Métodos Públicos"

        ''' <summary>
        ''' Every public operation follows the same steps: attach the certificate, raise the
        ''' progress event, then post the header and ArquivoXMLDadosEnvio(0), which must already
        ''' hold the prepared and, where required, signed request.
        ''' </summary>
        Public Function CancelarRps() As Boolean Implements Interfaces.IWebServerNFSe.CancelarRps

            Try

                'Adiciona o certificado digital ao cliente, somente se web service necessitar, como no exemplo belô horizonte
                If ServicoWebServiceUtilizaCertificado Then
                    ' *** Obtenção do certificado digital VALIDO
                    If PreparaCertificadoDigital() = False Then
                        ' Returns before any progress event or web call is made.
                        Return False
                    End If

                    ' Adds the certificate to the proxy's client certificate collection, which is
                    ' used for client authentication on the HTTPS connection.
                    WebService.ClientCertificates.Add(CertificadoDigital)

                End If

                ' TotalExecucoes is passed along with the message so that listeners can track
                ' progress.
                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & Me.NomeMunicipio & ". Aguarde...", Me.TotalExecucoes)

                ' CancelarNfse takes the header and the signed cancellation request. The raw reply
                ' string is appended to ArquivoXMLDadosRetorno without being examined here.
                Me.ArquivoXMLDadosRetorno.Add(Me.WebService.CancelarNfse(CabecarioMensagemXML(), Me.ArquivoXMLDadosEnvio(0)))

            Catch exPrestadorServicos As Exception
                ' Web-call failures record the standard message, the endpoint in use and the
                ' exception text, then return False.
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & Me.UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(exPrestadorServicos.Message)

                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' Same steps as the other operations, using the ConsultarLoteRps call.
        ''' </summary>
        Public Function ConsultarLoteRps() As Boolean Implements Interfaces.IWebServerNFSe.ConsultarLoteRps

            Try

                'Adiciona o certificado digital ao cliente, somente se web service necessitar, como no exemplo belô horizonte
                If ServicoWebServiceUtilizaCertificado Then
                    ' *** Obtenção do certificado digital VALIDO
                    If PreparaCertificadoDigital() = False Then
                        Return False
                    End If

                    WebService.ClientCertificates.Add(CertificadoDigital)

                End If

                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & Me.NomeMunicipio & ". Aguarde...", Me.TotalExecucoes)

                ' The reply is appended unread; the content of the lot status is left to whoever
                ' reads ArquivoXMLDadosRetorno.
                Me.ArquivoXMLDadosRetorno.Add(Me.WebService.ConsultarLoteRps(CabecarioMensagemXML(), Me.ArquivoXMLDadosEnvio(0)))

            Catch exPrestadorServicos As Exception
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & Me.UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(exPrestadorServicos.Message)
                ' Only this operation also records the stack trace of the exception in its pending
                ' messages.
                MensagensServicos.MensagemPendenciaAdd(" - Local:")
                MensagensServicos.MensagemPendenciaAdd(exPrestadorServicos.StackTrace)

                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' The period query goes through the proxy's ConsultarNfse call.
        ''' </summary>
        Public Function ConsultarPeriodo() As Boolean Implements Interfaces.IWebServerNFSe.ConsultarPeriodo

            Try
                'Adiciona o certificado digital ao cliente, somente se web service necessitar, como no exemplo belô horizonte
                If ServicoWebServiceUtilizaCertificado Then
                    ' *** Obtenção do certificado digital ****
                    If PreparaCertificadoDigital() = False Then
                        Return False
                    End If

                    WebService.ClientCertificates.Add(CertificadoDigital)
                End If

                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & Me.NomeMunicipio & ". Aguarde...", Me.TotalExecucoes)

                ' ArquivoXMLDadosEnvio(0) must hold the period request; AssinarArquivoEnvio has no
                ' signing case for this service.
                Me.ArquivoXMLDadosRetorno.Add(Me.WebService.ConsultarNfse(CabecarioMensagemXML(), Me.ArquivoXMLDadosEnvio(0)))
            Catch exPrestadorServicos As Exception
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & Me.UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(exPrestadorServicos.Message)

                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' The RPS lookup goes through ConsultarNfsePorRps.
        ''' </summary>
        Public Function ConsultarRps() As Boolean Implements Interfaces.IWebServerNFSe.ConsultarRps

            Try
                'Adiciona o certificado digital ao cliente, somente se web service necessitar, como no exemplo belô horizonte
                If ServicoWebServiceUtilizaCertificado Then
                    ' *** Obtenção do certificado digital ****
                    If PreparaCertificadoDigital() = False Then
                        Return False
                    End If

                    WebService.ClientCertificates.Add(CertificadoDigital)
                End If

                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & Me.NomeMunicipio & ". Aguarde...", Me.TotalExecucoes)

                ' As with the period query, the request is sent exactly as ArquivoXMLDadosEnvio(0)
                ' holds it, since no signing case covers this service.
                Me.ArquivoXMLDadosRetorno.Add(Me.WebService.ConsultarNfsePorRps(CabecarioMensagemXML(), Me.ArquivoXMLDadosEnvio(0)))

            Catch exPrestadorServicos As Exception
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & Me.UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(exPrestadorServicos.Message)

                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' Exposes the flag stored by the constructor; UrlWebService depends on it.
        ''' </summary>
        Public ReadOnly Property EmHomologacao As Boolean Implements Interfaces.IWebServerNFSe.EmHomologacao

            Get
                Return EmHomologacaoValue
            End Get

        End Property

        ''' <summary>
        ''' Sends the lot. ArquivoXMLDadosEnvio(0) is expected to hold the doubly signed lot
        ''' produced for CriarLoteRPS.
        ''' </summary>
        Public Function EnviarLoteRps() As Boolean Implements Interfaces.IWebServerNFSe.EnviarLoteRps

            Try

                'Adiciona o certificado digital ao cliente, somente se web service necessitar, como no exemplo belô horizonte
                If ServicoWebServiceUtilizaCertificado Then
                    ' *** Obtenção do certificado digital ****
                    If PreparaCertificadoDigital() = False Then
                        Return False
                    End If
                    WebService.ClientCertificates.Add(CertificadoDigital)
                End If

                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & Me.NomeMunicipio & ". Aguarde...", Me.TotalExecucoes)

                ' RecepcionarLoteRps receives the lot; the reply is appended unread.
                Me.ArquivoXMLDadosRetorno.Add(Me.WebService.RecepcionarLoteRps(CabecarioMensagemXML(), Me.ArquivoXMLDadosEnvio(0)))

            Catch exPrestadorServicos As Exception
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & Me.UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(exPrestadorServicos.Message)

                Return False
            End Try

            Return True

        End Function

        Public ReadOnly Property ServicoWebServiceUtilizaCertificado As Boolean Implements Interfaces.IWebServerNFSe.ServicoWebServiceUtilizaCertificado

            Get

                ' Constant True, so every public operation takes the certificate branch.
                Return True

            End Get

        End Property

        ''' <summary>
        ''' Lot status uses ConsultarSituacaoLoteRps, following the same steps as the other
        ''' operations.
        ''' </summary>
        Public Function SituacaoLoteRps() As Boolean Implements Interfaces.IWebServerNFSe.SituacaoLoteRps

            Try


                'Adiciona o certificado digital ao cliente, somente se web service necessitar, como no exemplo belô horizonte
                If ServicoWebServiceUtilizaCertificado Then
                    ' *** Obtenção do certificado digital ****
                    If PreparaCertificadoDigital() = False Then
                        Return False
                    End If

                    WebService.ClientCertificates.Add(CertificadoDigital)
                End If

                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & Me.NomeMunicipio & ". Aguarde...", Me.TotalExecucoes)

                Me.ArquivoXMLDadosRetorno.Add(Me.WebService.ConsultarSituacaoLoteRps(CabecarioMensagemXML(), Me.ArquivoXMLDadosEnvio(0)))

            Catch exPrestadorServicos As Exception
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & Me.UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(exPrestadorServicos.Message)

                Return False
            End Try

            Return True

        End Function

        Public ReadOnly Property UrlWebService As String Implements Interfaces.IWebServerNFSe.UrlWebService

            Get
                ' The choice depends only on the flag given to the constructor.
                If EmHomologacao Then
                    Return URLHomologacao
                Else
                    Return URLProducao
                End If
            End Get

        End Property

        ''' <summary>
        ''' Built fresh on each call and passed as the first argument of every web-service
        ''' operation.
        ''' </summary>
        Public Function CabecarioMensagemXML() As String

            Dim Cabecario As New StringBuilder

            Cabecario.Append("<?xml version=""1.0"" encoding=""UTF-8"" ?>")
            ' Declares the nfse namespace as the default on the header element, with version 1.00
            ' as an attribute.
            Cabecario.Append("<cabecalho xmlns=""http://www.abrasf.org.br/nfse.xsd"" versao=""1.00"">")
            Cabecario.Append("<versaoDados>1.00</versaoDados>") ' A versão do schema utilizado (versões disponíveis: 1.00 e 02)
            Cabecario.Append("</cabecalho>")

            Return Cabecario.ToString

        End Function

        Public Overrides Function FaixaCepFinalMunicipio() As String()
            ' Upper bound of the city's CEP range as an 8-digit string in a one-element array.
            Return New String() {"31999999"}
        End Function

        Public Overrides Function FaixaCepInicialMunicipio() As String()
            ' Lower bound paired with the upper one: a CEP such as 30130010 lies between 30000001
            ' and 31999999.
            Return New String() {"30000001"}
        End Function

        Public Overrides Function RegimeTributacao() As String()
            ' Display entries in the form "code - description", with codes 1 to 6.
            Return New String() {"1 - Microempresa municipal", "2 - Estimativa", "3 - Sociedade de profissionais", "4 - Cooperativa", "5 - MEI - Simples Nacional", "6 - ME EPP - Simples Nacional"}
        End Function
        Public Overrides Function NaturezaOperacao() As String()
            ' Codes 1 to 6 here are the same range that VerificarInformacoesEnvioLoteMunicipio
            ' accepts for NaturezaOperacao.
            Return New String() {"1 - Tributação no município", "2 - Tributação fora do município", "3 - Isenção", "4 - Imune", "5 - Exigibilidade suspensa por decisão judicial", "6 - Exigibilidade suspensa por procedimento administrativo"}
        End Function

        Public Overrides Function MunicipioPossuiSistemaHomologacao() As Boolean
            ' True, matching the homologation endpoint that UrlWebService can select.
            Return True
        End Function


        Public Overrides Function MunicipioConsultaLoteComStatusNaoProcessado() As Boolean
            ' Returns True for this municipality whatever the request.
            Return True
        End Function

#End Region

    End Class

End Namespace
