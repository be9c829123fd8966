' Talks to one municipal NFS-e web service: it checks the data for each request, signs the
' outgoing XML with the company's digital certificate, sends it, and keeps the reply. The base
' class drives the flow. A VerificarInformacoes…Municipio method checks the first entry of
' TalledexServicos and records problems in MensagensServicos. AssinarArquivoEnvio then replaces
' the first outgoing XML with its signed form. One interface method (EnviarLoteRps, CancelarRps,
' the queries) sends ArquivoXMLDadosEnvio(0) through the lazily built WebService proxy and appends
' the answer to ArquivoXMLDadosRetorno. Every step reports failure by adding pending messages and
' returning False rather than throwing.
Imports Talledex.UAU.Comp.Utilitarios.Web.XML
Imports Talledex.UAU.Fiscal.NFSe.Estrutura
Imports Talledex.UAU.Fiscal.Fiscal
Imports Talledex.UAU.Fiscal.Fiscal.NFSe
Imports Talledex.UAU.Fiscal.NFSe.Municipios.TIPlanArquivos
Imports Talledex.UAU.Fiscal.NFSe.Interfaces
Imports Talledex.UAU.Comp.Utilitarios.Certificado.x509
Imports Talledex.UAU.Fiscal.NFSe.Estrutura.MensagensNFSe

Namespace NFSe.Municipios


    ''' <summary>
    ''' Abstract provider for one municipal layout. It fixes the schema files, namespaces, XSLT,
    ''' signing rules and field checks, and maps each IWebServerNFSe call onto one method of the
    ''' generated Nfse proxy.
    ''' </summary>
    Public MustInherit Class TIPlan
        Inherits TalledexServicosNFSeVersao1
        Implements IWebServerNFSe

#Region "Variáveis"


        ''' <summary>
        ''' Variavel privada que recebe o caminho do web service
        ''' </summary>
        ''' <remarks></remarks>
        Private UrlWebServiceValue As String

        ''' <summary>
        ''' Variável do web service do serviço
        ''' </summary>
        ''' <remarks></remarks>
        Private WebServiceValue As Global.Talledex.UAU.Fiscal.WsTIPlan.Nfse
#End Region

#Region "Construtores e Destrutores"

        ''' <summary>
        ''' Stores the homologation flag in the inherited EmHomologacaoValue, which EmHomologacao
        ''' exposes. It keeps the address without building the proxy, so no network object exists
        ''' until a service method runs.
        ''' </summary>
        Public Sub New(ByVal UrlWebService As String, ByVal NFSeHomologando As Boolean)

            EmHomologacaoValue = NFSeHomologando

            Me.UrlWebServiceValue = UrlWebService

        End Sub

#End Region

#Region "Propriedades da Interface"

        ''' <summary>
        ''' Configurações do Web Service
        ''' </summary>
        ''' <remarks></remarks>
        Protected Overloads ReadOnly Property WebService() As Global.Talledex.UAU.Fiscal.WsTIPlan.Nfse
            Get
                ' Lazy creation: the proxy is built once per instance and kept in WebServiceValue.
                If WebServiceValue Is Nothing Then
                    WebServiceValue = New Global.Talledex.UAU.Fiscal.WsTIPlan.Nfse
                End If

                ' Url is reassigned on every access, so the proxy always points at the address
                ' passed to the constructor.
                WebServiceValue.Url = Me.UrlWebService

                ' ServicePointManager is process-wide, so this turns off the Expect: 100-Continue
                ' handshake for every HTTP request in the application. Requests then send their
                ' body without first waiting for a 100 reply.
                Net.ServicePointManager.Expect100Continue = False

                Return Me.WebServiceValue
            End Get
        End Property


#End Region

#Region "Métodos sobrescrevidos"

        ''' <summary>
        ''' Returns three schema file names for validation. The same three are returned whatever
        ''' QualServico is, so every service is validated against the same set.
        ''' </summary>
        Protected Overrides Function ArquivoSchemaMunicipio(ByVal QualServico As ServicosNFSe) As String()
            Dim Arquivos(2) As String

            Arquivos(0) = TIPlanArquivos.nfse_municipal_v01
            Arquivos(1) = TIPlanArquivos.Tipos_NFSe_v01
            Arquivos(2) = TIPlanArquivos.xmldsig_core_schema_v01

            Return Arquivos
        End Function

        ''' <summary>
        ''' Name of the single XSLT resource used for this municipality, with no per-service choice.
        ''' </summary>
        Protected Overrides ReadOnly Property ArquivoXSLTMunicipio() As String
            Get
                Return TIPlanArquivos.TIPlan
            End Get
        End Property

        ''' <summary>
        ''' Signs ArquivoXMLDadosEnvio(0) in place for a lot submission or a cancellation. Any other
        ''' service falls through the Select with nothing signed and still returns True. If the
        ''' certificate cannot be prepared, it returns False without adding a message of its own.
        ''' Any exception while signing becomes three pending messages and a False result.
        ''' </summary>
        Protected Overrides Function AssinarArquivoEnvio(ByVal QualServico As ServicosNFSe) As Boolean
            Dim Xml As New XMLAssinador
            Dim strXmlAux As String = ""
            Dim strXmlAssinado As String = ""
            Dim CertX As New X509Certificados

            Try
                Select Case QualServico

                    ' A lot is signed twice. The first pass uses the Rps/InfRps/Id names, and its
                    ' output is then signed again with the EnviarLoteRpsEnvio/LoteRps/Id names, so
                    ' the outer pass runs over XML that already carries the inner signature.
                    Case ServicosNFSe.CriarLoteRPS

                        If PreparaCertificadoDigital() Then

                            ' Only the first outgoing XML is read. Any further entries are dropped
                            ' when the list is replaced below.
                            strXmlAux = ArquivoXMLDadosEnvio(0)

                            ' The list is replaced, not cleared, so after signing it holds exactly
                            ' one entry: the signed document that EnviarLoteRps or CancelarRps
                            ' later sends as index 0.
                            ArquivoXMLDadosEnvio = New List(Of String)

                            strXmlAssinado = Xml.AssinarElementos(strXmlAux, Me.CertificadoDigital, "Rps", "InfRps", "Id")

                            ' The result of the second signing pass is what gets stored. The
                            ' intermediate strXmlAssinado is used only as input to this call.
                            ArquivoXMLDadosEnvio.Add(Xml.AssinarElementos(strXmlAssinado, Me.CertificadoDigital, "EnviarLoteRpsEnvio", "LoteRps", "Id"))

                        Else
                            Return False
                        End If


                    ' A cancellation gets a single signing pass using the
                    ' Pedido/InfPedidoCancelamento/Id names.
                    Case ServicosNFSe.CancelarRPS

                        If PreparaCertificadoDigital() Then

                            strXmlAux = ArquivoXMLDadosEnvio(0)

                            ArquivoXMLDadosEnvio = New List(Of String)

                            ArquivoXMLDadosEnvio.Add(Xml.AssinarElementos(strXmlAux, Me.CertificadoDigital, "Pedido", "InfPedidoCancelamento", "Id"))
                        Else
                            Return False
                        End If
                End Select

            Catch ex As Exception
                ' The first message is the standard signing pending-message. The next two add the
                ' exception text, so the user sees the underlying cause.
                Call MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaAssinarArquivo)
                Call MensagensServicos.MensagemPendenciaAdd("A mensagem que o sistema retornou foi:")
                Call MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try

            ' Reached both after a successful signing and for services the Select does not handle.
            Return True
        End Function

        ''' <summary>
        ''' Every service of this municipality requires a certificate, whatever QualServico is.
        ''' </summary>
        Public Overrides Function CertificadoObrigatorio(ByVal QualServico As ServicosNFSe) As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Fixed answer to the base class: this municipality is reported as offering the e-mail
        ''' service.
        ''' </summary>
        Public Overrides Function MunicipioPossuiServicoEmail() As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Three namespaces, in the same order as the schema files from ArquivoSchemaMunicipio:
        ''' municipal layout, common types, then XML digital signature. The list does not vary with
        ''' QualServico.
        ''' </summary>
        Protected Overrides Function NameSpaceMunicipio(ByVal QualServico As ServicosNFSe) As String()
            Dim Lista(2) As String

            Lista(0) = "http://www.nfe.com.br/WSNacional/XSD/1/nfse_municipal_v01.xsd"
            Lista(1) = "http://www.abrasf.org.br/ABRASF/arquivos/nfse.xsd"
            Lista(2) = "http://www.w3.org/2000/09/xmldsig#"

            Return Lista
        End Function

        ''' <summary>
        ''' Checks that the cancellation has the company CNPJ/CPF, municipal registration, IBGE
        ''' code, a reason and the NFS-e number, adding one pending message for each that is
        ''' missing.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesCancelarRpsMunicipio() As Boolean

            ' Only the first entry of TalledexServicos is checked.
            If Not TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
                Call MensagensServicos.MensagemPendenciaAdd(MensagensServicosNFSe.CGC_emp)
            End If

            If Not TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
                Call MensagensServicos.MensagemPendenciaAdd(MensagensServicosNFSe.InscrMunic_emp)
            End If

            If Not TalledexServicos(0).Consultas.PessoaConsulta.Endereco.CodigoIBGESpecified Then
                Call MensagensServicos.MensagemPendenciaAdd(MensagensServicosNFSe.CodIBGE_cid)
            End If

            If Not TalledexServicos(0).Consultas.MotivoCancelamentoSpecified Then
                Call MensagensServicos.MensagemPendenciaAdd("O motivo do cancelamento da NFSe não foi informado.")
            End If

            If Not TalledexServicos(0).Consultas.Rps.NumeroNFSeSpecified Then
                Call MensagensServicos.MensagemPendenciaAdd(MensagensServicosNFSe.NumNfAux_nf)
            End If

            ' The count is of all pending messages in MensagensServicos, so any message left by an
            ' earlier step also makes this return False.
            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If

        End Function

        ''' <summary>
        ''' Lot query needs company CNPJ/CPF, municipal registration and the protocol number
        ''' returned when the lot was sent.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaLoteMunicipio() As Boolean
            If Not TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
                Call MensagensServicos.MensagemPendenciaAdd(MensagensServicosNFSe.CGC_emp)
            End If

            If Not TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
                Call MensagensServicos.MensagemPendenciaAdd(MensagensServicosNFSe.InscrMunic_emp)
            End If

            If Not TalledexServicos(0).Consultas.ProtocoloSpecified Then
                Call MensagensServicos.MensagemPendenciaAdd(MensagensServicosNFSe.NumProtocoloRec_nflr)
            End If

            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Period query needs the company identifiers plus both start and end dates. The dates are
        ''' only checked for presence; their order is not compared.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaPeriodoMunicipio() As Boolean

            If Not TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
                Call MensagensServicos.MensagemPendenciaAdd(MensagensServicosNFSe.CGC_emp)
            End If

            If Not TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
                Call MensagensServicos.MensagemPendenciaAdd(MensagensServicosNFSe.InscrMunic_emp)
            End If

            If Not TalledexServicos(0).Consultas.DataInicioSpecified Then
                Call MensagensServicos.MensagemPendenciaAdd("A data de início da consulta por período é obrigatório.")
            End If

            If Not TalledexServicos(0).Consultas.DataFinalSpecified Then
                Call MensagensServicos.MensagemPendenciaAdd("A data de final da consulta por período é obrigatório.")
            End If

            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' RPS query identifies the receipt by number, series and type, all three required, plus
        ''' the company identifiers.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaRpsMunicipio() As Boolean
            If Not TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
                Call MensagensServicos.MensagemPendenciaAdd(MensagensServicosNFSe.CGC_emp)
            End If

            If Not TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
                Call MensagensServicos.MensagemPendenciaAdd(MensagensServicosNFSe.InscrMunic_emp)
            End If

            If Not TalledexServicos(0).Consultas.Rps.NumeroRPSSpecified Then
                Call MensagensServicos.MensagemPendenciaAdd(MensagensServicosNFSe.NumRPS_nf)
            End If

            If Not TalledexServicos(0).Consultas.Rps.SerieSpecified Then
                Call MensagensServicos.MensagemPendenciaAdd(MensagensServicosNFSe.Serie_nf)
            End If

            If Not TalledexServicos(0).Consultas.Rps.TipoSpecified Then
                Call MensagensServicos.MensagemPendenciaAdd(MensagensServicosNFSe.Tipo_nf)
            End If

            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Validates a lot before it is built into XML. The header checks run once for the lot
        ''' owner, then each RPS in ListaRps is checked on its own. The method also changes data in
        ''' place: the ISS rate, Status and, when Extrangeiro is set, the taker's address and
        ''' service IBGE code. The XML generated afterwards therefore sees the adjusted values. An
        ''' empty ListaRps skips the loop, so only the header checks apply.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesEnvioLoteMunicipio() As Boolean

            Dim MensagensTemp As MensagensNFSe

            If TalledexServicos(0).EnviarLoteRPS.PessoaLote.CNPJCPFSpecified = False Then
                Call MensagensServicos.MensagemPendenciaAdd(MensagensServicosNFSe.CGC_emp)
            End If

            If TalledexServicos(0).EnviarLoteRPS.PessoaLote.InscrMunicSpecified = False Then
                Call MensagensServicos.MensagemPendenciaAdd(MensagensServicosNFSe.InscrMunic_emp)
            End If

            If TalledexServicos(0).EnviarLoteRPS.PessoaLote.Endereco.CodigoIBGESpecified = False Then
                Call MensagensServicos.MensagemPendenciaAdd(MensagensServicosNFSe.CodIBGE_cid)
            End If


            For Each NotaFiscalAtual As Global.Talledex.UAU.Fiscal.NFSe.Talledex.NotaFiscal In TalledexServicos(0).EnviarLoteRPS.ListaRps
                ' A separate message holder per RPS carries the note's company, control code and
                ' RPS number. Its messages can then be traced to that receipt when copied into
                ' MensagensServicos.
                MensagensTemp = New MensagensNFSe(NotaFiscalAtual.Empresa, NotaFiscalAtual.CodigoControle, NotaFiscalAtual.NumeroRPS)

                With NotaFiscalAtual.Valores

                    ' A missing total and a total of exactly zero give the same pending message.
                    ' Negative totals are not rejected here.
                    If Not .TotalServicosSpecified Then
                        MensagensTemp.MensagemPendenciaAdd(MensagensServicosNFSe.ValTotServ_nfts)
                    ElseIf .TotalServicos = 0 Then
                        MensagensTemp.MensagemPendenciaAdd(MensagensServicosNFSe.ValTotServ_nfts)
                    End If

                    If Not .ValorAliquotaISSSpecified Then
                        MensagensTemp.MensagemPendenciaAdd(MensagensServicosNFSe.PorcISS_nfts)
                    Else
                        ' The rate is converted from percent to a fraction in place; for example 5
                        ' becomes 0.05. The value is written back into Valores, so anything read
                        ' after this method sees 0.05.
                        .ValorAliquotaISS = .ValorAliquotaISS / 100
                    End If

                End With

                If Not NotaFiscalAtual.NaturezaOperacaoSpecified Then
                    MensagensTemp.MensagemPendenciaAdd(MensagensServicosNFSe.NaturezaOperacao_nfse)
                ElseIf NotaFiscalAtual.NaturezaOperacao < 1 OrElse NotaFiscalAtual.NaturezaOperacao > 6 Then
                    MensagensTemp.MensagemPendenciaAdd(MensagensServicosNFSe.NaturezaOperacao_nfse)
                End If

                If Not NotaFiscalAtual.TipoSpecified Then
                    MensagensTemp.MensagemPendenciaAdd(MensagensServicosNFSe.Tipo_nf)
                ElseIf NotaFiscalAtual.Tipo < 1 OrElse NotaFiscalAtual.Tipo > 3 Then
                    MensagensTemp.MensagemPendenciaAdd(MensagensServicosNFSe.Tipo_nf)
                End If

                If Not NotaFiscalAtual.StatusSpecified Then
                    MensagensTemp.MensagemPendenciaAdd(MensagensServicosNFSe.Status_nf)
                ElseIf NotaFiscalAtual.Status < 0 OrElse NotaFiscalAtual.Status > 1 Then
                    MensagensTemp.MensagemPendenciaAdd(MensagensServicosNFSe.Status_nf)
                Else
                    NotaFiscalAtual.Status += 1
                End If

                ' OrElse stops at the first true test, so Serie.Length is only read when
                ' SerieSpecified is True. A series of 6 characters such as "ABCDEF" fails with two
                ' messages.
                If Not NotaFiscalAtual.SerieSpecified OrElse NotaFiscalAtual.Serie.Length < 1 OrElse NotaFiscalAtual.Serie.Length > 5 Then
                    MensagensTemp.MensagemPendenciaAdd(MensagensServicosNFSe.Serie_nf)
                    MensagensTemp.MensagemPendenciaAdd("A Série da RPS para o município " & Me.NomeMunicipio & " deve ter de 1 a 5 letras.")
                End If

                If Not NotaFiscalAtual.DataEmissaoSpecified Then
                    MensagensTemp.MensagemPendenciaAdd(MensagensServicosNFSe.DataEmis_nf)
                End If

                If Not NotaFiscalAtual.PrestadorServicos.CNPJCPFSpecified Then
                    MensagensTemp.MensagemPendenciaAdd(MensagensServicosNFSe.Prestador_CNPJ_NfEnd)
                End If

                ' The provider's municipal registration is only demanded when TipoInsc is 1. Other
                ' inscription types pass without it.
                If Not NotaFiscalAtual.PrestadorServicos.InscrMunicSpecified And NotaFiscalAtual.PrestadorServicos.TipoInsc = 1 Then
                    MensagensTemp.MensagemPendenciaAdd(MensagensServicosNFSe.Prestador_InscrMunic_NfEnd)
                End If

                ' A missing taker IBGE code is only reported for TipoInsc 1 and Extrangeiro False.
                ' A domestic taker with another TipoInsc passes without one.
                If Not NotaFiscalAtual.TomadorServicos.Endereco.CodigoIBGESpecified And NotaFiscalAtual.TomadorServicos.TipoInsc = 1 And NotaFiscalAtual.Extrangeiro = False Then
                    MensagensTemp.MensagemPendenciaAdd(MensagensServicosNFSe.Tomador_CodIBGE_NfEnd)
                    MensagensTemp.MensagemPendenciaAdd("O código do IBGE para tomadores que são pessoas juridicas é obrigatório para o município " & Me.NomeMunicipio)
                ElseIf NotaFiscalAtual.Extrangeiro = True Then
                    NotaFiscalAtual.TomadorServicos.CNPJCPFSpecified = False
                    NotaFiscalAtual.TomadorServicos.Endereco.CodigoIBGESpecified = True
                    NotaFiscalAtual.TomadorServicos.Endereco.CodigoIBGE = 9999999
                    NotaFiscalAtual.TomadorServicos.Endereco.UFSpecified = False
                    NotaFiscalAtual.TomadorServicos.Endereco.BairroSpecified = False
                    NotaFiscalAtual.TomadorServicos.Endereco.CEPSpecified = False
                    NotaFiscalAtual.TomadorServicos.Endereco.CodigoSIAFSpecified = False
                    NotaFiscalAtual.TomadorServicos.Endereco.ComplementoSpecified = False
                    NotaFiscalAtual.TomadorServicos.Endereco.EnderecoSpecified = False
                    NotaFiscalAtual.TomadorServicos.Endereco.NumeroCidadeSpecified = False
                    NotaFiscalAtual.TomadorServicos.Endereco.NumeroSpecified = False
                End If

                ' Service code must be 1 to 4 characters. Length is only read after the Specified
                ' flag passes, thanks to OrElse.
                If Not NotaFiscalAtual.CodServicoSpecified OrElse NotaFiscalAtual.CodServico.Length < 1 OrElse NotaFiscalAtual.CodServico.Length > 4 Then
                    MensagensTemp.MensagemPendenciaAdd(MensagensServicosNFSe.CodFisc_nf)
                    MensagensTemp.MensagemPendenciaAdd("O código do serviço para o município " & Me.NomeMunicipio & " deve ter de 1 a 4 letras.")
                End If

                ' Municipal taxation code must be 1 to 20 characters. Its presence and length are
                ' checked the same way as the service code.
                If Not NotaFiscalAtual.CodTributacaoMunicipioSpecified OrElse NotaFiscalAtual.CodTributacaoMunicipio.Length < 1 OrElse NotaFiscalAtual.CodTributacaoMunicipio.Length > 20 Then
                    MensagensTemp.MensagemPendenciaAdd(MensagensServicosNFSe.CodTributacaoMunicipio_nfse)
                    MensagensTemp.MensagemPendenciaAdd("O código de tributação do município " & Me.NomeMunicipio & " deve ter de 1 a 20 letras.")
                End If


                If Not NotaFiscalAtual.PrestadorServicos.Endereco.CodigoIBGESpecified Then
                    MensagensTemp.MensagemPendenciaAdd(MensagensServicosNFSe.Prestador_CodIBGE_NfEnd)
                End If

                ' A missing service IBGE code is an error only for domestic notes. For Extrangeiro
                ' notes it is filled with 9999999. A code already present is kept even when
                ' Extrangeiro is True.
                If Not NotaFiscalAtual.CodigoIBGEServicoSpecified And NotaFiscalAtual.Extrangeiro = False Then
                    MensagensTemp.MensagemPendenciaAdd(MensagensServicosNFSe.Servico_CodIBGE_cid)
                ElseIf Not NotaFiscalAtual.CodigoIBGEServicoSpecified And NotaFiscalAtual.Extrangeiro = True Then
                    NotaFiscalAtual.CodigoIBGEServicoSpecified = True
                    NotaFiscalAtual.CodigoIBGEServico = 9999999
                End If

                ' Only receipts with at least one problem have their messages merged into the
                ' shared MensagensServicos, and that merged count decides the result below.
                If MensagensTemp.QuantidadePendencia > 0 Then
                    Call MensagensServicos.MensagemPendenciaAdd(MensagensTemp.MensagemPendencia)
                End If

            Next

            ' The lot header and every RPS feed the same counter, so a single bad receipt rejects
            ' the whole lot.
            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If

        End Function

        ''' <summary>
        ''' Same checks as the lot query: company identifiers and the protocol number.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesSituacaoLoteMunicipio() As Boolean
            If Not TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
                Call MensagensServicos.MensagemPendenciaAdd(MensagensServicosNFSe.CGC_emp)
            End If

            If Not TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
                Call MensagensServicos.MensagemPendenciaAdd(MensagensServicosNFSe.InscrMunic_emp)
            End If

            If Not TalledexServicos(0).Consultas.ProtocoloSpecified Then
                Call MensagensServicos.MensagemPendenciaAdd(MensagensServicosNFSe.NumProtocoloRec_nflr)
            End If

            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If
        End Function

#End Region

#Region "Métodos da Interface"

        ''' <summary>
        ''' Sends the signed cancellation request. The certificate is always attached because
        ''' ServicoWebServiceUtilizaCertificado is fixed to True. A failed preparation returns False
        ''' without a message from here. Any exception from the call becomes four pending messages,
        ''' including the service address and the exception text.
        ''' </summary>
        Public Function CancelarRps() As Boolean Implements IWebServerNFSe.CancelarRps

            Try

                If ServicoWebServiceUtilizaCertificado Then
                    If Not PreparaCertificadoDigital() Then
                        Return False
                    End If
                    ' Accessing WebService builds the proxy if needed and refreshes its Url, so
                    ' the certificate goes onto the same instance used for the call below.
                    Me.WebService.ClientCertificates.Add(Me.CertificadoDigital)
                End If

                ' Reports progress before the network call, passing TotalExecucoes so the caller's
                ' progress display can place this step.
                Call EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & Me.NomeMunicipio & ". Aguarde...", Me.TotalExecucoes)
                ' Sends the first outgoing XML, which AssinarArquivoEnvio left as the only signed
                ' entry. The raw reply is appended, not assigned, so earlier replies in
                ' ArquivoXMLDadosRetorno stay in place.
                ArquivoXMLDadosRetorno.Add(WebService.CancelarNfse(ArquivoXMLDadosEnvio(0)))
            Catch ex As Exception
                Call MensagensServicos.MensagemPendenciaAdd(MensagensServicosNFSe.PendenciaWebService)
                Call MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                Call MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                Call MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' Asks for the processed result of a lot, using the same certificate, progress and
        ''' error-reporting pattern as CancelarRps. The reply goes into ArquivoXMLDadosRetorno.
        ''' </summary>
        Public Function ConsultarLoteRps() As Boolean Implements IWebServerNFSe.ConsultarLoteRps

            Try

                If ServicoWebServiceUtilizaCertificado Then
                    If Not PreparaCertificadoDigital() Then
                        Return False
                    End If
                    Me.WebService.ClientCertificates.Add(Me.CertificadoDigital)
                End If

                Call EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & Me.NomeMunicipio & ". Aguarde...", Me.TotalExecucoes)
                ArquivoXMLDadosRetorno.Add(WebService.ConsultarLoteRps(ArquivoXMLDadosEnvio(0)))
            Catch ex As Exception
                Call MensagensServicos.MensagemPendenciaAdd(MensagensServicosNFSe.PendenciaWebService)
                Call MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                Call MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                Call MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' Period query: sends ArquivoXMLDadosEnvio(0) to the proxy's ConsultarNfse method and
        ''' appends the reply.
        ''' </summary>
        Public Function ConsultarPeriodo() As Boolean Implements IWebServerNFSe.ConsultarPeriodo

            Try

                If ServicoWebServiceUtilizaCertificado Then
                    If Not PreparaCertificadoDigital() Then
                        Return False
                    End If
                    Me.WebService.ClientCertificates.Add(Me.CertificadoDigital)
                End If

                Call EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & Me.NomeMunicipio & ". Aguarde...", Me.TotalExecucoes)
                ArquivoXMLDadosRetorno.Add(WebService.ConsultarNfse(ArquivoXMLDadosEnvio(0)))
            Catch ex As Exception
                Call MensagensServicos.MensagemPendenciaAdd(MensagensServicosNFSe.PendenciaWebService)
                Call MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                Call MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                Call MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' Query by RPS number, series and type through ConsultarNfsePorRps. The request is
        ''' whatever XML sits at index 0.
        ''' </summary>
        Public Function ConsultarRps() As Boolean Implements IWebServerNFSe.ConsultarRps

            Try

                If ServicoWebServiceUtilizaCertificado Then
                    If Not PreparaCertificadoDigital() Then
                        Return False
                    End If
                    Me.WebService.ClientCertificates.Add(Me.CertificadoDigital)
                End If

                Call EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & Me.NomeMunicipio & ". Aguarde...", Me.TotalExecucoes)
                ArquivoXMLDadosRetorno.Add(WebService.ConsultarNfsePorRps(ArquivoXMLDadosEnvio(0)))
            Catch ex As Exception
                Call MensagensServicos.MensagemPendenciaAdd(MensagensServicosNFSe.PendenciaWebService)
                Call MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                Call MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                Call MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' Value set once by the constructor's NFSeHomologando argument.
        ''' </summary>
        Public ReadOnly Property EmHomologacao() As Boolean Implements IWebServerNFSe.EmHomologacao
            Get
                Return EmHomologacaoValue
            End Get
        End Property

        ''' <summary>
        ''' Submits the lot. ArquivoXMLDadosEnvio(0) must already hold the doubly signed XML
        ''' produced for CriarLoteRPS. Any failure shows up as pending messages plus False, never as
        ''' an exception to the caller.
        ''' </summary>
        Public Function EnviarLoteRps() As Boolean Implements IWebServerNFSe.EnviarLoteRps

            Try

                If ServicoWebServiceUtilizaCertificado Then
                    If Not PreparaCertificadoDigital() Then
                        Return False
                    End If
                    Me.WebService.ClientCertificates.Add(Me.CertificadoDigital)
                End If

                Call EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & Me.NomeMunicipio & ". Aguarde...", Me.TotalExecucoes)

                ' RecepcionarLoteRps receives the lot. Its reply is appended for the base class to
                ' read, and the later ConsultarLoteRps and SituacaoLoteRps calls are checked for a
                ' protocol number.
                ArquivoXMLDadosRetorno.Add(WebService.RecepcionarLoteRps(ArquivoXMLDadosEnvio(0)))
            Catch ex As Exception
                Call MensagensServicos.MensagemPendenciaAdd(MensagensServicosNFSe.PendenciaWebService)
                Call MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                Call MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                Call MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' Fixed to True. This makes every interface method prepare and attach the certificate
        ''' before calling the service.
        ''' </summary>
        Public ReadOnly Property ServicoWebServiceUtilizaCertificado() As Boolean Implements IWebServerNFSe.ServicoWebServiceUtilizaCertificado
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Asks only for the processing state of a lot through ConsultarSituacaoLoteRps, with the
        ''' same pattern as the other calls.
        ''' </summary>
        Public Function SituacaoLoteRps() As Boolean Implements IWebServerNFSe.SituacaoLoteRps

            Try

                If ServicoWebServiceUtilizaCertificado Then
                    If Not PreparaCertificadoDigital() Then
                        Return False
                    End If
                    Me.WebService.ClientCertificates.Add(Me.CertificadoDigital)
                End If

                Call EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & Me.NomeMunicipio & ". Aguarde...", Me.TotalExecucoes)
                ArquivoXMLDadosRetorno.Add(WebService.ConsultarSituacaoLoteRps(ArquivoXMLDadosEnvio(0)))
            Catch ex As Exception
                Call MensagensServicos.MensagemPendenciaAdd(MensagensServicosNFSe.PendenciaWebService)
                Call MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                Call MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                Call MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' Address given to the constructor. It also appears in the pending message when a call
        ''' fails.
        ''' </summary>
        Public ReadOnly Property UrlWebService() As String Implements IWebServerNFSe.UrlWebService
            Get
                Return UrlWebServiceValue
            End Get
        End Property

#End Region

#Region "Métodos Herdados"

        ''' <summary>
        ''' Six tax-regime options, numbered 1 to 6, as display text for the user to choose from.
        ''' </summary>
        Public Overrides Function RegimeTributacao() As String()
            Dim Lista(5) As String
            Lista(0) = "1 - Microempresa municipal"
            Lista(1) = "2 - Estimativa"
            Lista(2) = "3 - Sociedade de profissionais"
            Lista(3) = "4 - Cooperativa"
            Lista(4) = "5 - Microempresário Individual (MEI)"
            Lista(5) = "6 - Microempresário e Empresa de Pequeno Porte (ME EPP)"
            Return Lista
        End Function

        ''' <summary>
        ''' The six nature-of-operation options. Their numbers 1 to 6 are the only values
        ''' VerificarInformacoesEnvioLoteMunicipio accepts for NaturezaOperacao.
        ''' </summary>
        Public Overrides Function NaturezaOperacao() As String()
            Dim Lista(5) As String
            Lista(0) = "1 - Tributação no município"
            Lista(1) = "2 - Tributação fora do município"
            Lista(2) = "3 - Isenção"
            Lista(3) = "4 - Imune"
            Lista(4) = "5 - Exigibilidade suspensa por decisão judicial"
            Lista(5) = "6 - Exigibilidade suspensa por procedimento administrativo"
            Return Lista
        End Function

        ''' <summary>
        ''' Fixed answer to the base class: a homologation environment is available, matching the
        ''' flag taken by the constructor.
        ''' </summary>
        Public Overrides Function MunicipioPossuiSistemaHomologacao() As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Fixed answer to the base class, the same for every call.
        ''' </summary>
        Public Overrides Function MunicipioConsultaLoteComStatusNaoProcessado() As Boolean
            Return True
        End Function

#End Region

    End Class
End Namespace
