' Sends RPS batches to one municipal NFS-e web service. It gathers a batch and its issuing
' company, checks the required fields, serializes the data, transforms it by XSLT, signs it and
' validates it. It then posts the result, with a fixed header, through SOAP proxies that are
' created on first use. EnviarLoteRps and the query methods all post ArquivoXMLDadosEnvio index 0,
' so a preparation step must fill it first; for a batch that step is EnviarLoteRpsEnvio, which
' also puts its entry at TalledexServicos index 0. Replies are appended to ArquivoXMLDadosRetorno,
' and problems collect in the shared MensagensServicos object and are reported through
' EventosNFSe.
Imports System.Text
Imports System.Xml
Imports Talledex.UAU.Comp.Utilitarios.Web
Imports Talledex.UAU.Comp.Utilitarios.Web.XML
Imports Talledex.UAU.Comp.Utilitarios.Certificado.x509
Imports Talledex.UAU.Comp.Utilitarios

Namespace NFSe.Modelos

    ''' <summary>
    ''' MustInherit, so only a derived class can construct it, passing the base address and the
    ''' environment flag up through the constructor below. ComVisible(False) keeps the type out of
    ''' COM type libraries.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public MustInherit Class Abaco
        Inherits Global.Talledex.UAU.Fiscal.NFSe.Estrutura.TalledexServicosNFSeVersao1
        Implements Global.Talledex.UAU.Fiscal.NFSe.Interfaces.IWebServerNFSe

        ''' <summary>
        ''' Both values are stored as given, without checks. If UrlWebService is Nothing, VB's &amp;
        ''' operator treats it as an empty string, so each endpoint address would reduce to just its
        ''' relative suffix, such as "/aa24_gerarnfse?wsdl".
        ''' </summary>
        Public Sub New(ByVal UrlWebService As String, ByVal NFSeHomologando As Boolean)
            EmHomologacaoValue = NFSeHomologando
            UrlWebServiceValue = UrlWebService
        End Sub

#Region " Web Services - Serviços "

        ''' <summary>
        ''' One proxy field per remote operation. Each stays Nothing until its matching property
        ''' below is first read, and the instance then reuses that proxy for every later call.
        ''' </summary>
        Private A24_GerarNfse As Global.Talledex.UAU.Fiscal.WsAbacoEnfsHom.A24_GerarNfse
        Private A24_RecepcionarLoteRps As Global.Talledex.UAU.Fiscal.WsAbacoEnfsHom1.A24_RecepcionarLoteRps
        Private A24_RecepcionarLoteRpsSincrono As Global.Talledex.UAU.Fiscal.WsAbacoEnfsHom2.A24_RecepcionarLoteRpsSincrono
        Private A24_SubstituirNfse As Global.Talledex.UAU.Fiscal.WsAbacoEnfsHom3.A24_SubstituirNfse
        Private A24_CancelarNfse As Global.Talledex.UAU.Fiscal.WsAbacoEnfsHom4.A24_CancelarNfse
        Private A24_ConsultarLoteRps As Global.Talledex.UAU.Fiscal.WsAbacoEnfsHom5.A24_ConsultarLoteRps
        Private A24_ConsultarNfsePorRps As Global.Talledex.UAU.Fiscal.WsAbacoEnfsHom6.A24_ConsultarNfsePorRps
        Private A24_ConsultarNfseServicoPrestado As Global.Talledex.UAU.Fiscal.WsAbacoEnfsHom7.A24_ConsultarNfseServicoPrestado
        Private A24_ConsultarNfseFaixa As Global.Talledex.UAU.Fiscal.WsAbacoEnfsHom8.A24_ConsultarNfseFaixa
        Private A24_ConsultarNfseServicoTomado As Global.Talledex.UAU.Fiscal.WSAbacoEnfsHom9.A24_ConsultarNfseServicoTomado

        ''' <summary>
        ''' Every proxy property follows the same pattern. It creates the proxy once, but rewrites
        ''' Url on every read, so the proxy always points at the current base address plus a fixed
        ''' operation suffix. It also sets Expect100Continue to False, which is a process-wide
        ''' ServicePointManager setting: from then on, every HttpWebRequest in the application sends
        ''' its POST body at once, without waiting for an HTTP 100 Continue reply.
        ''' </summary>
        Protected ReadOnly Property A24_GerarNfseService() As Global.Talledex.UAU.Fiscal.WsAbacoEnfsHom.A24_GerarNfse
            Get
                If A24_GerarNfse Is Nothing Then
                    A24_GerarNfse = New Global.Talledex.UAU.Fiscal.WsAbacoEnfsHom.A24_GerarNfse
                End If
                ' The address is the base plus a suffix. With UrlWebService set to a base ending
                ' in "/ws", the proxy URL becomes that base followed by "/aa24_gerarnfse?wsdl". A
                ' trailing slash on the base would produce a double slash.
                A24_GerarNfse.Url = UrlWebService & "/aa24_gerarnfse?wsdl"
                System.Net.ServicePointManager.Expect100Continue = False
                Return A24_GerarNfse
            End Get
        End Property

        ''' <summary>
        ''' EnviarLoteRps posts the prepared batch through this proxy.
        ''' </summary>
        Protected ReadOnly Property A24_RecepcionarLoteRpsService() As Global.Talledex.UAU.Fiscal.WsAbacoEnfsHom1.A24_RecepcionarLoteRps
            Get
                If A24_RecepcionarLoteRps Is Nothing Then
                    A24_RecepcionarLoteRps = New Global.Talledex.UAU.Fiscal.WsAbacoEnfsHom1.A24_RecepcionarLoteRps
                End If
                A24_RecepcionarLoteRps.Url = UrlWebService & "/aa24_recepcionarloterps?wsdl"
                System.Net.ServicePointManager.Expect100Continue = False
                Return A24_RecepcionarLoteRps
            End Get
        End Property
        Protected ReadOnly Property A24_RecepcionarLoteRpsSincronoService() As Global.Talledex.UAU.Fiscal.WsAbacoEnfsHom2.A24_RecepcionarLoteRpsSincrono
            Get
                If A24_RecepcionarLoteRpsSincrono Is Nothing Then
                    A24_RecepcionarLoteRpsSincrono = New Global.Talledex.UAU.Fiscal.WsAbacoEnfsHom2.A24_RecepcionarLoteRpsSincrono
                End If
                A24_RecepcionarLoteRpsSincrono.Url = UrlWebService & "/aa24_recepcionarloterpssincrono?wsdl"
                System.Net.ServicePointManager.Expect100Continue = False
                Return A24_RecepcionarLoteRpsSincrono
            End Get
        End Property
        Protected ReadOnly Property A24_SubstituirNfseService() As Global.Talledex.UAU.Fiscal.WsAbacoEnfsHom3.A24_SubstituirNfse
            Get
                If A24_SubstituirNfse Is Nothing Then
                    A24_SubstituirNfse = New Global.Talledex.UAU.Fiscal.WsAbacoEnfsHom3.A24_SubstituirNfse
                End If
                A24_SubstituirNfse.Url = UrlWebService & "/aa24_substituirnfse?wsdl"
                System.Net.ServicePointManager.Expect100Continue = False
                Return A24_SubstituirNfse
            End Get
        End Property
        Protected ReadOnly Property A24_CancelarNfseService() As Global.Talledex.UAU.Fiscal.WsAbacoEnfsHom4.A24_CancelarNfse
            Get
                If A24_CancelarNfse Is Nothing Then
                    A24_CancelarNfse = New Global.Talledex.UAU.Fiscal.WsAbacoEnfsHom4.A24_CancelarNfse
                End If
                A24_CancelarNfse.Url = UrlWebService & "/aa24_cancelarnfse?wsdl"
                System.Net.ServicePointManager.Expect100Continue = False
                Return A24_CancelarNfse
            End Get
        End Property

        ''' <summary>
        ''' ConsultarLoteRps posts the lot query through this proxy.
        ''' </summary>
        Protected ReadOnly Property A24_ConsultarLoteRpsService() As Global.Talledex.UAU.Fiscal.WsAbacoEnfsHom5.A24_ConsultarLoteRps
            Get
                If A24_ConsultarLoteRps Is Nothing Then
                    A24_ConsultarLoteRps = New Global.Talledex.UAU.Fiscal.WsAbacoEnfsHom5.A24_ConsultarLoteRps
                End If
                A24_ConsultarLoteRps.Url = UrlWebService & "/aa24_consultarloterps?wsdl"
                System.Net.ServicePointManager.Expect100Continue = False
                Return A24_ConsultarLoteRps
            End Get
        End Property
        ''' <summary>
        ''' ConsultarRps posts the per-RPS query through this proxy.
        ''' </summary>
        Protected ReadOnly Property A24_ConsultarNfsePorRpsService() As Global.Talledex.UAU.Fiscal.WsAbacoEnfsHom6.A24_ConsultarNfsePorRps
            Get
                If A24_ConsultarNfsePorRps Is Nothing Then
                    A24_ConsultarNfsePorRps = New Global.Talledex.UAU.Fiscal.WsAbacoEnfsHom6.A24_ConsultarNfsePorRps
                End If
                A24_ConsultarNfsePorRps.Url = UrlWebService & "/aa24_consultarnfseporrps?wsdl"
                System.Net.ServicePointManager.Expect100Continue = False
                Return A24_ConsultarNfsePorRps
            End Get
        End Property
        ''' <summary>
        ''' ConsultarPeriodo posts the period query through this proxy.
        ''' </summary>
        Protected ReadOnly Property A24_ConsultarNfseServicoPrestadoService() As Global.Talledex.UAU.Fiscal.WsAbacoEnfsHom7.A24_ConsultarNfseServicoPrestado
            Get
                If A24_ConsultarNfseServicoPrestado Is Nothing Then
                    A24_ConsultarNfseServicoPrestado = New Global.Talledex.UAU.Fiscal.WsAbacoEnfsHom7.A24_ConsultarNfseServicoPrestado
                End If
                A24_ConsultarNfseServicoPrestado.Url = UrlWebService & "/aa24_consultarnfseservicoprestado?wsdl"
                System.Net.ServicePointManager.Expect100Continue = False
                Return A24_ConsultarNfseServicoPrestado
            End Get
        End Property
        Protected ReadOnly Property A24_ConsultarNfseFaixaService() As Global.Talledex.UAU.Fiscal.WsAbacoEnfsHom8.A24_ConsultarNfseFaixa
            Get
                If A24_ConsultarNfseFaixa Is Nothing Then
                    A24_ConsultarNfseFaixa = New Global.Talledex.UAU.Fiscal.WsAbacoEnfsHom8.A24_ConsultarNfseFaixa
                End If
                A24_ConsultarNfseFaixa.Url = UrlWebService & "/aa24_consultarnfsefaixa?wsdl"
                System.Net.ServicePointManager.Expect100Continue = False
                Return A24_ConsultarNfseFaixa
            End Get
        End Property

        Protected ReadOnly Property A24_ConsultarNfseServicoTomadoService() As Global.Talledex.UAU.Fiscal.WSAbacoEnfsHom9.A24_ConsultarNfseServicoTomado
            Get
                If A24_ConsultarNfseServicoTomado Is Nothing Then
                    A24_ConsultarNfseServicoTomado = New Global.Talledex.UAU.Fiscal.WSAbacoEnfsHom9.A24_ConsultarNfseServicoTomado
                End If
                A24_ConsultarNfseServicoTomado.Url = UrlWebService & "/aa24_consultarnfseservicotomado?wsdl"
                System.Net.ServicePointManager.Expect100Continue = False
                Return A24_ConsultarNfseServicoTomado
            End Get
        End Property

#End Region

#Region " Propriedades "

        ''' <summary>
        ''' Set only by the constructor. It is the base for every endpoint address above and is also
        ''' echoed in the pendency text when a call fails.
        ''' </summary>
        Public ReadOnly Property UrlWebService As String Implements Interfaces.IWebServerNFSe.UrlWebService
            Get
                Return UrlWebServiceValue
            End Get
        End Property
        Private UrlWebServiceValue As String

        ''' <summary>
        ''' Decides which ambiente value VerificarInformacoesEnvioLoteMunicipio writes into the lot
        ''' company and into each note's provider: Homologacao when True, Producao when False.
        ''' </summary>
        Public ReadOnly Property EmHomologacao As Boolean Implements Interfaces.IWebServerNFSe.EmHomologacao
            Get
                Return EmHomologacaoValue
            End Get
        End Property
        ''' <summary>
        ''' Always False. As a result, the certificate branches in EnviarLoteRps, ConsultarLoteRps,
        ''' ConsultarRps and ConsultarPeriodo never run, and no client certificate is added to any
        ''' proxy. The certificate is still loaded for XML signing in AssinarArquivoEnvio.
        ''' </summary>
        Public ReadOnly Property ServicoWebServiceUtilizaCertificado() As Boolean Implements Interfaces.IWebServerNFSe.ServicoWebServiceUtilizaCertificado
            Get
                Return False
            End Get

        End Property

        ''' <summary>
        ''' EnviarLoteRpsEnvio uses this stylesheet to turn the serialized internal XML into the
        ''' file that is signed and sent.
        ''' </summary>
        Protected Overrides ReadOnly Property ArquivoXSLTMunicipio As String
            Get
                Return NFSeArquivos.Abaco
            End Get
        End Property

#End Region

#Region " Metodos "

        ''' <summary>
        ''' Only batch creation (CriarLoteRPS) reports that a certificate is required. Every other
        ''' service, cancellation included, gets False from the Case Else branch.
        ''' </summary>
        Public Overrides Function CertificadoObrigatorio(ByVal QualServico As Fiscal.NFSe.ServicosNFSe) As Boolean
            Select Case QualServico
                Case Fiscal.NFSe.ServicosNFSe.CriarLoteRPS
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' These three methods give fixed answers for this model, whatever the inputs or the
        ''' environment.
        ''' </summary>
        Public Overrides Function MunicipioPossuiServicoEmail() As Boolean
            Return True
        End Function

        Public Overrides Function MunicipioPossuiSistemaHomologacao() As Boolean
            Return True
        End Function

        Public Overrides Function MunicipioConsultaLoteComStatusNaoProcessado() As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Returns a new seven-entry array on each call, so callers may change it freely. The
        ''' leading numbers 1 to 7 are the same bounds that the batch check enforces on each note's
        ''' NaturezaOperacao.
        ''' </summary>
        Public Overrides Function NaturezaOperacao() As String()
            Dim constantes() As String = {"1 - Exigível", _
                                          "2 - Não incidência", _
                                          "3 - Isenção", _
                                          "4 - Exportação", _
                                          "5 - Imunidade", _
                                          "6 - Exigibilidade Suspensa por Decisão Judicial", _
                                          "7 - Exigibilidade Suspensa por Processo Administrativo"}

            Return constantes
        End Function

        ''' <summary>
        ''' Returns a new six-entry array on each call. The leading numbers 1 to 6 label the regimes
        ''' offered to the user.
        ''' </summary>
        Public Overrides Function RegimeTributacao() As String()
            Dim constantes() As String = {"1 - Microempresa municipal", _
                                          "2 - Estimativa", _
                                          "3 - Sociedade de profissionais", _
                                          "4 - Cooperativa", _
                                          "5 - Microempresário Individual (MEI)", _
                                          "6 - Microempresário e Empresa de Pequeno Porte (ME EPP)"}
            Return constantes
        End Function


#Region " Verificações "

        ''' <summary>
        ''' Para o envio do lote obrigatoriamente sera passado o endereço do município de prestação do serviço!
        ''' </summary>
        ''' <remarks>
        ''' Essa verificação é obrigatórios para todos os municípios.
        ''' </remarks>
        Protected Overrides Function VerificarInformacoesEnvioLoteMunicipio() As Boolean

            '' Empresa

            ' CNPJ
            If Not TalledexServicos.Item(0).EnviarLoteRPS.PessoaLote.CNPJCPFSpecified Then
                ' Every check in this method tests only the matching Specified flag, not the
                ' content. A failed check adds a pendency and the method carries on instead of
                ' returning, so a single call reports every missing field at once. All reads go
                ' through TalledexServicos.Item(0), which EnviarLoteRpsEnvio adds just before
                ' calling this method.
                MensagensServicos.MensagemPendenciaAdd( _
                    Estrutura.MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If

            ' Inscrição Municipal
            If Not TalledexServicos.Item(0).EnviarLoteRPS.PessoaLote.InscrMunicSpecified Then
                MensagensServicos.MensagemPendenciaAdd( _
                    Estrutura.MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            '' Endereço

            ' Código IBGE do Municipio da Empresa
            If Not TalledexServicos.Item(0).EnviarLoteRPS.PessoaLote.Endereco.CodigoIBGESpecified Then
                MensagensServicos.MensagemPendenciaAdd( _
                    Estrutura.MensagensNFSe.MensagensServicosNFSe.CodIBGE_cid)
            End If

            ' Both branches set HomologacaoSpecified to True; only the enum value differs. The lot
            ' company therefore always carries an explicit environment, whichever way
            ' EmHomologacao is set.
            If EmHomologacao Then
                TalledexServicos.Item(0).EnviarLoteRPS.PessoaLote.HomologacaoSpecified = True
                TalledexServicos.Item(0).EnviarLoteRPS.PessoaLote.Homologacao = NFSeWebServiceTipoAmbiente.Homologacao
            Else
                TalledexServicos.Item(0).EnviarLoteRPS.PessoaLote.HomologacaoSpecified = True
                TalledexServicos.Item(0).EnviarLoteRPS.PessoaLote.Homologacao = NFSeWebServiceTipoAmbiente.Producao
            End If

            '' Cabeçalho

            ' Inscrição Municipal do Prestador
            For Each _nota As Global.Talledex.UAU.Fiscal.NFSe.Talledex.NotaFiscal In TalledexServicos.Item(0).EnviarLoteRPS.ListaRps
                ' Overwrites each note's provider municipal registration with the lot company's
                ' value, whatever the note held before. This loop runs before the per-note checks
                ' below, so those checks and the serialized XML see the lot's registration.
                _nota.PrestadorServicos.InscrMunic = TalledexServicos.Item(0).EnviarLoteRPS.PessoaLote.InscrMunic
                _nota.PrestadorServicos.InscrMunicSpecified = True
            Next


            ' Each note gets its own MensagensNFSe keyed by company, control code and RPS number.
            ' Its pendencies are merged into MensagensServicos only when there is at least one, so
            ' notes without problems add nothing.
            For Each _nota As Global.Talledex.UAU.Fiscal.NFSe.Talledex.NotaFiscal In TalledexServicos.Item(0).EnviarLoteRPS.ListaRps
                ' Notas - Mensagens
                Dim _mensagens As New Estrutura.MensagensNFSe(_nota.Empresa, _nota.CodigoControle, _nota.NumeroRPS)

                ' Total dos Serviços
                With _nota.Valores
                    ' OrElse short-circuits, so TotalServicos is read only when it is specified. A
                    ' total of zero counts as missing: a note with TotalServicos = 0.00 gets the
                    ' ValTotServ_nfts pendency.
                    If Not .TotalServicosSpecified OrElse .TotalServicos = 0 Then
                        _mensagens.MensagemPendenciaAdd( _
                            Estrutura.MensagensNFSe.MensagensServicosNFSe.ValTotServ_nfts)
                    End If
                End With

                ' Writes the same environment value as the lot company onto each note's provider,
                ' again always marking it as specified.
                If EmHomologacao Then
                    _nota.PrestadorServicos.HomologacaoSpecified = True
                    _nota.PrestadorServicos.Homologacao = NFSeWebServiceTipoAmbiente.Homologacao
                Else
                    _nota.PrestadorServicos.HomologacaoSpecified = True
                    _nota.PrestadorServicos.Homologacao = NFSeWebServiceTipoAmbiente.Producao
                End If

                ' CNAE
                If Not _nota.CNAESpecified OrElse _nota.CNAE.Length > 8 Then
                    ' Rejects a CNAE that is unspecified or longer than 8 characters. Length
                    ' counts characters, not digits, so "6201-5/01" (9 characters) fails while
                    ' "62015010" passes. OrElse keeps Length from being read when the CNAE is not
                    ' specified. Two pendencies are added: the standard one and a text naming the
                    ' municipality.
                    _mensagens.MensagemPendenciaAdd( _
                                           Estrutura.MensagensNFSe.MensagensServicosNFSe.CNAE_nf)
                    _mensagens.MensagemPendenciaAdd("O código do CNAE para o município " & NomeMunicipio & " deve ter no máximo 8 digitos numericos.")
                End If

                'Natureza Tributação 
                If Not _nota.NaturezaOperacaoSpecified OrElse _nota.NaturezaOperacao < 1 OrElse _nota.NaturezaOperacao > 7 Then
                    ' The accepted range is 1 to 7 inclusive, matching the NaturezaOperacao list
                    ' above. A value of 0 or 8 gets the pendency, as does a missing value.
                    _mensagens.MensagemPendenciaAdd( _
                               Estrutura.MensagensNFSe.MensagensServicosNFSe.NaturezaOperacao_nfse)
                End If
                'Tipo
                If Not _nota.TipoSpecified OrElse _nota.Tipo < 1 OrElse _nota.Tipo > 3 Then
                    ' The accepted note type range is 1 to 3 inclusive. Any value outside it, or a
                    ' missing value, gets the pendency.
                    _mensagens.MensagemPendenciaAdd( _
                               Estrutura.MensagensNFSe.MensagensServicosNFSe.Tipo_nf)
                End If

                '' Verificar se foi verificada alguma mensagem
                If _mensagens.QuantidadePendencia > 0 Then
                    ' Adds the note's collected pendency text to the batch-wide object, so the
                    ' final count below includes per-note problems.
                    MensagensServicos.MensagemPendenciaAdd(_mensagens.MensagemPendencia)
                End If
            Next

            '' Verificar se foi verificada alguma mensagem
            If MensagensServicos.QuantidadePendencia > 0 Then
                ' The result rests on the total pendency count in MensagensServicos.
                ' EnviarLoteRpsEnvio replaces that object just before calling this method, so in
                ' that path only pendencies from this call are counted.
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Reads Consultas.PessoaConsulta and Consultas.Protocolo from the first TalledexServicos
        ''' entry. Those parts must be filled before the call, or the member access fails. Missing
        ''' items add pendencies and the method returns False.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesSituacaoLoteMunicipio() As Boolean

            ' Empresa Prestadora do Servico

            ' CNPJ
            If Not TalledexServicos.Item(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
                MensagensServicos.MensagemPendenciaAdd( _
                    Estrutura.MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If

            ' Inscrição Municipal
            If Not TalledexServicos.Item(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
                MensagensServicos.MensagemPendenciaAdd( _
                    Estrutura.MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            ''' Protocolo de recebimento do lote gerado pelo WebService do municipio
            If Not TalledexServicos.Item(0).Consultas.ProtocoloSpecified Then
                MensagensServicos.MensagemPendenciaAdd( _
                    Estrutura.MensagensNFSe.MensagensServicosNFSe.NumProtocoloRec_nflr)
            End If

            '' Verificar se foi verificada alguma mensagem
            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Runs the same three checks as the situation check: company CNPJ, municipal registration
        ''' and the receipt protocol.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaLoteMunicipio() As Boolean

            ' Empresa Prestadora do Servico

            ' CNPJ
            If Not TalledexServicos.Item(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
                MensagensServicos.MensagemPendenciaAdd( _
                    Estrutura.MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If

            ' Inscrição Municipal
            If Not TalledexServicos.Item(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
                MensagensServicos.MensagemPendenciaAdd( _
                    Estrutura.MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            ' Protocolo de recebimento do lote gerado pelo WebService do municipio
            If Not TalledexServicos.Item(0).Consultas.ProtocoloSpecified Then
                MensagensServicos.MensagemPendenciaAdd( _
                    Estrutura.MensagensNFSe.MensagensServicosNFSe.NumProtocoloRec_nflr)
            End If

            '' Verificar se foi verificada alguma mensagem
            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Besides the company identity, an RPS query needs the RPS number, series and type. Each
        ''' of them is checked only through its Specified flag.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaRpsMunicipio() As Boolean
            '' Empresa de Envio

            ' CNPJ
            If Not TalledexServicos.Item(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
                MensagensServicos.MensagemPendenciaAdd( _
                    Estrutura.MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If

            ' Inscrição Municipal
            If Not TalledexServicos.Item(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
                MensagensServicos.MensagemPendenciaAdd( _
                    Estrutura.MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            '' Rps

            ' Número do Rps
            If Not TalledexServicos.Item(0).Consultas.Rps.NumeroRPSSpecified Then
                MensagensServicos.MensagemPendenciaAdd( _
                   Estrutura.MensagensNFSe.MensagensServicosNFSe.NumRPS_nf)
            End If

            ' Série da Nota RPS
            If Not TalledexServicos.Item(0).Consultas.Rps.SerieSpecified Then
                MensagensServicos.MensagemPendenciaAdd( _
                    Estrutura.MensagensNFSe.MensagensServicosNFSe.Serie_nf)
            End If

            ' Tipo da Nota RPS
            If Not TalledexServicos.Item(0).Consultas.Rps.TipoSpecified Then
                MensagensServicos.MensagemPendenciaAdd( _
                    Estrutura.MensagensNFSe.MensagensServicosNFSe.Tipo_nf)
            End If


            '' Verificar se foi verificada alguma mensagem
            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Both period bounds must be specified. Their texts are added as plain strings because no
        ''' predefined message code is used for them.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaPeriodoMunicipio() As Boolean
            '' Empresa de Envio

            ' CNPJ
            If Not TalledexServicos.Item(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
                MensagensServicos.MensagemPendenciaAdd( _
                   Estrutura.MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If

            ' Inscrição Municipal
            If Not TalledexServicos.Item(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
                MensagensServicos.MensagemPendenciaAdd( _
                   Estrutura.MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            ''' Data inicial do periodo de consulta 
            If Not TalledexServicos.Item(0).Consultas.DataInicioSpecified Then
                MensagensServicos.MensagemPendenciaAdd( _
                   "A data de início da consulta por período é obrigatório.")
            End If

            ''' Data final do periodo de consulta 
            If Not TalledexServicos.Item(0).Consultas.DataFinalSpecified Then
                MensagensServicos.MensagemPendenciaAdd( _
                   "A data de final da consulta por período é obrigatório.")
            End If

            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Cancellation additionally needs the IBGE municipality code, a reason, and the NFS-e
        ''' number (NumeroNFSe rather than NumeroRPS) of the note to cancel.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesCancelarRpsMunicipio() As Boolean
            '' Empresa

            ' CNPJ
            If Not TalledexServicos.Item(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
                MensagensServicos.MensagemPendenciaAdd( _
                    Estrutura.MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If

            ' Inscrição Municipal
            If Not TalledexServicos.Item(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
                MensagensServicos.MensagemPendenciaAdd( _
                    Estrutura.MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            '' Endereço

            ' Código IBGE do Municipio da Prestação do Serviço
            If Not TalledexServicos.Item(0).Consultas.PessoaConsulta.Endereco.CodigoIBGESpecified Then
                MensagensServicos.MensagemPendenciaAdd( _
                    Estrutura.MensagensNFSe.MensagensServicosNFSe.CodIBGE_cid)
            End If

            '' Motivo do cancelamento.

            If Not TalledexServicos.Item(0).Consultas.MotivoCancelamentoSpecified Then
                MensagensServicos.MensagemPendenciaAdd( _
                    "O motivo do cancelamento da NFSe não foi informado.")
            End If

            ' Número da Nota de RPS
            If Not TalledexServicos.Item(0).Consultas.Rps.NumeroNFSeSpecified Then
                MensagensServicos.MensagemPendenciaAdd( _
                    Estrutura.MensagensNFSe.MensagensServicosNFSe.NumNfAux_nf)
            End If

            '' Verificar se foi verificada alguma mensagem
            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If
        End Function

#End Region

        ''' <summary>
        ''' Método utilizado para assinar o arquivo que foi montado para enviar ao município.
        ''' </summary>
        ''' <param name="QualServico">Informar qual serviço esta executando. Cada município tem sua regra de assinatura.</param>
        ''' <returns>Método deve retornar um Boolean indicando que o arquivo foi assinado com sucesso. Caso houver qualquer erro deve montar a lista de <link>MensagemPendencia, MensagemPendencia</link>.</returns>
        Protected Overrides Function AssinarArquivoEnvio(ByVal QualServico As Fiscal.NFSe.ServicosNFSe) As Boolean
            ' Only CriarLoteRPS and CancelarRPS are signed. Any other service falls through the
            ' Select and returns True with the file unchanged. If PreparaCertificadoDigital fails,
            ' the method returns False without adding pendencies of its own.
            Dim _xmlAssinado As New XMLAssinador
            Dim _Certificado As New X509Certificados
            Try
                Dim _xmlSout As String

                Select Case QualServico

                    Case Fiscal.NFSe.ServicosNFSe.CriarLoteRPS

                        If PreparaCertificadoDigital() Then

                            _xmlSout = ArquivoXMLDadosEnvio.Item(0)

                            ' The list is replaced, not edited in place, so after signing
                            ' ArquivoXMLDadosEnvio holds exactly one string: the signed document.
                            ' Any other entries the list held are dropped.
                            ArquivoXMLDadosEnvio = New List(Of String)

                            ' Signs the LoteRps element, found under the EnviarLoteRpsEnvio root,
                            ' and refers to it by its Id attribute.
                            ArquivoXMLDadosEnvio.Add(_xmlAssinado.AssinarElementos(_xmlSout, CertificadoDigital, "EnviarLoteRpsEnvio", "LoteRps", "Id"))

                        Else
                            Return False
                        End If

                    Case Fiscal.NFSe.ServicosNFSe.CancelarRPS
                        If PreparaCertificadoDigital() Then
                            _xmlSout = ArquivoXMLDadosEnvio.Item(0)

                            ArquivoXMLDadosEnvio = New List(Of String)

                            ' For cancellation, the signed element is InfPedidoCancelamento under
                            ' Pedido, again referred to by its Id attribute.
                            ArquivoXMLDadosEnvio.Add(_xmlAssinado.AssinarElementos(_xmlSout, CertificadoDigital, "Pedido", "InfPedidoCancelamento", "Id"))
                        Else
                            Return False
                        End If
                End Select

            Catch ex As Exception
                ' Any failure while signing becomes three pendencies (the standard one, a lead-in
                ' line and the exception text) and a False result, which EnviarLoteRpsEnvio then
                ' reports through the pendency event.
                MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaAssinarArquivo)
                MensagensServicos.MensagemPendenciaAdd("A mensagem que o sistema retornou foi:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Returns the same pair for every service, the NFS-e schema file plus the XML Signature
        ''' schema, because QualServico is ignored.
        ''' </summary>
        Protected Overrides Function ArquivoSchemaMunicipio(ByVal QualServico As Fiscal.NFSe.ServicosNFSe) As String()
            Return {NFSeArquivos.schema_v204_alterado, NFSeArquivos.xmldsig_core_schema20020212}
        End Function

        ''' <summary>
        ''' Also independent of QualServico: the NFS-e namespace and the W3C XML Signature
        ''' namespace.
        ''' </summary>
        Protected Overrides Function NameSpaceMunicipio(ByVal QualServico As Fiscal.NFSe.ServicosNFSe) As String()
            Return {"http://www.abrasf.org.br/nfse.xsd", _
                    "http://www.w3.org/2000/09/xmldsig#"}
        End Function

#Region " Metodos do WebService do Municipio "

        ''' <summary>
        ''' Prepares, but does not send, a batch. It loads the lot and its issuing company, then
        ''' verifies, serializes, transforms, signs and validates, and stops at the first step that
        ''' fails. Data problems in the lot itself are thrown as exceptions, while field problems
        ''' are reported as pendencies and a False result. The Catch rethrows with Throw, keeping
        ''' the original stack trace.
        ''' </summary>
        Public Overrides Function EnviarLoteRpsEnvio(ByVal Num_nflt As Integer) As Boolean

            Dim _xmlSerializador As New XMLSerializador
            Dim _TalledexServicos As New Global.Talledex.UAU.Fiscal.NFSe.Talledex.ServicosNFSeTalledex

            Try
                _TalledexServicos.ServicoExecutar = Fiscal.NFSe.ServicosNFSe.CriarLoteRPS

                ' Used as the total step count in every progress event that this class raises.
                TotalExecucoes = 11

                '' Serviço do Lote de Rps
                Dim _servicoLote As New Estrutura.ServicoLoteRps(Num_nflt, False)

                EventosNFSe.onExecutarAcao("Buscando as informações de envio do lote de RPS para o município " & NomeMunicipio, TotalExecucoes)

                _TalledexServicos.EnviarLoteRPSSpecified = True
                _TalledexServicos.EnviarLoteRPS = _servicoLote.LoteRps

                EventosNFSe.onExecutarAcao("Buscando as informações da empresa de envio do lote para o município " & NomeMunicipio, TotalExecucoes)

                '' Empresa de Escrituração que faz o envio das Notas Fiscais - 
                _TalledexServicos.EnviarLoteRPS.PessoaLoteSpecified = True
                _TalledexServicos.EnviarLoteRPS.PessoaLote = New Estrutura.ServicoEmpresaEnvio(EmpresaEscr_nf).EmpresaEscr

                '' Executar a verificação se existe alguma informação a ser carregada.
                If _TalledexServicos.EnviarLoteRPS.QuantidadeRPS < 1 Then
                    ' A lot with no RPS, or a company without a Codigo, throws instead of adding a
                    ' pendency. The caller therefore sees an exception, not a False result.
                    Throw New Exception("Não foi localizado nenhuma RPS para o lote informado, ou o lote não existe mais. Número de controle do lote " & Num_nflt & ".")
                End If
                If Not _TalledexServicos.EnviarLoteRPS.PessoaLote.CodigoSpecified Then
                    Throw New Exception("Não foi localizado nenhuma informação da empresa de escrituração para executar a consulta da RPS.")
                End If

                ' Usar login e senha
                If MunicipioUsaLoginSenhaServico Then
                    ' Only when the municipality uses a login does each note's provider get the
                    ' service user and password, both marked as specified so that they are
                    ' serialized.
                    For Each _nota As Global.Talledex.UAU.Fiscal.NFSe.Talledex.NotaFiscal In _TalledexServicos.EnviarLoteRPS.ListaRps
                        _nota.PrestadorServicos.Usuario = LoginServico
                        _nota.PrestadorServicos.Senha = SenhaServico

                        _nota.PrestadorServicos.UsuarioSpecified = True
                        _nota.PrestadorServicos.SenhaSpecified = True
                    Next
                End If

                ' Replaces any earlier MensagensServicos, so older pendencies are discarded. This
                ' has to happen before the verification call below, which adds to this object and
                ' counts its pendencies.
                MensagensServicos = New Estrutura.MensagensNFSe(_TalledexServicos.ServicoExecutar, NomeMunicipio, EmpresaEscr_nf, Num_nflt, _TalledexServicos.EnviarLoteRPS.NumeroLote)
                ' Verification, serialisation and signing all read TalledexServicos.Item(0). This
                ' entry must therefore be the first one in the list for this instance.
                TalledexServicos.Add(_TalledexServicos)

                ' Executar a validação das informações
                EventosNFSe.onExecutarAcao("Fazendo a validação dos dados a ser enviado no lote de RPS para o município " & NomeMunicipio, TotalExecucoes)
                ' On a validation failure, the collected pendencies go out through the event and
                ' nothing is serialized or signed.
                If Not VerificarInformacoesEnvioLoteMunicipio() Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If

                ' Executar a geração do arquivo a ser assinado e enviado.
                EventosNFSe.onExecutarAcao("Criando o arquivo de envio do lote de RPS. Aguarde...", TotalExecucoes)
                ' Both lists grow by Add, while later steps read index 0. They must therefore be
                ' empty on entry for index 0 to hold this batch's XML and its transformed version.
                ArquivoXMLTalledex.Add(_xmlSerializador.Serializar(TalledexServicos.Item(0)))
                ArquivoXMLDadosEnvio.Add(Utilitarios.NFUtilitarios.ProcessarXMLporXSLT(ArquivoXMLTalledex(0), ArquivoXSLTMunicipio))

                ' Executar a assinatura do arquivo de envio
                EventosNFSe.onExecutarAcao("Assinando o arquivo de envio. Aguarde...", TotalExecucoes)
                ' Signing replaces the transformed file with its signed form, so the schema
                ' validation in the next step runs on the signed document.
                If Not AssinarArquivoEnvio(TalledexServicos.Item(0).ServicoExecutar) Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If

                ' Fazer a validação do XML com o arquivo do município
                EventosNFSe.onExecutarAcao("Validando o arquivo de envio com o modelo da prefeitura. Aguarde...", TotalExecucoes)
                If Not ValidarArquivoEnvio(TalledexServicos.Item(0).ServicoExecutar) Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If

            Catch ex As Exception
                Throw
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Sends the file that EnviarLoteRpsEnvio prepared and appends the raw reply to
        ''' ArquivoXMLDadosRetorno. Failures only add pendencies and return False; unlike the
        ''' preparation step, this method raises no pendency event itself.
        ''' </summary>
        Public Function EnviarLoteRps() As Boolean Implements Interfaces.IWebServerNFSe.EnviarLoteRps
            Try
                If ServicoWebServiceUtilizaCertificado Then
                    If Not PreparaCertificadoDigital() Then
                        Return False
                    End If

                    A24_RecepcionarLoteRpsService.ClientCertificates.Add(CertificadoDigital)

                End If

                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                ' Execute receives the fixed header from CabecalhoXmlAbaco and the payload, which
                ' is the signed XML string at index 0.
                ArquivoXMLDadosRetorno.Add(A24_RecepcionarLoteRpsService.Execute(CabecalhoXmlAbaco(), ArquivoXMLDadosEnvio.Item(0)))

                ' Checks the first reply in the list. A null or empty reply becomes a list of
                ' hints on what to check and a False result, although the call itself did not
                ' throw.
                If String.IsNullOrEmpty(ArquivoXMLDadosRetorno.Item(0)) Then
                    MensagensServicos.MensagemPendenciaAdd( _
                                Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                    MensagensServicos.MensagemPendenciaAdd( _
                        "Endereço da Web : " & UrlWebService)
                    MensagensServicos.MensagemPendenciaAdd( _
                        "Não ocorreu nenhuma resposta no envio da NFSe")
                    MensagensServicos.MensagemPendenciaAdd( _
                        "Verifique os possíveis erros:")
                    MensagensServicos.MensagemPendenciaAdd( _
                        "- CNPJ do Prestador/Tomador não cadastrados no município (ISSONLINE)")
                    MensagensServicos.MensagemPendenciaAdd( _
                                "- FRASE SECRETA incorreta")
                    MensagensServicos.MensagemPendenciaAdd( _
                        "- Senha Incorreta")
                    MensagensServicos.MensagemPendenciaAdd( _
                        "- Empresa sem permissão de acesso ao IDFE")
                    MensagensServicos.MensagemPendenciaAdd( _
                        "- Caso nenhuma das Verificações funcione, salvar o XML e entrar em contato com o Município")
                    Return False
                End If

            Catch ex As Exception
                ' Network or SOAP errors are caught here and turned into pendencies that include
                ' the endpoint base and the exception message.
                MensagensServicos.MensagemPendenciaAdd( _
                            Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd( _
                    "Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd( _
                    " - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd( _
                    ex.Message)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Always returns False without calling the service. The text is raised once as a plain
        ''' string and again as the MensagemPendencia of a freshly created MensagensNFSe, which
        ''' replaces any earlier messages.
        ''' </summary>
        Public Function SituacaoLoteRps() As Boolean Implements Interfaces.IWebServerNFSe.SituacaoLoteRps
            EventosNFSe.onPendenciasExecucao("Para este município o serviço não está implementado")
            MensagensServicos = New Estrutura.MensagensNFSe()
            MensagensServicos.MensagemPendenciaAdd("Para este município o serviço não está implementado")
            EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
            Return False
        End Function

        ''' <summary>
        ''' Interprets a stored reply. LerArquivoRetornoPrefeitura must succeed, after which this
        ''' method reads TalledexServicos.Item(0).Retorno. Exceptions are rethrown unchanged.
        ''' </summary>
        Public Overrides Function ConsultarLoteRpsRetorno() As Boolean
            Dim _gerNotaFiscal As New GerNotaFiscal

            Try
                EventosNFSe.onExecutarAcao("Atualizando as informações de retorno do município " & NomeMunicipio & ". Aguarde...", TotalExecucoes)

                If Not LerArquivoRetornoPrefeitura() Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If

                ' Verificar e gravar as informações de Erros retornados pela prefeitura.
                ' Geralmente acontece quando não passa pela validação do XSD
                If TalledexServicos.Item(0).Retorno.ErrosSpecified Then
                    For Each _retErro As Global.Talledex.UAU.Fiscal.NFSe.Talledex.Mensagens In TalledexServicos.Item(0).Retorno.Erros
                        ' An error tied to a note is written to that note, looked up by RPS
                        ' number, only if the lookup loads it; it is also added to the lot
                        ' messages. An error with only a code goes to the lot messages alone.
                        ' Entries with neither are skipped.
                        If _retErro.NotaFiscalSpecified Then
                            ' Encontrou as informações da Nota Fiscais 
                            Dim _nfseNota As New NFSeNotaFiscal(EmpresaEscr_nf, _retErro.NotaFiscal.NumeroRPS, 0)
                            If _nfseNota.CarregouNotaFiscal() Then
                                ' Montar as informações que devem ser gravadas no arquivo que foi gerado
                                Dim mensagens As New Estrutura.MensagensNFSe(_nfseNota.Empresa_nf, _nfseNota.Num_nf, _retErro.NotaFiscal.NumeroRPS)
                                mensagens.MensagemObservacaoAdd(_retErro.Codigo, _retErro.Descricao, _retErro.Correcao)
                                _gerNotaFiscal.GravarMensagemRetornoPrefeitura(_nfseNota.Empresa_nf, _nfseNota.Num_nf, mensagens.MensagemObservacao, Usuario)

                                MensagensServicos.MensagemObservacaoAdd(mensagens.MensagemObservacao)
                            End If

                        ElseIf _retErro.CodigoSpecified Then
                            ' Não encontrou nenhuma NotaFiscal, mas encontrou alguma informação com problemas
                            MensagensServicos.MensagemObservacaoAdd(_retErro.Codigo, _retErro.Descricao, _retErro.Correcao)
                        End If
                    Next

                    ' Any error marks the lot as not approved and saves the accumulated lot
                    ' observations with Date.MinValue.
                    _gerNotaFiscal.AlterarNotaFiscalLoteRPSRet(TalledexServicos.Item(0).Consultas.NumeroControle, NFSeSituacao.LoteRPS.NaoAprovado, "", 0)

                    ' Verificar as informações referente ao lote enviado de RPS no WebService do município
                    _gerNotaFiscal.GravarMensagemRetornoPrefeitura(TalledexServicos.Item(0).Consultas.NumeroControle, MensagensServicos.MensagemObservacao, Date.MinValue)
                End If

                ' Verificar e gravar todas as informações do lote de RPS e da NFSe
                ' Verificar e gravar as informações do lote de RPS
                If TalledexServicos.Item(0).Retorno.InformacoesSpecified Then
                    ' Errors are processed before Informacoes. A later Situacao entry therefore
                    ' calls AlterarNotaFiscalLoteRPSRet again and replaces the NaoAprovado status
                    ' set above.
                    For Each retInfo As Global.Talledex.UAU.Fiscal.NFSe.Talledex.DadosRetorno In TalledexServicos.Item(0).Retorno.Informacoes
                        ' An entry with a Situacao updates the lot status and adds its
                        ' description. Any other entry is treated as NFS-e data and passed to
                        ' AtualizarDadosRps with the PROPRIO emission type.
                        If retInfo.SituacaoSpecified Then
                            ' Atualizar as informações do Lote de RPS
                            _gerNotaFiscal.AlterarNotaFiscalLoteRPSRet(TalledexServicos.Item(0).Consultas.NumeroControle, retInfo.Situacao, "", 0)
                            ' Observations accumulate, so each save below passes every lot message
                            ' gathered so far, not just the newest one.
                            MensagensServicos.MensagemObservacaoAdd("Situação do lote: " & _gerNotaFiscal.RetornaDescricaoSituacaoLote(retInfo.Situacao))

                            ' Verificar as informações referente ao lote enviado de RPS no WebService do município
                            _gerNotaFiscal.GravarMensagemRetornoPrefeitura(TalledexServicos.Item(0).Consultas.NumeroControle, MensagensServicos.MensagemObservacao, Date.Now)
                        Else
                            ' Verificar e gravar as informações da NFSe
                            AtualizarDadosRps(retInfo, False, Nacional.[Enum].TipoAmbienteEmissao.PROPRIO)
                        End If
                    Next

                    ' Verificar as informações referente ao lote enviado de RPS no WebService do município
                    _gerNotaFiscal.GravarMensagemRetornoPrefeitura(TalledexServicos.Item(0).Consultas.NumeroControle, MensagensServicos.MensagemObservacao, Date.MinValue)

                    '' Verificar todas as notas que o número de lote é para aprovar o lote
                    _gerNotaFiscal.VerificarAtualizarSituacaoLoteAprovado(TalledexServicos.Item(0).Consultas.NumeroControle)
                End If

                ' The method still returns True when pendencies exist; they are reported only
                ' through the event.
                If MensagensServicos.QuantidadePendencia > 0 Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                End If

            Catch ex As Exception

                Throw

            End Try

            Return True
        End Function

        ''' <summary>
        ''' Posts index 0 of ArquivoXMLDadosEnvio to the lot query endpoint and stores the reply as
        ''' it is, with no emptiness check. Transport errors become pendencies and a False result.
        ''' </summary>
        Public Function ConsultarLoteRps() As Boolean Implements Interfaces.IWebServerNFSe.ConsultarLoteRps
            Try

                If ServicoWebServiceUtilizaCertificado Then
                    If Not PreparaCertificadoDigital() Then
                        Return False
                    End If

                    A24_ConsultarLoteRpsService.ClientCertificates.Add(CertificadoDigital)
                End If

                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                ArquivoXMLDadosRetorno.Add(A24_ConsultarLoteRpsService.Execute(CabecalhoXmlAbaco(), ArquivoXMLDadosEnvio.Item(0)))
            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd( _
                            Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd( _
                    "Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd( _
                    " - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd( _
                    ex.Message)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Same flow as ConsultarLoteRps, but the request goes to the per-RPS query endpoint.
        ''' </summary>
        Public Function ConsultarRps() As Boolean Implements Interfaces.IWebServerNFSe.ConsultarRps
            Try
                If ServicoWebServiceUtilizaCertificado Then

                    If Not PreparaCertificadoDigital() Then
                        Return False
                    End If

                    A24_ConsultarNfsePorRpsService.ClientCertificates.Add(CertificadoDigital)
                End If

                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                ArquivoXMLDadosRetorno.Add(A24_ConsultarNfsePorRpsService.Execute(CabecalhoXmlAbaco(), ArquivoXMLDadosEnvio.Item(0)))
            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd( _
                            Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd( _
                    "Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd( _
                    " - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd( _
                    ex.Message)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Period queries go to the endpoint for services provided. Like the other queries, the
        ''' certificate branch is skipped because ServicoWebServiceUtilizaCertificado is False.
        ''' </summary>
        Public Function ConsultarPeriodo() As Boolean Implements Interfaces.IWebServerNFSe.ConsultarPeriodo
            Try
                If ServicoWebServiceUtilizaCertificado Then

                    If Not PreparaCertificadoDigital() Then
                        Return False
                    End If

                End If

                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                ArquivoXMLDadosRetorno.Add(A24_ConsultarNfseServicoPrestadoService.Execute(CabecalhoXmlAbaco(), ArquivoXMLDadosEnvio.Item(0)))
            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd( _
                            Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd( _
                    "Endereço da Web : " & UrlWebService)
                MensagensServicos.MensagemPendenciaAdd( _
                    " - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd( _
                    ex.Message)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Never calls the service. It creates a fresh MensagensNFSe for cancellation, keyed by the
        ''' given company and note, adds a fixed pendency, raises it and returns False.
        ''' </summary>
        Public Overrides Function CancelarRpsEnvio(ByVal Empresa_nf As Integer, ByVal Num_nf As Integer, ByVal Motivo As String) As Boolean
            Try

                MensagensServicos = New Estrutura.MensagensNFSe(Fiscal.NFSe.ServicosNFSe.CancelarRPS, NomeMunicipio, EmpresaEscr_nf, Empresa_nf, Num_nf, "")

                MensagensServicos.MensagemPendenciaAdd("A prefeitura de Nova Lima - MG não permite o cancelamento de NFS-e via web service. O cancelamento pode ser realizado apenas por processo administrativo. Para mais informações deve-se entrar em contato com a prefeitura.")

                EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)

            Catch ex As Exception
                Throw
            End Try

            Return False
        End Function

        ''' <summary>
        ''' Always returns False, without adding messages or raising events.
        ''' </summary>
        Public Function CancelarRps() As Boolean Implements Interfaces.IWebServerNFSe.CancelarRps
            Return False
        End Function


        '' Metodos referentes ao Web Services.
        '' Montagem da string com as informações
        Public Function CabecalhoXmlAbaco() As String
            ' Returns the same fixed header for every request, declaring data version 2.04.
            ' AppendFormat is called with no arguments, so any brace added to this literal would
            ' be read as a format item and throw a FormatException.
            Try
                '' Montar a string do cabeçalho.
                Dim _sbCabecalho As New StringBuilder
                _sbCabecalho.AppendFormat("<cabecalho xmlns=""http://www.abrasf.org.br/nfse.xsd"" versao=""201001"">" & _
                                          "<versaoDados>2.04</versaoDados>" & _
                                          "</cabecalho>")
                '' Atribuir as informações da estrutura do cabeçalho para a string.
                Return _sbCabecalho.ToString
            Catch ex As Exception
                Throw
            End Try
        End Function

#End Region

#End Region

    End Class

End Namespace
