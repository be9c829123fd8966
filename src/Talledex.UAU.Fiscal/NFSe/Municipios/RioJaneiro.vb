#Region " Imports "

Imports System.Text
Imports Talledex.UAU.Comp.Utilitarios
Imports Talledex.UAU.Comp.Utilitarios.Web.XML
Imports System.Security.Cryptography.X509Certificates
Imports Talledex.UAU.Comp.Utilitarios.Certificado
Imports Talledex.UAU.Comp.Utilitarios.Certificado.x509
Imports Talledex.UAU.Fiscal.NFSe.Estrutura
Imports Talledex.UAU.Fiscal.Fiscal.NFSe

#End Region

Namespace NFSe.Municipios
	''' <summary>
	''' This is the client for the Rio de Janeiro NFS-e service. It holds the city-specific rules
	''' for checking, signing and sending data, along with the lists and texts shown to the user.
	''' </summary>
	Public Class RioJaneiro
        Inherits Estrutura.TalledexServicosNFSeVersao1
        Implements Interfaces.IWebServerNFSe

#Region " Propriedades da classe "

        Const URLProducao As String = "https://notacarioca.rio.gov.br/WSNacional/nfse.asmx"
        Const URLHomologacao As String = "https://notacariocahom.rio.gov.br/WSNacional/nfse.asmx"
        Protected WebService As WsRioJaneiroProducao.Nfse = Nothing
#End Region

#Region " Padrões da classe "

        Public Sub New(EmHomologacao As Boolean)
            Me.EmHomologacaoValue = EmHomologacao

            ' The field is initialised to Nothing, so a new client is always created for each
            ' instance.
            If WebService Is Nothing Then
                'Criar um WebService para a conexão.
                WebService = New WsRioJaneiroProducao.Nfse
                'Definir o tipo de segurança a ser usado para consultar os dados do serviço
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12 'Acima do 4.0.30319

            End If

            WebService.Url = Me.UrlWebService

            ' This is also process-wide. Requests are sent without the "Expect: 100-continue"
            ' header, so the client does not wait for an interim response before sending the body.
            System.Net.ServicePointManager.Expect100Continue = False

        End Sub

#End Region

#Region " Funções da classe "

        ''' <summary>
        ''' Three schema files are returned, in the same order as the three namespaces returned by
        ''' NameSpaceMunicipio.
        ''' </summary>
        Protected Overrides Function ArquivoSchemaMunicipio(QualServico As Fiscal.NFSe.ServicosNFSe) As String()
            Return {NFSeArquivos.nfse_pcrj_v01, NFSeArquivos.tipos_nfse_v01, NFSeArquivos.xmldsig_core_schema_v01}
        End Function

        Protected Overrides ReadOnly Property ArquivoXSLTMunicipio() As String
            Get
                Return NFSeArquivos.RioJaneiro
            End Get
        End Property

        Protected Overrides Function AssinarArquivoEnvio(QualServico As Fiscal.NFSe.ServicosNFSe) As Boolean

            'declarar a classe que será utilizada
            Dim objSign As New XMLAssinador
            Dim vXMLAssinado As String = ""
            Dim vXMLAssinadoOk As String = ""
            Dim lCertificado As New x509.X509Certificados

            Try
                'Será assinado com o certificado digital somente os dados abaixo, do contrário a prefeitura não 
                'permite o envio da NFe.

                Select Case QualServico

                    Case Fiscal.NFSe.ServicosNFSe.CriarLoteRPS
                        If PreparaCertificadoDigital() Then
                            'A tag é assinada na tag infRps e na tag LoteRPS
                            vXMLAssinado = ArquivoXMLDadosEnvio.Item(0)
                            ' Only the first XML in the list is signed. The list is replaced, so
                            ' after signing it holds exactly one signed document.
                            ArquivoXMLDadosEnvio = New List(Of String)

                            vXMLAssinadoOk = objSign.AssinarElementos(vXMLAssinado, CertificadoDigital, "Rps", "InfRps", "Id")

                            ArquivoXMLDadosEnvio.Add(objSign.AssinarElementos(vXMLAssinadoOk, CertificadoDigital, "EnviarLoteRpsEnvio", "LoteRps", "Id"))
                        Else
                            Return False
                        End If

                    Case Fiscal.NFSe.ServicosNFSe.CancelarRPS
                        If PreparaCertificadoDigital() Then
                            'A tag é assinada somente na tag InfPedidoCancelamento */Pedido/InfPedidoCancelamento
                            vXMLAssinado = ArquivoXMLDadosEnvio.Item(0)
                            ArquivoXMLDadosEnvio = New List(Of String)
                            ArquivoXMLDadosEnvio.Add(objSign.AssinarElementos(vXMLAssinado, CertificadoDigital, "Pedido", "InfPedidoCancelamento", "Id"))
                        Else
                            Return False
                        End If
                End Select


            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaAssinarArquivo)
                MensagensServicos.MensagemPendenciaAdd("A mensagem que o sistema retornou foi:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)

                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' A certificate is required for every service of this city.
        ''' </summary>
        Overrides Function CertificadoObrigatorio(QualServico As Fiscal.NFSe.ServicosNFSe) As Boolean
            Return True
        End Function

        ''' <summary>
        ''' The link is built from the provider's Inscrição Municipal, the invoice number and the
        ''' verification code, in that order. Any failure, such as a missing field in the recordset,
        ''' returns an empty string instead of a partial link.
        ''' </summary>
        Overrides Function MontarLinkAcessoNFSe(RecordSet As UAUADODB.Recordset, Optional TipoLink As ModoGerarLinkNFSe = ModoGerarLinkNFSe.Email) As String
            Dim builder As New System.Text.StringBuilder

            Try
                builder.Append("<div style=""text-align: center;"">Para visualizar a nota fiscal ")
                builder.AppendFormat("<a href=""https://notacarioca.rio.gov.br/nfse.aspx?cmm={0}&nf={1}&cod={2}"">Clique aqui</a>.</div><br /><br />", RecordSet.Fields("Prestador_InscrMunic_NfEnd").Value, RecordSet.Fields("NumNfAux_nf").Value, RecordSet.Fields("CodVerificacao_nfse").Value)
            Catch ex As Exception
                Return ""
            End Try

            Return builder.ToString
        End Function

        Overrides Function LegislacaoRpsMunicipio() As String
            ' This text is printed on the provisional receipt. It states the legal deadline for
            ' converting the receipt into an electronic invoice.
            Return ("Este documento não é válido como Nota Fiscal de Serviços, mas apenas como recibo provisório e deverá obrigatoriamente ser convertido em nota eletrônica no prazo de 10 dias, conforme Lei N.º 5.098 de 15 de outubro de 2009. Consulte a conversão deste documento em nota eletrônica pelo site: https://notacarioca.rio.gov.br")
        End Function

        Overrides Function MunicipioPossuiServicoEmail() As Boolean
            Return True
        End Function

        Protected Overrides Function NameSpaceMunicipio(QualServico As Fiscal.NFSe.ServicosNFSe) As String()
            Return {"http://notacarioca.rio.gov.br/WSNacional/XSD/1/nfse_pcrj_v01.xsd", "http://www.abrasf.org.br/ABRASF/arquivos/nfse.xsd", "http://www.w3.org/2000/09/xmldsig#"}
        End Function

        ''' <summary>
        ''' Testo para determinar qual o nome do município.
        ''' </summary>
        Overrides ReadOnly Property NomeMunicipio() As String
            Get
                ' The text includes the preposition because it is appended directly after words
                ' like "município" and "prefeitura" to form phrases.
                Return "do Rio de Janeiro"
            End Get
        End Property

        ''' <summary>
        ''' Endereço do site da net sql para a verificação da NFSe.
        ''' </summary>
        Protected Overrides ReadOnly Property NomeSiteVerificarNFSe() As String
            Get
                Return "https://notacarioca.rio.gov.br/documentos/verificacao.aspx"
            End Get
        End Property

        Protected Overrides Function VerificarInformacoesCancelarRpsMunicipio() As Boolean

            'Verificação básica CNPJ/CPF é obrigatório para várias tags do XML.
            If Not Me.TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then Me.MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)

            'Verificação básica Inscrição municipal é obrigatório para varias tags do XML.
            If Not Me.TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then Me.MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)

            'Verificação básica do código do IBGE da cidade.
            If Not Me.TalledexServicos(0).Consultas.PessoaConsulta.Endereco.CodigoIBGESpecified Then Me.MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CodIBGE_cid)

            If Not Me.TalledexServicos(0).Consultas.MotivoCancelamentoSpecified Then Me.MensagensServicos.MensagemPendenciaAdd("O motivo do cancelamento da NFSe não foi informado.")

            ' Cancellation refers to the invoice number, not the RPS number.
            If Not Me.TalledexServicos(0).Consultas.Rps.NumeroNFSeSpecified Then Me.MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NumNfAux_nf)

            If Me.MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If
        End Function

        Protected Overrides Function VerificarInformacoesConsultaLoteMunicipio() As Boolean

            If Not Me.TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then Me.MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)

            If Not Me.TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then Me.MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)

            ' Querying a lot needs the protocol returned when the lot was sent.
            If Not Me.TalledexServicos(0).Consultas.ProtocoloSpecified Then Me.MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NumProtocoloRec_nflr)

            If Me.MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If
        End Function

        Protected Overrides Function VerificarInformacoesConsultaPeriodoMunicipio() As Boolean

            If Not Me.TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then Me.MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)

            If Not Me.TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then Me.MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)

            ' Both ends of the period are required.
            If Not Me.TalledexServicos(0).Consultas.DataInicioSpecified Then Me.MensagensServicos.MensagemPendenciaAdd("A data de início da consulta por período é obrigatório.")

            If Not Me.TalledexServicos(0).Consultas.DataFinalSpecified Then Me.MensagensServicos.MensagemPendenciaAdd("A data de final da consulta por período é obrigatório.")

            If Me.MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If
        End Function

        Protected Overrides Function VerificarInformacoesConsultaRpsMunicipio() As Boolean

            If Not Me.TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then Me.MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)

            If Not Me.TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then Me.MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)

            ' An RPS is identified by its number, series and type together, so all three are
            ' required.
            If Not Me.TalledexServicos(0).Consultas.Rps.NumeroRPSSpecified Then Me.MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NumRPS_nf)

            If Not Me.TalledexServicos(0).Consultas.Rps.SerieSpecified Then Me.MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Serie_nf)

            If Not Me.TalledexServicos(0).Consultas.Rps.TipoSpecified Then Me.MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Tipo_nf)

            If Me.MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Checks the lot header and then every RPS in the list. Besides checking, it changes the
        ''' RPS data in place: the ISS rate is divided, the status is shifted, and foreign customer
        ''' fields are cleared. Anything that reads the lot afterwards sees the changed values.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesEnvioLoteMunicipio() As Boolean

            'Verificação básica CNPJ/CPF é obrigatório para várias tags do XML.
            If Not Me.TalledexServicos(0).EnviarLoteRPS.PessoaLote.CNPJCPFSpecified Then Me.MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)

            'Verificação básica Inscrição Municipal é obrigatório para varias tags do XML.
            If Not Me.TalledexServicos(0).EnviarLoteRPS.PessoaLote.InscrMunicSpecified Then Me.MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)

            'Verificação básica do código do IBGE da cidade do prestador de servico */Rps/Prestador/Cpf ou /Cnpj
            If Not Me.TalledexServicos(0).EnviarLoteRPS.PessoaLote.Endereco.CodigoIBGESpecified Then Me.MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CodIBGE_cid)

            'Criar a classe para adicionar as mensagens de pendencias de informacoes
            Dim vMensagem As MensagensNFSe

            'Percorrer todos os rps para verificar as possíveis pendências.
            For Each rps As Talledex.NotaFiscal In Me.TalledexServicos(0).EnviarLoteRPS.ListaRps

                'Inicializar a classe de mensagem
                vMensagem = New MensagensNFSe(rps.Empresa, rps.CodigoControle, rps.NumeroRPS)

                With rps.Valores

                    'O Valor dos Serviços deve ser informado.
                    If Not .TotalServicosSpecified OrElse .TotalServicos = 0 Then
                        vMensagem.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.ValTotServ_nfts)
                    End If

                    'A alíquota do ISS
                    If Not .ValorAliquotaISSSpecified Then
                        vMensagem.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PorcISS_nfts)
                    Else
                        ' The rate is entered as a percentage and is turned into a fraction here,
                        ' so 5 becomes 0.05. The division happens only when the rate is present,
                        ' and it writes back into the RPS itself.
                        .ValorAliquotaISS /= 100
                    End If
                End With

                'Natureza da Operacao
                If Not rps.NaturezaOperacaoSpecified OrElse rps.NaturezaOperacao < 1 OrElse rps.NaturezaOperacao > 6 Then
                    vMensagem.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NaturezaOperacao_nfse)
                End If

                'Tipo do RPS
                If Not rps.TipoSpecified OrElse rps.Tipo < 1 OrElse rps.Tipo > 3 Then
                    vMensagem.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Tipo_nf)
                End If

                'Status da RPS
                If Not rps.StatusSpecified OrElse rps.Status < 0 OrElse rps.Status > 1 Then
                    vMensagem.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Status_nf)
                Else
                    rps.Status += 1  'O Rio de janeiro informou que hoje a status está resolvido. Mantido não pode ser alterado de status para 1, para evitar que caso volte a fazer certo, não precise mais fazer. 23/01/2014.
                End If

                'Série
                If Not rps.SerieSpecified OrElse rps.Serie.Length > 5 Then
                    vMensagem.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Serie_nf)
                    vMensagem.MensagemPendenciaAdd("A Série da RPS para o município " & Me.NomeMunicipio & " deve ter de 1 a 5 letras.")
                End If

                'Data da Emissao
                If Not rps.DataEmissaoSpecified Then
                    vMensagem.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.DataEmis_nf)
                End If

                'CNPJ/CPF Prestador
                If Not rps.PrestadorServicos.CNPJCPFSpecified Then
                    vMensagem.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Prestador_CNPJ_NfEnd)
                End If

                'Inscrição Municipal do Prestador
                'Artigo 3 da lei 5.098/09, obrigatório quem emite RPS ser contribuinte de iss no rio de janeiro.
                If Not rps.PrestadorServicos.InscrMunicSpecified And rps.PrestadorServicos.TipoInsc = 1 Then
                    vMensagem.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Prestador_InscrMunic_NfEnd)
                End If

                'Código do IBGE do Tomador
                If Not rps.TomadorServicos.Endereco.CodigoIBGESpecified And rps.TomadorServicos.TipoInsc = 1 And Not rps.Extrangeiro Then
                    vMensagem.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Tomador_CodIBGE_NfEnd)
                    vMensagem.MensagemPendenciaAdd("O código do IBGE para tomadores que são pessoas juridicas é obrigatório para o município " & Me.NomeMunicipio)
                Else

                    ' This cleanup runs only when the check above was not flagged. For a foreign
                    ' customer, the CNPJ/CPF and every address field except the IBGE code are
                    ' marked as not specified, so they are left out. The IBGE code is forced to be
                    ' present.
                    If rps.Extrangeiro Then

                        'Fazer os processos para um cliente Extrangeiro.
                        rps.TomadorServicos.CNPJCPFSpecified = False
                        rps.TomadorServicos.Endereco.CodigoIBGESpecified = True
                        rps.TomadorServicos.Endereco.CodigoIBGE = 9999999
                        rps.TomadorServicos.Endereco.UFSpecified = False
                        rps.TomadorServicos.Endereco.BairroSpecified = False
                        rps.TomadorServicos.Endereco.CEPSpecified = False
                        rps.TomadorServicos.Endereco.CodigoSIAFSpecified = False
                        rps.TomadorServicos.Endereco.ComplementoSpecified = False
                        rps.TomadorServicos.Endereco.EnderecoSpecified = False
                        rps.TomadorServicos.Endereco.NumeroCidadeSpecified = False
                        rps.TomadorServicos.Endereco.NumeroSpecified = False
                    End If

                End If

                'Código do servico 
                If Not rps.CodServicoSpecified OrElse rps.CodServico.Length < 1 OrElse rps.CodServico.Length > 4 Then
                    vMensagem.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CodFisc_nf)
                    vMensagem.MensagemPendenciaAdd("O código do serviço para o município " & Me.NomeMunicipio & " deve ter de 1 a 4 letras.")
                End If

                'Codigo de Tributação do Município
                If Not rps.CodTributacaoMunicipioSpecified OrElse rps.CodTributacaoMunicipio.Length < 1 OrElse rps.CodTributacaoMunicipio.Length > 20 Then
                    vMensagem.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CodTributacaoMunicipio_nfse)
                    vMensagem.MensagemPendenciaAdd("O código de tributação do município " & Me.NomeMunicipio & " deve ter de 1 a 20 letras.")
                End If

                'Codigo do IBGE da cidade do fornecedor.
                '/Rps/Prestador/CPF ou /CNPJ
                If Not rps.PrestadorServicos.Endereco.CodigoIBGESpecified Then
                    vMensagem.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Prestador_CodIBGE_NfEnd)
                End If

                'Código do IBGE da cidade local da prestação do serviço.
                '/Rps/Servico/listServMunicipal/ServicoMunicipal/CodigoMunicipio
                '/Rps/Servico/listServMunicipal/ServicoMunicipal/AliquotaISS
                If Not rps.CodigoIBGEServicoSpecified And Not rps.Extrangeiro Then
                    vMensagem.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Servico_CodIBGE_cid)
                ElseIf Not rps.CodigoIBGEServicoSpecified And rps.Extrangeiro Then

                    rps.CodigoIBGEServicoSpecified = True
                    rps.CodigoIBGEServico = 9999999

                End If

                'Adicionar uma mensagem caso exista alguma pendência
                If vMensagem.QuantidadePendencia > 0 Then
                    Me.MensagensServicos.MensagemPendenciaAdd(vMensagem.MensagemPendencia)
                End If

            Next

            If Me.MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If
        End Function

        Protected Overrides Function VerificarInformacoesSituacaoLoteMunicipio() As Boolean

            If Not Me.TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then Me.MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            If Not Me.TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then Me.MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            If Not Me.TalledexServicos(0).Consultas.ProtocoloSpecified Then Me.MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NumProtocoloRec_nflr)

            If Me.MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Esta função cancela um RPS já transmitido anteriormente.
        ''' </summary>
        Public Function CancelarRps() As Boolean Implements Interfaces.IWebServerNFSe.CancelarRps
            Try
                'Verificar se realmente esta usando certificado digital, caso sim adicionar o certificado digital na classe de comunicação
                If Me.ServicoWebServiceUtilizaCertificado Then

                    'Adicionar o objeto de certificado digital ao cabeçalho da solicitação de dados.
                    If Me.PreparaCertificadoDigital = False Then Return False

                    ' This certificate is used by the HTTPS client. It is separate from the XML
                    ' signature applied in AssinarArquivoEnvio.
                    WebService.ClientCertificates.Add(Me.CertificadoDigital)
                End If

                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", Me.TotalExecucoes)

                ' Only the first XML in the send list is transmitted. The service's answer is
                ' appended to ArquivoXMLDadosRetorno rather than replacing earlier entries.
                Dim vArquivoEnviar As String = Me.ArquivoXMLDadosEnvio(0)

                'Enviar o XML ao WebService da Prefeitura.
                Me.ArquivoXMLDadosRetorno.Add(WebService.CancelarNfse(vArquivoEnviar))

            Catch ex As Exception
                ' Any failure, whether in the connection, the certificate or the service, is
                ' recorded as a pending item together with the URL and the exception message, and
                ' the function returns False.
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' esta função retorna a situação do lote de RPS na Prefeitura.
        ''' </summary>
        Public Function ConsultarLoteRps() As Boolean Implements Interfaces.IWebServerNFSe.ConsultarLoteRps
            Try
                'Verificar se realmente esta usando certificado digital, caso sim adicionar o certificado digital na classe de comunicação
                If Me.ServicoWebServiceUtilizaCertificado Then

                    'Adicionar o objeto de certificado digital ao cabeçalho da solicitação de dados.
                    If Me.PreparaCertificadoDigital = False Then Return False

                    WebService.ClientCertificates.Add(Me.CertificadoDigital)
                End If

                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", Me.TotalExecucoes)

                Dim vArquivoEnviar As String = Me.ArquivoXMLDadosEnvio(0)

                'Enviar o XML ao WebService da Prefeitura.
                Me.ArquivoXMLDadosRetorno.Add(WebService.ConsultarLoteRps(vArquivoEnviar))

            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' The period query goes to the ConsultarNfse operation.
        ''' </summary>
        Public Function ConsultarPeriodo() As Boolean Implements Interfaces.IWebServerNFSe.ConsultarPeriodo
            Try
                'Verificar se realmente esta usando certificado digital, caso sim adicionar o certificado digital na classe de comunicação
                If Me.ServicoWebServiceUtilizaCertificado Then

                    'Adicionar o objeto de certificado digital ao cabeçalho da solicitação de dados.
                    If Me.PreparaCertificadoDigital = False Then Return False

                    WebService.ClientCertificates.Add(Me.CertificadoDigital)
                End If

                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", Me.TotalExecucoes)

                Dim vArquivoEnviar As String = Me.ArquivoXMLDadosEnvio(0)

                'Enviar o XML ao WebService da Prefeitura.
                Me.ArquivoXMLDadosRetorno.Add(WebService.ConsultarNfse(vArquivoEnviar))

            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' The query by RPS goes to the ConsultarNfsePorRps operation.
        ''' </summary>
        Public Function ConsultarRps() As Boolean Implements Interfaces.IWebServerNFSe.ConsultarRps
            Try
                'Verificar se realmente esta usando certificado digital, caso sim adicionar o certificado digital na classe de comunicação
                If Me.ServicoWebServiceUtilizaCertificado Then

                    'Adicionar o objeto de certificado digital ao cabeçalho da solicitação de dados.
                    If Me.PreparaCertificadoDigital = False Then Return False

                    WebService.ClientCertificates.Add(Me.CertificadoDigital)
                End If

                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", Me.TotalExecucoes)

                Dim vArquivoEnviar As String = Me.ArquivoXMLDadosEnvio(0)

                'Enviar o XML ao WebService da Prefeitura.
                Me.ArquivoXMLDadosRetorno.Add(WebService.ConsultarNfsePorRps(vArquivoEnviar))

            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Informa se o serviço está sendo executado no ambiente de homologação.
        ''' </summary>
        Public ReadOnly Property EmHomologacao() As Boolean Implements Interfaces.IWebServerNFSe.EmHomologacao
            Get
                Return Me.EmHomologacaoValue
            End Get
        End Property

        ''' <summary>
        ''' ESta função é responsável por enviar o lote com uma ou várias notas a prefeitura.
        ''' </summary>
        Public Function EnviarLoteRps() As Boolean Implements Interfaces.IWebServerNFSe.EnviarLoteRps

            Try
                'Verificar se realmente esta usando certificado digital, caso sim adicionar o certificado digital na classe de comunicação
                If Me.ServicoWebServiceUtilizaCertificado Then

                    'Adicionar o objeto de certificado digital ao cabeçalho da solicitação de dados.
                    If Me.PreparaCertificadoDigital = False Then Return False

                    WebService.ClientCertificates.Add(Me.CertificadoDigital)
                End If

                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", Me.TotalExecucoes)

                Dim vArquivoEnviar As String = Me.ArquivoXMLDadosEnvio(0)

                'Enviar o XML ao WebService da Prefeitura.
                Me.ArquivoXMLDadosRetorno.Add(WebService.RecepcionarLoteRps(vArquivoEnviar))

            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Esta função informa se o WebService utiliza Certificado Digital
        ''' </summary>
        Public ReadOnly Property ServicoWebServiceUtilizaCertificado() As Boolean Implements Interfaces.IWebServerNFSe.ServicoWebServiceUtilizaCertificado
            Get
                'Retorna true conforme documentação técnica.
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Função responsável por retornar a situação do RPS após o envio a prefeitura de todos eles.
        ''' </summary>
        Public Function SituacaoLoteRps() As Boolean Implements Interfaces.IWebServerNFSe.SituacaoLoteRps
            Try
                'Verificar se realmente esta usando certificado digital, caso sim adicionar o certificado digital na classe de comunicação
                If Me.ServicoWebServiceUtilizaCertificado Then

                    'Adicionar o objeto de certificado digital ao cabeçalho da solicitação de dados.

                    If Me.PreparaCertificadoDigital = False Then Return False

                    WebService.ClientCertificates.Add(Me.CertificadoDigital)
                End If

                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", Me.TotalExecucoes)

                Dim vArquivoEnviar As String = Me.ArquivoXMLDadosEnvio(0)

                'Enviar o XML ao WebService da Prefeitura.
                Me.ArquivoXMLDadosRetorno.Add(WebService.ConsultarSituacaoLoteRps(vArquivoEnviar))

            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Endereço do WebService conforme o ambiente (homologação ou produção).
        ''' </summary>
        Public ReadOnly Property UrlWebService() As String Implements Interfaces.IWebServerNFSe.UrlWebService
            Get
                ' This is the only place where the environment chooses an endpoint.
                If EmHomologacao Then
                    Return URLHomologacao
                Else
                    Return URLProducao
                End If
            End Get
        End Property

#End Region

        ''' <summary>
        ''' Postcodes are eight-digit strings. Together with FaixaCepInicialMunicipio, this gives a
        ''' single range from 20000001 to 23799999.
        ''' </summary>
        Overrides Function FaixaCepFinalMunicipio() As String()
            Return {"23799999"}
        End Function

        Overrides Function FaixaCepInicialMunicipio() As String()
            Return {"20000001"}
        End Function

        Overrides Function RegimeTributacao() As String()
            Return {"1 - Microempresa municipal", "2 - Estimativa", "3 - Sociedade de profissionais", "4 - Cooperativa"}
        End Function

        Overrides Function NaturezaOperacao() As String()
            Return {"1 - Tributação no município",
                    "2 - Tributação fora do município",
                    "3 - Isenção",
                    "4 - Imune",
                    "5 - Exigibilidade suspensa por decisão judicial",
                    "6 - Exigibilidade suspensa por procedimento administrativo"}
        End Function

        Overrides Function MunicipioPossuiSistemaHomologacao() As Boolean
            Return False
        End Function

        Overrides Function MunicipioConsultaLoteComStatusNaoProcessado() As Boolean
            Return True
        End Function

    End Class


End Namespace
