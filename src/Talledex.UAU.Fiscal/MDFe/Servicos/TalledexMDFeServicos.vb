Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Web.Services.Protocols
Imports System.Xml
Imports Talledex.UAU.Comp.Utilitarios.Certificado.x509
Imports Talledex.UAU.Comp.Utilitarios.Web.XML
Imports Talledex.UAU.Fiscal.MDFe.ClassesEventos.Modelo
Imports Talledex.UAU.Fiscal.MDFe.Comunicacao
Imports Talledex.UAU.Fiscal.MDFe.Enumeradores
Imports Talledex.UAU.Fiscal.MDFe.Notificacao
Imports Talledex.UAU.Fiscal.MDFe.Util
Imports Talledex.UAU.Fiscal.MDFe.Utils
Imports Talledex.UAU.Fiscal.NFe
Imports Talledex.UAU.Injector.Clientes
Imports Talledex.UAU.Repositorio

Namespace MDFe.Servicos
    ''' <summary>
    ''' Base for the MDF-e services. ServicoMDFePreparar sets InstanciaTransmissao, which Enviar and
    ''' the report helpers read. ServicoMDFeEnviar sets RetornoTransmissao, which ServicoMDFeReceber
    ''' reads, so the steps must run in that order.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public MustInherit Class TalledexMDFeServicos
        Implements IMDFeService

        ''' <summary>
        ''' Stores the manifest, the lot dates and the result. The envio subclass calls it before
        ''' and after the transmission.
        ''' </summary>
        Public gerenciadoraMDFe As New GerMDFEletronico

#Region "Contrutor"

        ''' <summary>
        ''' The environment is fixed for the life of the instance. It picks the environment passed
        ''' to ConfiguraWebService and the code written into the manifest record.
        ''' </summary>
        Public Sub New(SistemaEmHomologacao As Boolean)
            _EmHomologacao = SistemaEmHomologacao
            ' One report per instance. Every step appends to it, and each notification sends its
            ' whole content.
            _RelatorioExecucao = New RelatorioMDFe


            'inicializa a notificação
            _NotificacaoMDFe = MDFeUtil.NotificacaoMDFe
        End Sub

#End Region

#Region "Propriedades"

        ''' <summary>
        ''' Informar aqui qual será o manipulicador de eventos para notificação em tempo de execução.
        ''' Ou se não a classe MDFeNotificacao será o manipulador padrão
        ''' </summary>
        Private _NotificacaoMDFe As MDFeNotificacao
        ''' <summary>
        ''' Taken from MDFeUtil.NotificacaoMDFe in the constructor. All progress and error messages
        ''' go through it.
        ''' </summary>
        Public ReadOnly Property NotificacaoMDFe() As MDFeNotificacao
            Get
                Return _NotificacaoMDFe
            End Get
        End Property

        ''' <summary>
        ''' O ambiente deve ser informado, pois, o schema valida apenas o nome do namespace
        ''' </summary>
        ''' <remarks></remarks>
        Private _EmHomologacao As Boolean
        Public ReadOnly Property EmHomologacao() As Boolean
            Get
                Return _EmHomologacao
            End Get
        End Property

        ''' <summary>
        ''' Para Sistemas Web, informar diretamente o Certificado Digital
        ''' </summary>
        ''' <remarks></remarks>
        Private _CertificadoDigital As X509Certificate2
        Public Property CertificadoDigital() As X509Certificate2
            Get
                Return _CertificadoDigital
            End Get
            Set(Value As X509Certificate2)
                _CertificadoDigital = Value
            End Set
        End Property

        ''' <summary>
        ''' Para Sistemas Windows Form e também para Serviços rodando em uma maquina com Certificado instalado
        ''' informar o nome do Certificado Digital
        ''' </summary>
        ''' <remarks></remarks>
        Private _NomeCertificadoDigital As String
        Public Property NomeCertificadoDigital() As String Implements IMDFeService.NomeCertificadoDigital
            Get
                Return _NomeCertificadoDigital
            End Get
            Set(Value As String)
                _NomeCertificadoDigital = Value
            End Set
        End Property

        ''' <summary>
        ''' Para alguns Certificados Digitais é exigido a senha PIN
        ''' informar o PIN para conectar automaticamente o certificado digital
        ''' </summary>
        ''' <remarks></remarks>
        Private _NumeroPINCertificadoDigital As String
        Public Property NumeroPINCertificadoDigital() As String Implements IMDFeService.NumeroPINCertificadoDigital
            Get
                Return _NumeroPINCertificadoDigital
            End Get
            Set(Value As String)
                _NumeroPINCertificadoDigital = Value
            End Set
        End Property

        ''' <summary>
        ''' Informar o usuário responsável pela transmissão do lote
        ''' </summary>
        ''' <remarks></remarks>
        Private _UsuarioUAU As String
        Public Property UsuarioUAU() As String Implements IMDFeService.UsuarioUAU
            Get
                Return _UsuarioUAU
            End Get
            Set(Value As String)
                _UsuarioUAU = Value
            End Set
        End Property

        Private _EmpresaEscrituracao As Integer
        Public Property EmpresaEscrituracao() As Integer Implements IMDFeService.EmpresaEscrituracao
            Get
                Return _EmpresaEscrituracao
            End Get
            Set(Value As Integer)
                _EmpresaEscrituracao = Value
            End Set
        End Property

        Private _VersaoUAU As String
        Public Property VersaoUAU() As String Implements IMDFeService.VersaoUAU
            Get
                Return _VersaoUAU
            End Get
            Set(Value As String)
                _VersaoUAU = Value
            End Set
        End Property

        ''' <summary>
        ''' Pode indicar o que será o serviço que está em execução ou ficou parado por uma falha, conhecimentos transação
        ''' </summary>
        ''' <remarks></remarks>
        Public ServicoEmExecucao As ServicosMDFe

        ''' <summary>
        ''' Contém mensagens que reportam o andamento do serviço como os erros de validações
        ''' </summary>
        ''' <remarks></remarks>

        Private _RelatorioExecucao As RelatorioMDFe
        Public ReadOnly Property RelatorioExecucao() As RelatorioMDFe Implements IMDFeService.RelatorioExecucao
            Get
                Return _RelatorioExecucao
            End Get
        End Property

        ''' <summary>
        ''' Target namespace paired with each MDF-e schema file during validation.
        ''' </summary>
        Public ReadOnly Property NomeNameSpaceTransmissao() As String
            Get
                Return "http://www.portalfiscal.inf.br/mdfe"
            End Get
        End Property

        ''' <summary>
        ''' Guarda uma instancia do evento corrente
        ''' </summary>
        ''' <remarks></remarks>
        Private _InstanciaTransmissao As EventoMDFe
        Protected Friend Property InstanciaTransmissao() As EventoMDFe
            Get
                Return _InstanciaTransmissao
            End Get
            Set(Value As EventoMDFe)
                _InstanciaTransmissao = Value
            End Set
        End Property

        ''' <summary>
        ''' Receberá o retorno da transmissão do evento
        ''' </summary>
        ''' <remarks></remarks>
        Private _RetornoTransmissao As XmlElement
        Protected Friend Property RetornoTransmissao() As XmlElement
            Get
                Return _RetornoTransmissao
            End Get
            Set(Value As XmlElement)
                _RetornoTransmissao = Value
            End Set
        End Property

#End Region

#Region "Interface da Classe Abstract para Execução dos Serviços"

        ''' <summary>
        ''' Recebe um lote de MDFe montado e Assinado
        ''' </summary>
        ''' <remarks></remarks>
        Public MustOverride Function ServicoMDFeEnviar() As Boolean Implements IMDFeService.ServicoMDFeEnviar

        ''' <summary>
        ''' Bear In Mind -> RunTime Parece que está aplicando esta Sub pelo Notify e abortando todos os cálculos
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public MustOverride Function ServicoMDFeReceber() As Boolean Implements IMDFeService.ServicoMDFeReceber

#End Region

#Region "Métodos"

        ''' <summary>
        ''' Needs CertificadoDigital already loaded, so call it after PreparaCertificadoDigital. The
        ''' environment comes from EmHomologacao.
        ''' </summary>
        Protected Friend Sub ConfiguraWebService(ByRef WsSolicitado As SoapHttpClientProtocol, ByVal tipoComunicacao As TipoComunicacao)
            Try
                ConfiguracaoWebService.ConfiguraWebService(WsSolicitado, If(EmHomologacao, EnTipoAmbiente.Homologacao, EnTipoAmbiente.Producao), tipoComunicacao, CertificadoDigital)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Returns True when a certificate can be used. A CertificadoDigital that is already set is
        ''' accepted only while the named certificate is still connected. Errors while loading are
        ''' reported and notified, then give False.
        ''' </summary>
        Public Function PreparaCertificadoDigital() As Boolean Implements IMDFeService.PreparaCertificadoDigital
            'Validar Certificado Digital
            Dim infoCertificDigital As New X509Certificados

            Try
                'Ver se o Componente de Certificado Digital está Conectado
                If CertificadoDigital IsNot Nothing AndAlso infoCertificDigital.CertificadoDigitalConectado(NomeCertificadoDigital) Then
                    Return True
                End If

                ' An empty name or a disconnected certificate ends here with False and adds
                ' nothing to the report, so the caller shows no reason.
                If String.IsNullOrEmpty(NomeCertificadoDigital) OrElse Not infoCertificDigital.CertificadoDigitalConectado(NomeCertificadoDigital) Then
                    Return False

                Else

                    If CertificadoDigital Is Nothing Then
                        CertificadoDigital = infoCertificDigital.CertificadoDigital(NomeCertificadoDigital)
                        ' The PIN is applied only to smartcard certificates, and only when one was
                        ' given. Otherwise InicializarCertificadoV3 is not called.
                        If infoCertificDigital.CertificadoDigitalVersao(CertificadoDigital) = CertificadoDigitalVersao.Smartcard And Not String.IsNullOrEmpty(NumeroPINCertificadoDigital) Then
                            infoCertificDigital.InicializarCertificadoV3(NumeroPINCertificadoDigital, CertificadoDigital)
                        End If
                    End If

                End If

            Catch ex As Exception
                RelatorioExecucao.AddMessagem("Falha ao processar o certificado digital.")
                RelatorioExecucao.AddMessagem("O erro encontrado foi:")
                RelatorioExecucao.AddMessagem("   " & ex.Message)
                If ex.InnerException IsNot Nothing Then
                    RelatorioExecucao.AddMessagem("   " & ex.InnerException.Message)
                End If
                RelatorioExecucao.AddMessagem("Não foi possível transmitir o lote de MDF-e para a Sefaz.")
                ' The whole report is sent, including any messages left from earlier steps.
                NotificacaoMDFe.onPendenciasExecucao(RelatorioExecucao.GetMensagens)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Cria um objeto XMLAssinador para assinar o elemento identificado pelo URI passado como parâmetro
        ''' juntamento com o certificado digital carregado. Devolve um XmlDocument assinado.
        ''' </summary>
        ''' <param name="Servico"></param>
        ''' <returns>Se a assinatura ocorreu normalmente, é adicionado na pilha de documentos como XmlDocument
        ''' com os dados assinados.</returns>
        ''' <remarks></remarks>
        Public Function AssinarDocumentoXML(ByVal Servico As ServicosMDFe, ByRef DocumentoXML As XmlDocument, ByVal CertificadoDigital As X509Certificate2, Optional ByRef Mensagens As StringBuilder = Nothing) As Boolean
            Try
                Dim TextoAssinado As New XMLAssinador

                ' Each service signs its own element, found by its Id attribute. The manifest
                ' signs infMDFe inside MDFe; closing and cancelling sign infEvento inside
                ' eventoMDFe. DocumentoXML is changed in place.
                Select Case Servico
                    Case ServicosMDFe.CriarEnviarLote
                        TextoAssinado.AssinarElementos(DocumentoXML, CertificadoDigital, "MDFe", "infMDFe", "Id")
                        Return True
                    Case ServicosMDFe.Encerrar
                        TextoAssinado.AssinarElementos(DocumentoXML, CertificadoDigital, "eventoMDFe", "infEvento", "Id")
                        Return True
                    Case ServicosMDFe.Cancelar
                        TextoAssinado.AssinarElementos(DocumentoXML, CertificadoDigital, "eventoMDFe", "infEvento", "Id")
                        Return True
                End Select
                ' Any other service leaves the document unsigned and still returns True.
                Return True
            Catch ex As Exception
                RelatorioExecucao.AddMessagem("Não foi possível assinar o XML. A falha que retornou foi:")

                RelatorioExecucao.AddMessagem("   " & ex.Message)
                If ex.InnerException IsNot Nothing Then
                    RelatorioExecucao.AddMessagem("   " & ex.InnerException.Message)
                End If
                NotificacaoMDFe.onPendenciasExecucao(RelatorioExecucao.GetMensagens)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' A idéia aqui é preparar todos os serviçoes esteja tudo pronto para execução
        ''' Montar classes de evento, validar e etc.
        ''' Se tiver que validar XML com Schema, e houver falha, ele deve retornar False.
        ''' </summary>
        ''' <param name="info"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public MustOverride Function ServicoMDFePreparar(ByVal info As ManifestoEletronicoInfo) As Boolean Implements IMDFeService.ServicoMDFePreparar

        ''' <summary>
        ''' Default for services without schemas: it always passes. ServicoMDFeEnvio overrides it.
        ''' </summary>
        Public Overridable Function ValidarXMLComSchema() As Boolean Implements IMDFeService.ValidarXMLComSchema
            Return True
        End Function

        ''' <summary>
        ''' Preciso rever este método, "Serviço" não é possível saber quem chamou, pois, é feita uma validação genérica, o serviço nunca
        ''' será o serviço de carta de correção egendo transacao DEVE SER ALTERADO PRECISA SER O EVENTO e etc.
        ''' </summary>
        Public Overridable Sub ReportarFalhaValidacao(ByVal conteudoXml As String, ByVal mensagensErro As StringBuilder)
            ' Needs InstanciaTransmissao set, since the company, number and series come from its
            ' InfoManifesto.
            RelatorioExecucao.AddMessagem("O XML não foi enviado!")
            RelatorioExecucao.AddMessagem("Falha ao validar as informações com o schema MDF-e. Empresa: " & InstanciaTransmissao.InfoManifesto.Empresa_me & ". Número do MDF-e: " & InstanciaTransmissao.InfoManifesto.NumMDFe_me & ". Série: " & InstanciaTransmissao.InfoManifesto.Serie_me)
            RelatorioExecucao.AddMessagem("O erro retornado da solicitação foi:")

            ' The String argument becomes a Char here, so only the first character of NewLine is
            ' used as separator. On Windows that is CR, so each piece may keep a leading LF, which
            ' the Trim removes.
            For Each linha As String In mensagensErro.ToString.Split(System.Environment.NewLine)
                RelatorioExecucao.AddMessagem("   " & linha.Trim(vbLf, vbCr))
            Next

            ' A blank line separates the errors from the XML that was checked.
            RelatorioExecucao.AddMessagem("")
            RelatorioExecucao.AddMessagem("XML analisado:")
            RelatorioExecucao.AddMessagem(conteudoXml)
            NotificacaoMDFe.onPendenciasExecucao(RelatorioExecucao.GetMensagens)
        End Sub

        ''' <summary>
        ''' Without InstanciaTransmissao the company and number line is left out. An empty
        ''' tituloErro falls back to the generic communication message, and an empty conteudoXml
        ''' leaves out the XML section.
        ''' </summary>
        Public Overridable Sub ReportarFalhaEnvio(ByVal conteudoXml As String, ByVal ex As Exception, Optional ByVal tituloErro As String = "")
            If InstanciaTransmissao IsNot Nothing Then RelatorioExecucao.AddMessagem("Falha ao enviar o MDF-e. Empresa: " & InstanciaTransmissao.InfoManifesto.Empresa_me & ". Número do MDF-e: " & InstanciaTransmissao.InfoManifesto.NumMDFe_me & ". Série: " & InstanciaTransmissao.InfoManifesto.Serie_me)
            RelatorioExecucao.AddMessagem("O erro retornado da solicitação foi:")

            RelatorioExecucao.AddMessagem("   " & ex.Message)
            If ex.InnerException IsNot Nothing Then
                RelatorioExecucao.AddMessagem("   " & ex.InnerException.Message)
            End If

            RelatorioExecucao.AddMessagem(IIf(tituloErro = "", "Não foi possível realizar a comunicação com WebService da SEFAZ para transmissão do lote.", tituloErro))
            If conteudoXml <> "" Then
                RelatorioExecucao.AddMessagem("")
                RelatorioExecucao.AddMessagem("XML transmitido:")
                RelatorioExecucao.AddMessagem(conteudoXml)
            End If
            NotificacaoMDFe.onPendenciasExecucao(RelatorioExecucao.GetMensagens)
        End Sub

#End Region

    End Class

End Namespace
