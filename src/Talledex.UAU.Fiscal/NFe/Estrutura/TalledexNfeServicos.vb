Imports Talledex.UAU.Comp.Utilitarios.Certificado.x509
Imports Talledex.UAU.Fiscal.NFe.Interfaces
Imports System.Security.Cryptography.X509Certificates
Imports WsConsNumT = Talledex.UAU.Fiscal.WsNFeLoteConsulta4.NFeRetAutorizacao4
Imports WsConNumCE = Talledex.UAU.Fiscal.WsNFeLoteConsulta4CE.NFeRetAutorizacao4
Imports WsConNumAN = Talledex.UAU.Fiscal.WsNFeLoteConsulta4AN.NFeRetAutorizacao4
Imports WsConNumSVAN = Talledex.UAU.Fiscal.WsNFeLoteConsulta4SVAN.NFeRetAutorizacao4
Imports WsCancelar = Talledex.UAU.Fiscal.WsNFeCancelar4.NFeRecepcaoEvento4
Imports WsCancelarAN = Talledex.UAU.Fiscal.WsNFeCancelar4AN.NFeRecepcaoEvento4
Imports WsCancelarSVAN = Talledex.UAU.Fiscal.WsNFeCancelar4SVAN.NFeRecepcaoEvento4
Imports WsConsultar = Talledex.UAU.Fiscal.WsNFeConsultar4.NFeConsultaProtocolo4
Imports WsConsultarAN = Talledex.UAU.Fiscal.WsNFeConsulta4AN.NFeConsultaProtocolo4
Imports WsConsultarSVAN = Talledex.UAU.Fiscal.WsNFeConsulta4SVAN.NFeConsultaProtocolo4
Imports WsCCe = Talledex.UAU.Fiscal.WsCCeEnviar.RecepcaoEvento
Imports WsCCe4 = Talledex.UAU.Fiscal.WsCCeEnviar4.NFeRecepcaoEvento4
Imports Talledex.UAU.Fiscal.NFe.Classes
Imports System.Xml
Imports Talledex.UAU.DAL
Imports System.Text
Imports WsEnviar4_00 = Talledex.UAU.Fiscal.WsNFeLoteEnvio4.NFeAutorizacao4
Imports WsEnviar4_00_AN = Talledex.UAU.Fiscal.WsNFeLoteEnvio4AN.NFeAutorizacao4
Imports WsEnviar4_00_SVAN = Talledex.UAU.Fiscal.WsNFeLoteEnvio4SVAN.NFeAutorizacao4
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar
Imports Talledex.UAU.Fiscal.NFe.Interfaces.NFeInterfaces
Imports Talledex.UAU.Fiscal.Eventos
Imports System.Security

Namespace NFe.Estrutura
    ''' <summary>
    ''' Classe para manipulação dos serviços ao site da
    ''' NOTA FISCAL ELETRÔNICA
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public MustInherit Class TalledexNfeServicos
        Implements INFeServicos

        ''' <summary>
        ''' Quantidade de passos para a execução da ação do lote na SEFAZ
        ''' </summary>
        Protected Const TotalServicoEnvioLote As Integer = 7

        ''' <summary>
        ''' Quantidade de passos para a execução da consulta do lote na SEFAZ
        ''' </summary>
        Protected Const TotalServicoConsultaLote As Integer = 4

        ''' <summary>
        ''' Quantidade de passos para a execução da consulta da NF-e na SEFAZ
        ''' </summary>
        Protected Const TotalServicoConsultaNFe As Integer = 4

        ''' <summary>
        ''' Quantidade de passos para a execução do cancelamento da NF-e na SEFAZ
        ''' </summary>
        Protected Const TotalServicoCancelarNFe As Integer = 6

        ''' <summary>
        ''' The events object is created in the constructor and never replaced, so NFeEventos is
        ''' never Nothing.
        ''' </summary>
        Private NFeEventosValue As NFTalledexEventos
        ''' <summary>
        ''' Eventos para o acompanhamento da execução das funções.
        ''' </summary>
        Public ReadOnly Property NFeEventos() As NFTalledexEventos Implements INFeServicos.NFeEventos
            Get
                Return Me.NFeEventosValue
            End Get
        End Property

        Protected EmHomologacaoValue As Boolean

        Protected ServicoEmExecucao As ServicosNFe

        Private _ServicosInfo As ServicosNFeInfo
        ''' <summary>
        ''' Informações dos serviços que foram executados.
        ''' </summary>
        Public Property ServicosInfo() As ServicosNFeInfo
            Get
                Return Me._ServicosInfo
            End Get
            Set(ByVal value As ServicosNFeInfo)
                Me._ServicosInfo = value
            End Set
        End Property

        Private _MensagensInfo As NFeMensagens
        ''' <summary>
        ''' Informações das mensagens que serão gravadas pela função.
        ''' </summary>
        Public Property MensagensInfo() As NFeMensagens Implements INFeServicos.MensagensInfo
            Get
                Return Me._MensagensInfo
            End Get
            Set(ByVal value As NFeMensagens)
                Me._MensagensInfo = value
            End Set
        End Property

        Private _CertificadoDigital As X509Certificate2
        ''' <summary>
        ''' Informação do certificado digital utilizado para a transmissão da NF-e.
        ''' </summary>
        Public Property CertificadoDigital() As X509Certificate2
            Get
                Return Me._CertificadoDigital
            End Get
            Set(ByVal value As X509Certificate2)
                Me._CertificadoDigital = value
            End Set
        End Property

        Private _NomeCertificadoDigital As String
        ''' <summary>
        ''' Nome do certificado digital.
        ''' </summary>
        Public Property NomeCertificadoDigital() As String Implements INFeServicos.NomeCertificadoDigital
            Get
                Return Me._NomeCertificadoDigital
            End Get
            Set(ByVal value As String)
                Me._NomeCertificadoDigital = value
            End Set
        End Property

        Private _NumeroPINCertificadoDigital As String
        ''' <summary>
        ''' Número do PIN do certificado digital para as versões acima da raiz 3.
        ''' </summary>
        Public Property NumeroPINCertificadoDigital() As String Implements INFeServicos.NumeroPINCertificadoDigital
            Get
                Return Me._NumeroPINCertificadoDigital
            End Get
            Set(ByVal value As String)
                Me._NumeroPINCertificadoDigital = value
            End Set
        End Property

        Private _UsuarioUAU As String
        ''' <summary>
        ''' Usuário logado na sessão do UAU.
        ''' </summary>
        Public Property UsuarioUAU() As String Implements INFeServicos.UsuarioUAU
            Get
                Return Me._UsuarioUAU
            End Get
            Set(ByVal value As String)
                Me._UsuarioUAU = value
            End Set
        End Property

        Private _EmpresaEscrituracao As Integer
        ''' <summary>
        ''' Número da empresa de escrituração de notas fiscais.
        ''' </summary>
        Public Property EmpresaEscrituracao() As Integer Implements INFeServicos.EmpresaEscrituracao
            Get
                Return Me._EmpresaEscrituracao
            End Get
            Set(ByVal value As Integer)
                Me._EmpresaEscrituracao = value
            End Set
        End Property

        ''' <summary>
        ''' Assume que as funções vai utilizar a sequência de eventos automáticas para a
        ''' realização das transmissões das NF-e(s) e eventos.
        ''' </summary>
        Overridable ReadOnly Property UsaSequenciaEvento() As Boolean
            Get
                ' This value reaches both the cancellation request and the stored event sequence,
                ' so an override changes both together.
                Return True
            End Get
        End Property

        ''' <summary>
        ''' The environment is fixed at construction. The clients above read it only when first
        ''' created, so it cannot change for an instance.
        ''' </summary>
        Public Sub New(ByVal SistemaEmHomologacao As Boolean)
            Me.EmHomologacaoValue = SistemaEmHomologacao
            Me.NFeEventosValue = New NFTalledexEventos()
        End Sub

        ''' <summary>
        ''' Retorna se o sistema está executando em ambiente de homologação com a SEFAZ
        ''' ou de produção, on seja valido fiscal.
        ''' </summary>
        Public ReadOnly Property EmHomologacao() As Boolean
            Get
                Return Me.EmHomologacaoValue
            End Get

        End Property

        ''' <summary>
        ''' Retorna o Endereço Name Space que será utilizado pelo XML que irá ser transmitido
        ''' a SEFAZ.
        ''' </summary>
        Public ReadOnly Property NomeNameSpaceTransmissao() As String
            Get
                Return "http://www.portalfiscal.inf.br/nfe"
            End Get
        End Property

        ''' <summary>
        ''' Retorna o layout da versão utilizada no serviço de lote da SEFAZ.
        ''' </summary>
        Public Overridable ReadOnly Property VersaoServicoLote() As TVerNFe
            Get
                Return TVerNFe.Versao4_00
            End Get
        End Property

        ''' <summary>
        ''' Retorna o layout da versão utilizada no serviço de consulta do lote da SEFAZ.
        ''' </summary>
        Public Overridable ReadOnly Property VersaoServicoConsultarLote() As TVerNFe
            Get
                Return TVerNFe.Versao4_00
            End Get
        End Property

        ''' <summary>
        ''' Retorna o layout da versão utilizada no serviço de consulta da NF-e da SEFAZ.
        ''' </summary>
        Public Overridable ReadOnly Property VersaoServicoConsultarNFe() As TVerNFe
            Get
                Return TVerNFe.Versao4_00
            End Get
        End Property

        ''' <summary>
        ''' Retorna o layout da versão utilizada no serviço de cancelamento da NF-e da SEFAZ.
        ''' </summary>
        Public Overridable ReadOnly Property VersaoServicoCancelarNFe() As TVerNFe
            Get
                Return TVerNFe.Versao1_00
            End Get
        End Property

        ''' <summary>
        ''' Url do serviço de envio de lote de NF-e.
        ''' </summary>
        Protected Overridable ReadOnly Property WebServiceEnvioLote4_00() As WsEnviar4_00
            Get
                ' Each client is created once, with its URL chosen from EmHomologacao at that
                ' moment. The ServicePointManager settings apply to the whole process: they turn
                ' off Expect: 100-continue and allow only TLS 1.2 for every later HTTP connection,
                ' not just this client.
                If (Me.WebServiceEnvioLoteValue4_00 Is Nothing) Then
                    Me.WebServiceEnvioLoteValue4_00 = New WsEnviar4_00()
                    Me.WebServiceEnvioLoteValue4_00.UseDefaultCredentials = True
                    Me.WebServiceEnvioLoteValue4_00.UnsafeAuthenticatedConnectionSharing = True
                    If (Me.EmHomologacao = True) Then
                        Me.WebServiceEnvioLoteValue4_00.Url = Me.UrlHomologacao(ServicosNFe.EnviarLote)
                    Else
                        Me.WebServiceEnvioLoteValue4_00.Url = Me.UrlProducao(ServicosNFe.EnviarLote)
                    End If
                    Net.ServicePointManager.Expect100Continue = False
                    Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                End If

                Return Me.WebServiceEnvioLoteValue4_00
            End Get
        End Property
        Private WebServiceEnvioLoteValue4_00 As WsEnviar4_00

        ''' <summary>
        ''' Url do serviço de envio de lote de NF-e.
        ''' </summary>
        Protected Overridable ReadOnly Property WebServiceEnvioLoteAN4_00() As WsEnviar4_00_AN
            Get
                ' The same one-time creation and process-wide settings apply as for the state
                ' batch client. Only the proxy type differs.
                If (Me.WebServiceEnvioLoteValueAN4_00 Is Nothing) Then
                    Me.WebServiceEnvioLoteValueAN4_00 = New WsEnviar4_00_AN()
                    Me.WebServiceEnvioLoteValueAN4_00.UseDefaultCredentials = True
                    Me.WebServiceEnvioLoteValueAN4_00.UnsafeAuthenticatedConnectionSharing = True
                    If (Me.EmHomologacao = True) Then
                        Me.WebServiceEnvioLoteValueAN4_00.Url = Me.UrlHomologacao(ServicosNFe.EnviarLote)
                    Else
                        Me.WebServiceEnvioLoteValueAN4_00.Url = Me.UrlProducao(ServicosNFe.EnviarLote)
                    End If
                    Net.ServicePointManager.Expect100Continue = False
                    Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                End If

                Return Me.WebServiceEnvioLoteValueAN4_00
            End Get
        End Property
        Private WebServiceEnvioLoteValueAN4_00 As WsEnviar4_00_AN

        ''' <summary>
        ''' Url do serviço de envio de lote de NF-e.
        ''' </summary>
        Protected Overridable ReadOnly Property WebServiceEnvioLoteSVAN4_00() As WsEnviar4_00_SVAN
            Get
                If (Me.WebServiceEnvioLoteValueSVAN4_00 Is Nothing) Then
                    Me.WebServiceEnvioLoteValueSVAN4_00 = New WsEnviar4_00_SVAN()
                    Me.WebServiceEnvioLoteValueSVAN4_00.UseDefaultCredentials = True
                    Me.WebServiceEnvioLoteValueSVAN4_00.UnsafeAuthenticatedConnectionSharing = True
                    If (Me.EmHomologacao = True) Then
                        Me.WebServiceEnvioLoteValueSVAN4_00.Url = Me.UrlHomologacao(ServicosNFe.EnviarLote)
                    Else
                        Me.WebServiceEnvioLoteValueSVAN4_00.Url = Me.UrlProducao(ServicosNFe.EnviarLote)
                    End If
                    Net.ServicePointManager.Expect100Continue = False
                    Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                End If

                Return Me.WebServiceEnvioLoteValueSVAN4_00
            End Get
        End Property
        Private WebServiceEnvioLoteValueSVAN4_00 As WsEnviar4_00_SVAN

        ''' <summary>
        ''' Url do serviço de consulta de lote de NF-e.
        ''' </summary>
        Protected Overridable ReadOnly Property WebServiceConsultarLote4_00() As WsConsNumT
            Get
                ' The batch query client points at the receipt query URL of the subclass. It is
                ' built once, like the send clients.
                If (Me.WebServiceConsultarLoteValue4_00 Is Nothing) Then
                    Me.WebServiceConsultarLoteValue4_00 = New WsConsNumT()
                    Me.WebServiceConsultarLoteValue4_00.UseDefaultCredentials = True
                    Me.WebServiceConsultarLoteValue4_00.UnsafeAuthenticatedConnectionSharing = True
                    If (Me.EmHomologacao = True) Then
                        Me.WebServiceConsultarLoteValue4_00.Url = Me.UrlHomologacao(ServicosNFe.ConsultarReciboLote)
                    Else
                        Me.WebServiceConsultarLoteValue4_00.Url = Me.UrlProducao(ServicosNFe.ConsultarReciboLote)
                    End If
                    Net.ServicePointManager.Expect100Continue = False
                    Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                End If
                Return Me.WebServiceConsultarLoteValue4_00
            End Get
        End Property
        Private WebServiceConsultarLoteValue4_00 As WsConsNumT

        ''' <summary>
        ''' Url do serviço de consulta de lote de NF-e.
        ''' </summary>
        Protected Overridable ReadOnly Property WebServiceConsultarLoteCE4_00() As WsConNumCE
            Get
                If (Me.WebServiceConsultarLoteValueCE4_00 Is Nothing) Then
                    Me.WebServiceConsultarLoteValueCE4_00 = New WsConNumCE()
                    Me.WebServiceConsultarLoteValueCE4_00.UseDefaultCredentials = True
                    Me.WebServiceConsultarLoteValueCE4_00.UnsafeAuthenticatedConnectionSharing = True
                    If (Me.EmHomologacao = True) Then
                        Me.WebServiceConsultarLoteValueCE4_00.Url = Me.UrlHomologacao(ServicosNFe.ConsultarReciboLote)
                    Else
                        Me.WebServiceConsultarLoteValueCE4_00.Url = Me.UrlProducao(ServicosNFe.ConsultarReciboLote)
                    End If
                    Net.ServicePointManager.Expect100Continue = False
                    Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                End If
                Return Me.WebServiceConsultarLoteValueCE4_00
            End Get
        End Property
        Private WebServiceConsultarLoteValueCE4_00 As WsConNumCE

        ''' <summary>
        ''' Url do serviço de consulta de lote de NF-e.
        ''' </summary>
        Protected Overridable ReadOnly Property WebServiceConsultarLoteAN4_00() As WsConNumAN
            Get
                If (Me.WebServiceConsultarLoteValueAN4_00 Is Nothing) Then
                    Me.WebServiceConsultarLoteValueAN4_00 = New WsConNumAN()
                    Me.WebServiceConsultarLoteValueAN4_00.UseDefaultCredentials = True
                    Me.WebServiceConsultarLoteValueAN4_00.UnsafeAuthenticatedConnectionSharing = True
                    If (Me.EmHomologacao = True) Then
                        Me.WebServiceConsultarLoteValueAN4_00.Url = Me.UrlHomologacao(ServicosNFe.ConsultarReciboLote)
                    Else
                        Me.WebServiceConsultarLoteValueAN4_00.Url = Me.UrlProducao(ServicosNFe.ConsultarReciboLote)
                    End If
                    Net.ServicePointManager.Expect100Continue = False
                    Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                End If
                Return Me.WebServiceConsultarLoteValueAN4_00
            End Get
        End Property
        Private WebServiceConsultarLoteValueAN4_00 As WsConNumAN

        ''' <summary>
        ''' Url do serviço de consulta de lote de NF-e.
        ''' </summary>
        Protected Overridable ReadOnly Property WebServiceConsultarLoteSVAN4_00() As WsConNumSVAN
            Get
                If (Me.WebServiceConsultarLoteValueSVAN4_00 Is Nothing) Then
                    Me.WebServiceConsultarLoteValueSVAN4_00 = New WsConNumSVAN()
                    Me.WebServiceConsultarLoteValueSVAN4_00.UseDefaultCredentials = True
                    Me.WebServiceConsultarLoteValueSVAN4_00.UnsafeAuthenticatedConnectionSharing = True
                    If (Me.EmHomologacao = True) Then
                        Me.WebServiceConsultarLoteValueSVAN4_00.Url = Me.UrlHomologacao(ServicosNFe.ConsultarReciboLote)
                    Else
                        Me.WebServiceConsultarLoteValueSVAN4_00.Url = Me.UrlProducao(ServicosNFe.ConsultarReciboLote)
                    End If
                    Net.ServicePointManager.Expect100Continue = False
                    Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                End If
                Return Me.WebServiceConsultarLoteValueSVAN4_00
            End Get
        End Property
        Private WebServiceConsultarLoteValueSVAN4_00 As WsConNumSVAN

        ''' <summary>
        ''' Url do serviço de cancelamento de NF-e.
        ''' </summary>
        Protected Overridable ReadOnly Property WebServiceCancelarNfe4_00() As WsCancelar
            Get
                ' The cancellation client points at the CancelarNFe URL. The version sent is set
                ' by VersaoServicoCancelarNFe, not by this client.
                If (Me.WebServiceCancelarNfe4Value Is Nothing) Then
                    Me.WebServiceCancelarNfe4Value = New WsCancelar()
                    Me.WebServiceCancelarNfe4Value.UseDefaultCredentials = True
                    Me.WebServiceCancelarNfe4Value.UnsafeAuthenticatedConnectionSharing = True
                    If (Me.EmHomologacao = True) Then
                        Me.WebServiceCancelarNfe4Value.Url = Me.UrlHomologacao(ServicosNFe.CancelarNFe)
                    Else
                        Me.WebServiceCancelarNfe4Value.Url = Me.UrlProducao(ServicosNFe.CancelarNFe)
                    End If
                    Net.ServicePointManager.Expect100Continue = False
                    Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                End If
                Return Me.WebServiceCancelarNfe4Value
            End Get
        End Property
        Private WebServiceCancelarNfe4Value As WsCancelar

        ''' <summary>
        ''' Url do serviço de cancelamento de NF-e.
        ''' </summary>
        Protected Overridable ReadOnly Property WebServiceCancelarNfeAN4_00() As WsCancelarAN
            Get
                If (Me.WebServiceCancelarNfe4ANValue Is Nothing) Then
                    Me.WebServiceCancelarNfe4ANValue = New WsCancelarAN()
                    Me.WebServiceCancelarNfe4ANValue.UseDefaultCredentials = True
                    Me.WebServiceCancelarNfe4ANValue.UnsafeAuthenticatedConnectionSharing = True
                    If (Me.EmHomologacao = True) Then
                        Me.WebServiceCancelarNfe4ANValue.Url = Me.UrlHomologacao(ServicosNFe.CancelarNFe)
                    Else
                        Me.WebServiceCancelarNfe4ANValue.Url = Me.UrlProducao(ServicosNFe.CancelarNFe)
                    End If
                    Net.ServicePointManager.Expect100Continue = False
                    Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                End If
                Return Me.WebServiceCancelarNfe4ANValue
            End Get
        End Property
        Private WebServiceCancelarNfe4ANValue As WsCancelarAN

        ''' <summary>
        ''' Url do serviço de cancelamento de NF-e.
        ''' </summary>
        Protected Overridable ReadOnly Property WebServiceCancelarNfeSVAN4_00() As WsCancelarSVAN
            Get
                If (Me.WebServiceCancelarNfe4SVANValue Is Nothing) Then
                    Me.WebServiceCancelarNfe4SVANValue = New WsCancelarSVAN()
                    Me.WebServiceCancelarNfe4SVANValue.UseDefaultCredentials = True
                    Me.WebServiceCancelarNfe4SVANValue.UnsafeAuthenticatedConnectionSharing = True
                    If (Me.EmHomologacao = True) Then
                        Me.WebServiceCancelarNfe4SVANValue.Url = Me.UrlHomologacao(ServicosNFe.CancelarNFe)
                    Else
                        Me.WebServiceCancelarNfe4SVANValue.Url = Me.UrlProducao(ServicosNFe.CancelarNFe)
                    End If
                    Net.ServicePointManager.Expect100Continue = False
                    Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                End If
                Return Me.WebServiceCancelarNfe4SVANValue
            End Get
        End Property
        Private WebServiceCancelarNfe4SVANValue As WsCancelarSVAN

        ''' <summary>
        ''' Url do serviço de consulta de NF-e.
        ''' </summary>
        Protected Overridable ReadOnly Property WebServiceConsultarNfe4_00() As WsConsultar
            Get
                ' The NF-e query client is built once with the ConsultarNFe URL of the subclass.
                If (Me.WebServiceConsultarNfeValue4_00 Is Nothing) Then
                    Me.WebServiceConsultarNfeValue4_00 = New WsConsultar()
                    Me.WebServiceConsultarNfeValue4_00.UseDefaultCredentials = True
                    Me.WebServiceConsultarNfeValue4_00.UnsafeAuthenticatedConnectionSharing = True
                    If (Me.EmHomologacao = True) Then
                        Me.WebServiceConsultarNfeValue4_00.Url = Me.UrlHomologacao(ServicosNFe.ConsultarNFe)
                    Else
                        Me.WebServiceConsultarNfeValue4_00.Url = Me.UrlProducao(ServicosNFe.ConsultarNFe)
                    End If
                    Net.ServicePointManager.Expect100Continue = False
                    Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                End If
                Return Me.WebServiceConsultarNfeValue4_00
            End Get
        End Property
        Private WebServiceConsultarNfeValue4_00 As WsConsultar

        ''' <summary>
        ''' Url do serviço de consulta de NF-e.
        ''' </summary>
        Protected Overridable ReadOnly Property WebServiceConsultarNfeAN4_00() As WsConsultarAN
            Get
                If (Me.WebServiceConsultarNfeValueAN4_00 Is Nothing) Then
                    Me.WebServiceConsultarNfeValueAN4_00 = New WsConsultarAN()
                    Me.WebServiceConsultarNfeValueAN4_00.UseDefaultCredentials = True
                    Me.WebServiceConsultarNfeValueAN4_00.UnsafeAuthenticatedConnectionSharing = True
                    If (Me.EmHomologacao = True) Then
                        Me.WebServiceConsultarNfeValueAN4_00.Url = Me.UrlHomologacao(ServicosNFe.ConsultarNFe)
                    Else
                        Me.WebServiceConsultarNfeValueAN4_00.Url = Me.UrlProducao(ServicosNFe.ConsultarNFe)
                    End If
                    Net.ServicePointManager.Expect100Continue = False
                    Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                End If
                Return Me.WebServiceConsultarNfeValueAN4_00
            End Get
        End Property
        Private WebServiceConsultarNfeValueAN4_00 As WsConsultarAN

        ''' <summary>
        ''' Url do serviço de consulta de NF-e.
        ''' </summary>
        Protected Overridable ReadOnly Property WebServiceConsultarNfeSVAN4_00() As WsConsultarSVAN
            Get
                If (Me.WebServiceConsultarNfeValueSVAN4_00 Is Nothing) Then
                    Me.WebServiceConsultarNfeValueSVAN4_00 = New WsConsultarSVAN()
                    Me.WebServiceConsultarNfeValueSVAN4_00.UseDefaultCredentials = True
                    Me.WebServiceConsultarNfeValueSVAN4_00.UnsafeAuthenticatedConnectionSharing = True
                    If (Me.EmHomologacao = True) Then
                        Me.WebServiceConsultarNfeValueSVAN4_00.Url = Me.UrlHomologacao(ServicosNFe.ConsultarNFe)
                    Else
                        Me.WebServiceConsultarNfeValueSVAN4_00.Url = Me.UrlProducao(ServicosNFe.ConsultarNFe)
                    End If
                    Net.ServicePointManager.Expect100Continue = False
                    Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                End If
                Return Me.WebServiceConsultarNfeValueSVAN4_00
            End Get
        End Property
        Private WebServiceConsultarNfeValueSVAN4_00 As WsConsultarSVAN

        ''' <summary>
        ''' Prepara a execução dos serviços de envio do lote de NF-e. Antes da execução
        ''' das outras funções de serviço da SEFAZ, deve ser executado essa ação para
        ''' preparar os serviços que será executado e buscar os dados dos documentos que
        ''' será enviado para a SEFAZ.
        ''' </summary>
        ''' <param name="Num_nfle">Número do lote de NF-e que será executado o serviço
        ''' de envio a SEFAZ.</param>
        ''' <param name="GravarArquivos">Define se o sistema pode gravar os arquivos de XML 
        ''' durante a execução da função</param>
        ''' <returns>Retorna se o processo de transmissão do lote de NF-e foi gerado com
        ''' sucesso ou não. Se retornar falso, alguma informação ou documento do lote está
        ''' inconsistente. É necessário pegar as mensagens de pendências no objeto de
        ''' mensagens e realizar as devidas correções para serem executadas.</returns>
        Public Overridable Function ServicoLoteNFePreparar(ByVal Num_nfle As Integer,
                                                           ByVal GravarArquivos As Boolean) As Boolean Implements INFeServicos.ServicoLoteNFePreparar
            ' Each Preparar method must run before the matching Enviar and Receber calls, because
            ' those read the ServicosInfo built here.
            Try
                Dim oGerenciadora As New GerNotaFiscal
                Dim oRS As UAUADODB.Recordset
                Dim oNFe As NotaFiscal
                Dim NumerosNota As New List(Of TNFe)

                Me.NFeEventos.onExecutarAcao("Buscando as informações do lote de NF-e para o envio.", TotalServicoEnvioLote)

                ' ServicoEmExecucao must be set before signing and schema checks, because
                ' AssinarDocumentoXML, NomeNameSpace and ArquivosNameSpace all select by it.
                ' AtualizarInformacoesNFe also rewrites the XML only while it equals EnviarLote.
                Me.ServicoEmExecucao = ServicosNFe.EnviarLote

                'Buscar as informações das notas fiscais para enviar para a SEFAZ
                oRS = oGerenciadora.ConsultarLoteNFe(Num_nfle)

                ' MensagensInfo is never created in this class, so the caller must assign it
                ' before any Preparar call. This call runs even when the batch is missing.
                Me.MensagensInfo.CriarMensagensObservacao(ServicosNFe.EnviarLote, Me.EmpresaEscrituracao, Num_nfle)

                If oRS.EOF Then
                    Me.NFeEventos.onPendenciasExecucao("Não foi localizado o lote para envio da(s) NF-e(s) para a SEFAZ do estado. Não é possível executar o serviço.")
                    Return False
                End If

                Me.NFeEventos.onExecutarAcao("Carregando as NF-e do lote, montando o arquivo de envio. Aguarde...", TotalServicoEnvioLote)

                'Enquanto não chegar no fim dos registro do lote de notas fiscais
                Do While Not oRS.EOF
                    oNFe = New NotaFiscal(CInt(oRS.Fields("Empresa_nf").Value), CInt(oRS.Fields("Num_nf").Value), CInt(oRS.Fields("EntradaSaida").Value), Me.VersaoServicoLote)

                    If oNFe.NFeValida = True Then
                        NumerosNota.Add(oNFe.RetornaNFe)
                    Else
                        Me.MensagensInfo.MensagensAdd(oNFe.MensagemPendencias)
                    End If

                    oRS.MoveNext()
                Loop

                ' Invalid notes are skipped in the loop, so any difference between the row count
                ' and the list size means at least one note failed validation. Nothing is signed
                ' or sent in that case.
                If oRS.RecordCount <> NumerosNota.Count Then
                    Me.NFeEventos.onPendenciasExecucao("Existem notas fiscais dentro do lote para envio da(s) NF-e(s) para a SEFAZ do estado que não estão válidas. Faça a correção ou remova as notas do lote para o envio.")
                    Return False
                End If

                Me.NFeEventos.onExecutarAcao("Validando as informações das NF-e do lote. Preparando para assinar os documentos.", TotalServicoEnvioLote)

                'Validar informações desnecessárias
                If Me.ValidarInformacoesLoteNFe(NumerosNota) = False Then
                    Return False
                End If

                ' The loop left the recordset at EOF. CriarServicoTransmissaoLote reads it from
                ' the first row.
                oRS.MoveFirst()

                'Criar o objeto para transmitir as informações
                Me.ServicosInfo = ServicosNFeInfo.CriarServicoTransmissaoLote(oRS, Me.VersaoServicoLote, NumerosNota, Me.NomeNameSpaceTransmissao, GravarArquivos)

                Me.NFeEventos.onExecutarAcao("Assinando todas as NF-e do lote. Aguarde...", TotalServicoEnvioLote)

                'Assinar o lote de NF-e
                If Me.AssinarDocumentoXML(Me.ServicoEmExecucao) = False Then
                    Return False
                End If

                Me.NFeEventos.onExecutarAcao("Validando as NF-e do lote com o schema da SEFAZ. Verificando se é possível enviar o lote. Aguarde...", TotalServicoEnvioLote)

                'Validar o lote de notas
                If (Me.ValidarXMLEnvioLoteComSchema(Me.ServicosInfo.ServicoTransmissaoLote.DocumentoXMLEnvio.OuterXml, GravarArquivos, "Lote") = False) Then
                    Return False
                End If

                Return True
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Prepara a execução dos serviços de consulta da NF-e. Antes da execuçaõ
        ''' das outras funções de serviço da SEFAZ, deve ser executado essa ação para
        ''' preparar os serviços que será executado e buscar os dados dos documentos que
        ''' será enviado para a SEFAZ.
        ''' </summary>
        ''' <param name="Empresa_nf">Código da empresa da NF-e que deseja verificar na
        ''' SEFAZ.</param>
        ''' <param name="Num_nf">Número da NF-e que deseja verificar na SEFAZ.</param>
        ''' <param name="TipoNF">Tipo da NF-e.</param>
        ''' <param name="GravarArquivos">Define se o sistema pode gravar os arquivos de XML 
        ''' durante a execução da função</param>
        ''' <returns>>Retorna se o processo de consulta da NF-e foi gerado com
        ''' sucesso ou não. Se retornar falso, alguma informação ou documento da NF-e está
        ''' inconsistente. É necessário pegar as mensagens de pendências no objeto de
        ''' mensagens e realizar as devidas correções para serem executadas.</returns>
        Public Overridable Function ServicoConsultarNFePreparar(ByVal Empresa_nf As Integer,
                                                                ByVal Num_nf As Integer,
                                                                ByVal TipoNF As TipoNotaFiscais,
                                                                ByVal GravarArquivos As Boolean) As Boolean Implements INFeServicos.ServicoConsultarNFePreparar
            Try
                Dim oGerenciadora As New GerNotaFiscal
                Dim oRS As UAUADODB.Recordset

                Me.ServicoEmExecucao = ServicosNFe.ConsultarNFe

                Me.NFeEventos.onExecutarAcao("Buscando as informações da NF-e para realizar a consulta.", TotalServicoConsultaNFe)

                oRS = oGerenciadora.ConsultarNotaFiscalDadosNFe(Empresa_nf, Num_nf, TipoNF)

                'Verificar se encontrou a NF-e
                If oRS.EOF Then
                    Me.MensagensInfo.MensagensAdd("Não foi localizada a NF-e que se deseja consultar.")
                    Return False
                End If

                Me.NFeEventos.onExecutarAcao("Verificando as informações da NF-e.", TotalServicoConsultaNFe)

                'Criar as informações de observação da mensagem
                Me.MensagensInfo.CriarMensagensObservacao(ServicosNFe.ConsultarNFe, Me.EmpresaEscrituracao, -1, Empresa_nf, oRS.Fields("NumNfAux_nf").Value)

                'Carregar as informações para consultar a NF-e
                Me.ServicosInfo = ServicosNFeInfo.CriarServicoConsultaNFe(oRS, Me.EmHomologacao, TVerNFe.Versao4_00, Me.NomeNameSpaceTransmissao, GravarArquivos)

                Me.NFeEventos.onExecutarAcao("Validando a NF-e com o schema da SEFAZ. Verificando se é possível realizar a consulta. Aguarde...", TotalServicoConsultaNFe)

                'Validar o pedido de consulta
                If (Me.ValidarXMLEnvioLoteComSchema(Me.ServicosInfo.ServicoConsultaNFe.DocumentoXMLEnvio.OuterXml, GravarArquivos, "ConsultarNFe") = False) Then
                    Return False
                End If

                Return True
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Recebe as informações de retorno da consulta da NF-e na SEFAZ e grava as
        ''' informações na NF-e do sistema.
        ''' </summary>
        ''' <returns>Retorna se as informações da consulta foram gravadas com sucesso ou não.</returns>
        Public Overridable Function ServicoConsultarNFeReceber() As Boolean Implements INFeServicos.ServicoConsultarNFeReceber
            Try
                Me.NFeEventos.onExecutarAcao("Gravando as informações da consulta da NF-e. Aguarde...", TotalServicoConsultaNFe)

                'Verificar se a SEFAZ retornou alguma informação
                If Not Me.ServicosInfo.ServicoConsultaNFe.ConsultarNFeRetorno.protNFeSpecified AndAlso _
                   Not Me.ServicosInfo.ServicoConsultaNFe.ConsultarNFeRetorno.retCancNFe.infCancSpecified AndAlso _
                   Not Me.ServicosInfo.ServicoConsultaNFe.ConsultarNFeRetorno.cStatSpecified Then
                    Me.MensagensInfo.MensagensAdd("O retorno da SEFAZ não foi satisfatório para ser atualizado o sistema. Não foi possível gravar as informações da consulta.")
                    Return False
                End If

                'Verificar se a SEFAZ retornou a chave da NF-e
                If Not Me.ServicosInfo.ServicoConsultaNFe.ConsultarNFeRetorno.chNFeSpecified Then
                    Me.MensagensInfo.MensagensAdd("A SEFAZ não retornou uma mensagem de consulta da NF-e válida, não é possível atualizar a NF-e.")
                    Return False
                End If

                ' Both cancellation shapes are passed. AtualizarInformacoesNFe prefers retCancNFe
                ' when its infCanc is present.
                If Me.AtualizarInformacoesNFe(Me.ServicosInfo.ServicoConsultaNFe.ConsultarNFeRetorno.chNFe, _
                                              Nothing, _
                                              Me.ServicosInfo.ServicoConsultaNFe.ConsultarNFeRetorno.protNFe, _
                                              Me.ServicosInfo.ServicoConsultaNFe.ConsultarNFeRetorno.retCancNFe_v200107, _
                                              Me.MensagensInfo.RetornaMensagem, _
                                              Me.ServicosInfo.ServicoConsultaNFe.ConsultarNFeRetorno, _
                                              Me.ServicosInfo.ServicoConsultaNFe.ConsultarNFeRetorno.retCancNFe) Then
                    Return True
                End If

                Return False
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Recebe as informações de retorno do pedido de cancelamento da NF-e na SEFAZ e
        ''' grava as informações de cancelamento na NF-e do sistema.
        ''' </summary>
        ''' <returns>Retorna se as informações do cancelamento foram gravadas com sucesso ou não.</returns>
        Public Overridable Function ServicoCancelarNFeReceber() As Boolean Implements INFeServicos.ServicoCancelarNFeReceber
            Try
                Me.NFeEventos.onExecutarAcao("Gravando as informações do pedido de cancelamento da NF-e. Aguarde...", TotalServicoCancelarNFe)

                'Verificar se existe retorno de cancelamento
                If Not Me.ServicosInfo.ServicoCancelamentoNFe.CancelarNFeRetorno.infCancSpecified Then
                    Me.MensagensInfo.MensagensAdd("Não existe nenhum retorno de cancelamento da SEFAZ. Não foi possível gravar as informações de cancelamento.")
                    Return False
                End If

                'Verificar se a SEFAZ retornou a chave da NF-e
                If Not Me.ServicosInfo.ServicoCancelamentoNFe.CancelarNFeRetorno.infCanc.chNFeSpecified Then
                    Me.MensagensInfo.MensagensAdd("A SEFAZ não retornou uma mensagem de cancelamento com a chave da NF-e, não é possível cancelar a NF-e.")
                    Return False
                End If

                ' Only the cancellation reply is passed, so only the cancellation branch and the
                ' observation update run for this note.
                If Me.AtualizarInformacoesNFe(Me.ServicosInfo.ServicoCancelamentoNFe.CancelarNFeRetorno.infCanc.chNFe, _
                                              Nothing, _
                                              Nothing, _
                                              Nothing, _
                                              Me.MensagensInfo.MontaMensagemCancelamento, _
                                              Nothing, _
                                              Me.ServicosInfo.ServicoCancelamentoNFe.CancelarNFeRetorno) Then
                    Return True
                End If

                Return False
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Prepara a execução dos serviços de cancelamento da NF-e. Antes da execuçaõ
        ''' das outras funções de serviço da SEFAZ, deve ser executado essa ação para
        ''' preparar os serviços que será executado e buscar os dados dos documentos que
        ''' será enviado para a SEFAZ.
        ''' </summary>
        ''' <param name="Empresa_nf">Código da empresa da NF-e que deseja cancelar.</param>
        ''' <param name="Num_nf">Código do número da NF-e que deseja cancelar.</param>
        ''' <param name="MotivoCancelamento">Motivo que faz necessário fazer o cancelamento da NF-e.</param>
        ''' <param name="TipoNF">Tipo da NF-e.</param>
        ''' <param name="GravarArquivos">Define se o sistema pode gravar os arquivos de XML 
        ''' durante a execução da função</param>
        ''' <returns>Retorna se o processo de cancelamento da NF-e foi gerado com
        ''' sucesso ou não. Se retornar falso, alguma informação ou documento da NF-e está
        ''' inconsistente. É necessário pegar as mensagens de pendências no objeto de
        ''' mensagens e realizar as devidas correções para serem executadas.</returns>
        Public Overridable Function ServicoCancelarNFePreparar(ByVal Empresa_nf As Integer,
                                                               ByVal Num_nf As Integer,
                                                               ByVal MotivoCancelamento As String,
                                                               ByVal TipoNF As TipoNotaFiscais,
                                                               ByVal GravarArquivos As Boolean) As Boolean Implements INFeServicos.ServicoCancelarNFePreparar

            Try
                Dim oGerenciadora As New GerNotaFiscal

                Me.ServicoEmExecucao = ServicosNFe.CancelarNFe

                Dim oRS As UAUADODB.Recordset

                'Preencher as informações do cancelamento da NF-e. Primeira parte da transmissão.
                Me.NFeEventos.onExecutarAcao("Buscando a NF-e para efetuar o cancelamento.", TotalServicoCancelarNFe)

                oRS = oGerenciadora.ConsultarNotaFiscalDadosNFe(Empresa_nf, Num_nf, TipoNF)

                'Verifica se foi localizada a nota fiscal
                If oRS.EOF Then
                    Me.MensagensInfo.MensagensAdd("Não foi localizada a NF-e que se deseja cancelar.")
                    Return False
                End If

                Me.NFeEventos.onExecutarAcao("Verificando as informações da NF-e.", TotalServicoCancelarNFe)

                'Checar se a NF-e ja está aprovada para cancelar.
                If Utilitarios.NFUtilitarios.ParaInteiro(oRS.Fields("Situacao_nfe").Value) <> 3 Then
                    Me.MensagensInfo.MensagensAdd("A NF-e que se deseja cancelar não é uma NF-e aprovada pela SEFAZ, este serviço não pode ser executado")
                    Return False
                End If

                'Verificar se o prazo para cancelamento é expirado
                If (oRS.Fields("DataEnvio_nfle").Value IsNot Nothing AndAlso oRS.Fields("DataEnvio_nfle").Value IsNot DBNull.Value AndAlso CDate(oRS.Fields("DataEnvio_nfle").Value).AddMinutes(15) > DateTime.Now) Then
                    Me.MensagensInfo.MensagensAdd("Para cancelar uma NF-e, é necessário um prazo de pelo menos 15 minutos após sua aprovação. A NF-e poderá ser cancelada a partir de " & CDate(oRS.Fields("DataEnvio_nfle").Value).AddMinutes(15).ToString("dd/MM/yyyy HH:mm") & ".")
                    Return False
                End If

                Me.MensagensInfo.CriarMensagensObservacao(ServicosNFe.CancelarNFe, Me.EmpresaEscrituracao, -1, Empresa_nf, oRS.Fields("NumNfAux_nf").Value)

                'Montar o documento para cancelamento
                Me.ServicosInfo = ServicosNFeInfo.CriarServicoCancelamentoNFe(oRS, MotivoCancelamento, Me.EmHomologacao, Me.VersaoServicoCancelarNFe, TVerNFe.Versao1_00, Me.NomeNameSpaceTransmissao, GravarArquivos, Me.UsaSequenciaEvento)

                Me.NFeEventos.onExecutarAcao("Assinando o pedido de cancelamento para ser enviado para a SEFAZ. Aguarde...", TotalServicoCancelarNFe)

                'Assinar o XML da NF-e.
                If Me.AssinarDocumentoXML(Me.ServicoEmExecucao) = False Then
                    Return False
                End If

                Me.NFeEventos.onExecutarAcao("Validando o pedido de cancelamento da NF-e com o schema da SEFAZ. Verificando se é possível enviar o pedido. Aguarde...", TotalServicoCancelarNFe)

                'Validar o pedido de cancelamento
                If (Me.ValidarXMLEnvioLoteComSchema(Me.ServicosInfo.ServicoCancelamentoNFe.DocumentoXMLEnvio.OuterXml, GravarArquivos, "Cancelar") = False) Then
                    Return False
                End If

                Return True
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Prepara a execução dos serviços de consulta do lote de NF-e. Antes da execução
        ''' das outras funções de serviço da SEFAZ, deve ser executado essa ação para
        ''' preparar os serviços que será executado e buscar os dados dos documentos que
        ''' será enviado para a SEFAZ.
        ''' </summary>
        ''' <param name="Num_nfle">Número do lote de NF-e que será executado o serviço
        ''' de consulta na SEFAZ.</param>
        ''' <param name="GravarArquivos">Define se o sistema pode gravar os arquivos de XML 
        ''' durante a execução da função</param>
        ''' <returns>Retorna se o processo de consulta do lote de NF-e foi gerado com
        ''' sucesso ou não. Se retornar falso, alguma informação ou documento do lote está
        ''' inconsistente. É necessário pegar as mensagens de pendências no objeto de
        ''' mensagens e realizar as devidas correções para serem executadas.</returns>
        Public Overridable Function ServicoConsultarLoteNFePreparar(ByVal Num_nfle As Integer,
                                                                    ByVal GravarArquivos As Boolean) As Boolean Implements INFeServicos.ServicoConsultarLoteNFePreparar
            Try
                Dim oGerenciadora As New GerNotaFiscal
                Dim oRS As UAUADODB.Recordset

                Me.NFeEventos.onExecutarAcao("Buscando as informações do lote de NF-e para a consulta.", TotalServicoConsultaLote)

                Me.ServicoEmExecucao = ServicosNFe.ConsultarReciboLote

                'Verifica as informações do lote de nota fiscal
                oRS = oGerenciadora.ConsultarLoteNFe(Num_nfle)

                'Caso não tenha localizado nenhum lote, exibir mensagem de erro.
                If oRS.EOF Then
                    Me.MensagensInfo.MensagensAdd("Não foi localizado o lote que deseja consultar")
                    Return False
                End If

                Me.NFeEventos.onExecutarAcao("Verificando as informações do lote para a pesquisa.", TotalServicoConsultaLote)

                ' An empty receipt means the batch was never accepted for queued processing. There
                ' is nothing to query.
                If (Utilitarios.NFUtilitarios.ParaString(oRS.Fields("NumRecibo_nfle").Value) = "") Then
                    Me.MensagensInfo.MensagensAdd("O lote informado não possuí número de recibo e não pode ser consultado.")
                    Return False
                End If

                'Carrgeas informações de mensagem do serviço.
                Me.MensagensInfo.CriarMensagensObservacao(ServicosNFe.ConsultarReciboLote, Me.EmpresaEscrituracao, Num_nfle)

                'Carregar as informações do serviço
                Me.ServicosInfo = ServicosNFeInfo.CriarServicoConsultaReciboLote(oRS, Me.VersaoServicoConsultarLote, Me.EmHomologacao, Me.NomeNameSpaceTransmissao, GravarArquivos)

                Me.NFeEventos.onExecutarAcao("Validando o lote com o schema da SEFAZ. Verificando se é possível realizar a consulta do lote. Aguarde...", TotalServicoConsultaLote)

                'Validar o pedido de consulta do lote
                If (Me.ValidarXMLEnvioLoteComSchema(Me.ServicosInfo.ServicoConsultaReciboLote.DocumentoXMLEnvio.OuterXml, GravarArquivos, "ReciboLote") = False) Then
                    Return False
                End If

                Return True
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Recebe as informações de consulta do lote de NF-e na SEFAZ e grava as informações
        ''' de retorno do sefaz para cada lote e respectivas NF-e das notas fiscais do lote.
        ''' </summary>
        ''' <returns>Retorna se o processamento das informações de retorno do serviço
        ''' da SEFAZ foram executadas com sucesso. Se retornar falso, houver problema
        ''' com o retorno, deve ser verificado as pendências na SEFAZ.</returns>
        Public Overridable Function ServicoConsultarLoteNFeReceber() As Boolean Implements INFeServicos.ServicoConsultarLoteNFeReceber
            ' The batch row and its notes are identified by the Num_Nfle of the request held in
            ' ServicosInfo, not by anything in the reply.
            Dim oGerenciadora As GerNotaFiscal = New GerNotaFiscal()
            Dim retornoSefaz As Boolean = False

            Try
                Me.NFeEventos.onExecutarAcao("Gravando as informações de retorno da SEFAZ. Aguarde...", TotalServicoConsultaLote)

                'Verificar se existe alguma mensagem de retorno da sefaz.
                If Me.ServicosInfo.ServicoConsultaReciboLote.ConsultaLoteRetorno.xMotivoSpecified Then
                    Me.MensagensInfo.AddMensagemLote("A SEFAZ retornou a seguinte mensagem: " & Me.ServicosInfo.ServicoConsultaReciboLote.ConsultaLoteRetorno.cStat & " - " & Me.ServicosInfo.ServicoConsultaReciboLote.ConsultaLoteRetorno.xMotivo)
                    retornoSefaz = True
                End If

                'Verificar se existe alguma outra mensagem da sefaz.
                If Me.ServicosInfo.ServicoConsultaReciboLote.ConsultaLoteRetorno.xMsgSpecified Then
                    Me.MensagensInfo.AddMensagemLote("A SEFAZ retornou o seguinte complemento: " & Me.ServicosInfo.ServicoConsultaReciboLote.ConsultaLoteRetorno.xMsg)
                    retornoSefaz = True
                End If

                'Verificar se possui a matiz de número de NF-e.
                If Me.ServicosInfo.ServicoConsultaReciboLote.ConsultaLoteRetorno.protNFe.Count > 0 AndAlso _
                   Me.ServicosInfo.ServicoConsultaReciboLote.ConsultaLoteRetorno.cStat = 104 Then

                    For Each protNFe As TProtNFe In Me.ServicosInfo.ServicoConsultaReciboLote.ConsultaLoteRetorno.protNFe
                        ' guardando protocolos
                        Me.AtualizarInformacoesNFe(protNFe.infProt.chNFe, Nothing, protNFe, , Me.MensagensInfo.MontaMensagemLote)
                    Next

                    'Excluir o lote caso foi rejeitado ou ocorreu algum erro.
                ElseIf (NumerosStatusAceitos(Me.ServicosInfo.ServicoConsultaReciboLote.ConsultaLoteRetorno.cStat) = False) Then
                    retornoSefaz = False
                    Call oGerenciadora.ExcluirLoteNFe(Me.ServicosInfo.ServicoConsultaReciboLote.ConsultaLoteEnvio.Num_Nfle)
                    Me.MensagensInfo.MensagensAdd(Me.MensagensInfo.MontaMensagemLote)
                End If

                If (retornoSefaz = True) Then
                    Call oGerenciadora.AtualizarObservacaoServicoLoteNfe(Me.ServicosInfo.ServicoConsultaReciboLote.ConsultaLoteEnvio.Num_Nfle, Me.MensagensInfo.MontaMensagemLote)
                End If

                ' The result comes from the pending messages, not from retornoSefaz. A batch can
                ' have its observation written and still return False.
                If Me.MensagensInfo.ExistePendencias Then
                    Return False
                Else
                    Return True
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Recebe as informações de envio do lote de NF-e. Vai gravar todas as informações
        ''' do retorno da SEFAZ. Vai atualizar as informações para o lote e também as 
        ''' informações da NF-e. Vai gravar a mensagem de retorno da SEFAZ para todas as 
        ''' NF-e(s) no momento da transmissão.
        ''' </summary>
        ''' <returns>Retorna se a atualização das informações do lote foram gravadas com
        ''' sucesso. Se retornar falso houve problema na gravação da ação.</returns>
        Public Overridable Function ServicoLoteNFeReceber() As Boolean Implements INFeServicos.ServicoLoteNFeReceber
            ' The transmission info is read before the Try, so a missing ServicosInfo throws
            ' straight to the caller.
            Dim oGerenciadora As New GerNotaFiscal

            Dim lote = Me.ServicosInfo.ServicoTransmissaoLote

            Try
                Me.NFeEventos.onExecutarAcao("Gravando as informações de retorno do envio de lote de NF-e. Aguarde...", TotalServicoEnvioLote)

                ' Verifica se o retorno eh de lote com protocolo
                If (Me.LoteComProtocolo(lote)) Then

                    ProcessarLoteComProtocolo(lote, oGerenciadora)

                Else

                    ' Verifica se o retorno eh de lote com recibo
                    If LoteComRecibo(lote) Then

                        ProcessarLoteComRecibo(lote, oGerenciadora)

                    Else

                        ' Only this path can return False. The protocol and receipt paths always
                        ' fall through to True, and any note-level failure they meet is left in
                        ' MensagensInfo.
                        Return ProcessarLoteNaoRecebido(lote, oGerenciadora)

                    End If

                End If

                Return True

            Catch ex As Exception
                Throw
            End Try
        End Function

        Private Function LoteComProtocolo(lote As LoteNFeInfo) As Boolean

            ' Only a batch of exactly one NF-e can come back with its protocol in the send reply
            ' itself (status 104). Any other size is left for LoteComRecibo or the not-received
            ' path.
            Return lote.EnvioLote.NFes.Count = 1 AndAlso lote.RetornoLote.protNFeSpecified AndAlso lote.RetornoLote.cStat = 104

        End Function

        Private Function LoteComRecibo(lote As LoteNFeInfo) As Boolean

            ' A receipt (status 103) means the batch is still queued. The receipt number stored
            ' from here is what ServicoConsultarLoteNFePreparar requires before a later query can
            ' run.
            Return lote.RetornoLote.infRecSpecified AndAlso lote.RetornoLote.cStat = 103

        End Function

        Private Sub ProcessarLoteComProtocolo(lote As LoteNFeInfo, oGerenciadora As GerNotaFiscal)

            If (lote.RetornoLote.protNFe.infProt.nProtSpecified) Then
                Me.MensagensInfo.AddMensagemLote("Número do protocolo de recebimento: " & lote.RetornoLote.protNFe.infProt.nProt)
            End If

            Me.MensagensInfo.AddMensagemLote("Mensagens do lote: " & lote.RetornoLote.cStat & " - " & lote.RetornoLote.xMotivo)

            ' The protocol path stores an empty receipt, because the note is already settled and
            ' no later batch query is needed.
            oGerenciadora.AlterarNotaFiscalLoteNFe(lote.EnvioLote.Num_nfle, _
                                                   lote.RetornoLote.dhRecbto, _
                                                   "", _
                                                   Me.UsuarioUAU)

            ' Messages are stored per company and cNF, and MontaMensagemLotePorNota reads them
            ' back with the same pair for each note.
            For Each notaFiscal As NFeInfo In lote.ListaNFe

                Me.MensagensInfo.AddMensagemLote(notaFiscal.NFe.Empresa_nf, _
                                                 notaFiscal.NFe.infNFe.ide.cNF, _
                                                 "Nota Fiscal enviada para a SEFAZ no lote " & lote.EnvioLote.NumLote_nfle)

                Me.MensagensInfo.AddMensagemLote(notaFiscal.NFe.Empresa_nf, _
                                                 notaFiscal.NFe.infNFe.ide.cNF, _
                                                 "Data de transmissão do lote: " & lote.RetornoLote.dhRecbto.ToString("dd/MM/yyyy HH:mm"))

                ' Atualiza NF-e com as informações do lote e protocolo de aprovação
                Call Me.AtualizarInformacoesNFe(Utilitarios.NFUtilitarios.SomenteNumeros(notaFiscal.NFe.infNFe.Id), _
                                                notaFiscal, _
                                                lote.RetornoLote.protNFe, _
                                                , _
                                                Me.MensagensInfo.MontaMensagemLotePorNota(notaFiscal.NFe.Empresa_nf, _
                                                                                          notaFiscal.NFe.infNFe.ide.cNF))

            Next

            ' The batch observation is written after the loop. Note-level failures inside
            ' AtualizarInformacoesNFe do not stop it.
            Call oGerenciadora.AtualizarObservacaoServicoLoteNfe(lote.EnvioLote.Num_nfle, Me.MensagensInfo.MontaMensagemLote)

        End Sub

        Private Sub ProcessarLoteComRecibo(lote As LoteNFeInfo, oGerenciadora As GerNotaFiscal)

            Me.MensagensInfo.AddMensagemLote("Número do recibo do lote: " & lote.RetornoLote.infRec.nRec)
            Me.MensagensInfo.AddMensagemLote("Mensagens do lote: " & lote.RetornoLote.cStat & " - " & lote.RetornoLote.xMotivo)

            ' The receipt number stored here is the value later checked for emptiness before a
            ' batch query is allowed.
            oGerenciadora.AlterarNotaFiscalLoteNFe(lote.EnvioLote.Num_nfle, lote.RetornoLote.dhRecbto, lote.RetornoLote.infRec.nRec, Me.UsuarioUAU)

            For Each notaFiscal As NFeInfo In lote.ListaNFe

                Me.MensagensInfo.AddMensagemLote(notaFiscal.NFe.Empresa_nf, _
                                                 notaFiscal.NFe.infNFe.ide.cNF, _
                                                 "Nota Fiscal enviada para a SEFAZ no lote " & lote.EnvioLote.NumLote_nfle)

                Me.MensagensInfo.AddMensagemLote(notaFiscal.NFe.Empresa_nf, _
                                                 notaFiscal.NFe.infNFe.ide.cNF, _
                                                 "Data de transmissão do lote: " & lote.RetornoLote.dhRecbto.ToString("dd/MM/yyyy HH:mm"))

                Me.MensagensInfo.AddMensagemLote(notaFiscal.NFe.Empresa_nf, _
                                                 notaFiscal.NFe.infNFe.ide.cNF, _
                                                 "Número do recibo: " & lote.RetornoLote.infRec.nRec)

                ' No protocol is passed on the receipt path. The note only gets its signed XML and
                ' situation 1 here, and approval comes later from the batch query.
                Call Me.AtualizarInformacoesNFe(Utilitarios.NFUtilitarios.SomenteNumeros(notaFiscal.NFe.infNFe.Id), _
                                                notaFiscal, , , _
                                                Me.MensagensInfo.MontaMensagemLotePorNota(notaFiscal.NFe.Empresa_nf, _
                                                                                          notaFiscal.NFe.infNFe.ide.cNF))

            Next

            Call oGerenciadora.AtualizarObservacaoServicoLoteNfe(lote.EnvioLote.Num_nfle, Me.MensagensInfo.MontaMensagemLote)

        End Sub

        Private Function ProcessarLoteNaoRecebido(lote As LoteNFeInfo, oGerenciadora As GerNotaFiscal) As Boolean

            ' A reply without a reason still leaves a line, so the observation is never empty.
            If lote.RetornoLote.xMotivoSpecified Then
                Me.MensagensInfo.AddMensagemLote("Mensagens da SEFAZ: " & lote.RetornoLote.cStat & " - " & lote.RetornoLote.xMotivo)
            Else
                Me.MensagensInfo.AddMensagemLote("Mensagens da SEFAZ: Não foi retornado nenhuma mensagem.")
            End If

            ' A zero batch number means there is no batch row to hold the observation. The
            ' messages then go to the pending list instead, and False is returned.
            If Utilitarios.NFUtilitarios.ParaInteiro(lote.EnvioLote.Num_nfle) <> 0 Then
                Call oGerenciadora.AtualizarObservacaoServicoLoteNfe(lote.EnvioLote.Num_nfle, Me.MensagensInfo.MontaMensagemLote)
                Return True
            Else
                Me.MensagensInfo.MensagensAdd(Me.MensagensInfo.MontaMensagemLote)
                Return False
            End If

        End Function

        ''' <summary>
        ''' Grava as informações dos documentos das notas fiscais eletrônicas, arquivo de
        ''' consulta de retorno da SEFAZ, de cancelamento, sequência de evento, mensagem da
        ''' SEFAZ e status da NF-e aprovado, denegado, cancelado, inutilizado ou em digitação.
        ''' </summary>
        ''' <param name="ChaveNFe">Chave de acesso da NF-e.</param>
        ''' <param name="NFeLote">Informação da NF-e que está sendo atualizado. Pode ser nulo
        ''' para alguns casos.</param>
        ''' <param name="NFeRecebimento">Informações do retorno de consulta da NF-e na sefaz.</param>
        ''' <param name="NFeCancelamentov2001">Informações de retorno do pedido de cancelamento da
        ''' NF-e na SEFAZ para a versão 2.00. Se diferente de nulo, esse valor é selecionado.</param>
        ''' <param name="MensagemObservacao">Mensagem da sefaz</param>
        ''' <param name="NFeMensagem">Informações de mensagem de retorno da SEFAZ. Caso cStat não seja
        ''' um dos códigos aceitos, a NF-e é excluída do lote e sua situação é atualizada com 2.</param>
        ''' <param name="NFeCancelamento201">Informações do retorno de cancelamento de cada nota fiscal cancelada na sefaz
        ''' da consulta do lote, da versão 2.01 em diante.</param>
        ''' <returns>Retorna se as informações da NF-e foi atualizada com sucesso ou não. Se
        ''' retornar falso, houve algum problema na atualização dos dados.</returns>
        Protected Overridable Function AtualizarInformacoesNFe(ByVal ChaveNFe As String, Optional ByVal NFeLote As NFeInfo = Nothing, Optional ByVal NFeRecebimento As TProtNFe = Nothing, Optional ByVal NFeCancelamentov2001 As TRetCancNFe_v200107 = Nothing, Optional ByVal MensagemObservacao As String = "", Optional ByVal NFeMensagem As TRetConsSitNFe = Nothing, Optional ByVal NFeCancelamento201 As TRetCancNFe = Nothing) As Boolean
            Dim NFeCancelamentoValor As TRetCancNFe_v200107InfCanc = Nothing

            ' Tratamento para adaptação do objeto de cancelamento com sequências de eventos.
            Try
                ' The newer cancellation reply is copied field by field into the older shape, so
                ' everything below reads one type. When both replies are passed and the newer one
                ' has infCanc, the newer one wins and the older one is ignored.
                If NFeCancelamento201 IsNot Nothing AndAlso NFeCancelamento201.infCancSpecified Then
                    NFeCancelamentoValor = New TRetCancNFe_v200107InfCanc
                    NFeCancelamentoValor.chNFe = NFeCancelamento201.infCanc.chNFe
                    NFeCancelamentoValor.chNFeSpecified = NFeCancelamento201.infCanc.chNFeSpecified
                    NFeCancelamentoValor.cStat = NFeCancelamento201.infCanc.cStat
                    NFeCancelamentoValor.cStatSpecified = NFeCancelamento201.infCanc.cStatSpecified
                    NFeCancelamentoValor.cUF = NFeCancelamento201.infCanc.cUF
                    NFeCancelamentoValor.cUFSpecified = NFeCancelamento201.infCanc.cUFSpecified
                    NFeCancelamentoValor.dhRecbto = NFeCancelamento201.infCanc.dhRecbto
                    NFeCancelamentoValor.dhRecbtoSpecified = NFeCancelamento201.infCanc.dhRecbtoSpecified
                    NFeCancelamentoValor.Id = NFeCancelamento201.infCanc.Id
                    NFeCancelamentoValor.IdSpecified = NFeCancelamento201.infCanc.IdSpecified
                    NFeCancelamentoValor.nProt = NFeCancelamento201.infCanc.nProt
                    NFeCancelamentoValor.nProtSpecified = NFeCancelamento201.infCanc.nProtSpecified
                    NFeCancelamentoValor.tpAmb = NFeCancelamento201.infCanc.tpAmb
                    NFeCancelamentoValor.tpAmbSpecified = NFeCancelamento201.infCanc.tpAmbSpecified
                    NFeCancelamentoValor.verAplic = NFeCancelamento201.infCanc.verAplic
                    NFeCancelamentoValor.verAplicSpecified = NFeCancelamento201.infCanc.verAplicSpecified
                    NFeCancelamentoValor.xMotivo = NFeCancelamento201.infCanc.xMotivo
                    NFeCancelamentoValor.xMotivoSpecified = NFeCancelamento201.infCanc.xMotivoSpecified
                    NFeCancelamentoValor.ArquivoCancelamento = NFeCancelamento201.infCanc.ArquivoCancelamento
                    NFeCancelamentoValor.MotivoUsuario = NFeCancelamento201.infCanc.MotivoUsuario
                ElseIf NFeCancelamentov2001 IsNot Nothing AndAlso NFeCancelamentov2001.infCancSpecified Then
                    ' The older reply is used as it is, with no copy. Callers that pass neither
                    ' reply, or a reply without infCanc, leave NFeCancelamentoValor as Nothing,
                    ' and the cancellation branch below is skipped.
                    NFeCancelamentoValor = NFeCancelamentov2001.infCanc
                End If
            Catch ex As Exception
                Throw
            End Try

            ' The sequence starts as a placeholder and is read from the note only inside the
            ' cancellation branch.
            Dim NumSeqCancelamentoNFe As Object = New Object()
            Dim oNotasFiscais As UAUADODB.Recordset = Nothing
            Dim mesangemObservacao As New StringBuilder()
            Dim tm As TransactionMgr = Nothing

            Try
                Dim oGerenNota As New GerNotaFiscal

                If (String.IsNullOrEmpty(ChaveNFe)) Then
                    Me.MensagensInfo.MensagensAdd("Não foi informado a chave de acesso da NF-e, não é possível atualizar as informações da NF-e.")
                    Return False
                End If

                oNotasFiscais = oGerenNota.ConsultarNotaFiscalPorChaveNFe(Me.EmpresaEscrituracao, ChaveNFe)

                ' Exactly one stored note must match the key. No match is reported as "not found"
                ' and more than one as a duplicate. Both cases list what the authority sent, write
                ' nothing to the database and return False.
                If (oNotasFiscais Is Nothing OrElse oNotasFiscais.RecordCount <> 1) Then
                    If (oNotasFiscais Is Nothing OrElse oNotasFiscais.EOF) Then
                        Me.MensagensInfo.MensagensAdd("Não foi localizado no sistema a NF-e que está na base de dados da SEFAZ com as seguintes informações:")
                    Else
                        Me.MensagensInfo.MensagensAdd("Foi localizado uma NF-e em duplicidade no sistema. Faça a correção e execute novamente o serviço. Os dados da NF-e que está na SEFAZ e em duplicidade no sistema estão abaixo:")
                    End If

                    Me.MensagensInfo.MensagensAdd("Chave da NF-e: " & ChaveNFe)

                    If (NFeLote IsNot Nothing AndAlso NFeLote.NFe IsNot Nothing) Then
                        Me.MensagensInfo.MensagensAdd("Empresa da NF-e: " & NFeLote.NFe.Empresa_nf)
                        Me.MensagensInfo.MensagensAdd("Número de controle NF-e: " & NFeLote.NFe.Num_nf)
                        If NFeLote.NFe.infNFeSpecified Then
                            Me.MensagensInfo.MensagensAdd("Número da NF-e: " & NFeLote.NFe.infNFe.ide.nNF)
                        End If
                    End If

                    If (NFeRecebimento IsNot Nothing) Then
                        If (NFeRecebimento.infProtSpecified) Then
                            Me.MensagensInfo.MensagensAdd("Data de recebimento: " & NFeRecebimento.infProt.dhRecbto.ToString("dd/MM/yyyy HH:mm"))
                            Me.MensagensInfo.MensagensAdd("Número de protocolo de recebimento: " & NFeRecebimento.infProt.nProt)
                            Me.MensagensInfo.MensagensAdd("Identificador: " & Convert.ToBase64String(NFeRecebimento.infProt.digVal))
                            Me.MensagensInfo.MensagensAdd("Mensagem de recebimento: " & NFeRecebimento.infProt.cStat & " - " & NFeRecebimento.infProt.xMotivo)
                        Else
                            Me.MensagensInfo.MensagensAdd("Não foi retornado nenhuma informação da SEFAZ.")
                        End If
                    End If

                    If NFeCancelamentoValor IsNot Nothing Then
                        Me.MensagensInfo.MensagensAdd("Data de cancelamento: " & NFeCancelamentoValor.dhRecbto.ToString("dd/MM/yyyy HH:mm"))
                        Me.MensagensInfo.MensagensAdd("Número de protocolo de cancelamento: " & NFeCancelamentoValor.nProt)
                        Me.MensagensInfo.MensagensAdd("Mensagem de cancelamento: " & NFeCancelamentoValor.cStat & " - " & NFeCancelamentoValor.xMotivo)
                    End If

                    Return False
                Else
                    ' The event sequence is rejected at 255 or more before any write, which
                    ' matches the limit named in the message. A DBNull sequence passes this check
                    ' and is treated as 0 further down.
                    If (NFeCancelamentoValor IsNot Nothing AndAlso oNotasFiscais.Fields("NumSeqCancelamentoNFe_nfe").Value IsNot DBNull.Value AndAlso oNotasFiscais.Fields("NumSeqCancelamentoNFe_nfe").Value >= 255) Then
                        Me.MensagensInfo.MensagensAdd("Data de cancelamento: " & NFeCancelamentoValor.dhRecbto.ToString("dd/MM/yyyy HH:mm"))
                        Me.MensagensInfo.MensagensAdd("Número de protocolo de cancelamento: " & NFeCancelamentoValor.nProt)
                        Me.MensagensInfo.MensagensAdd("Mensagem de cancelamento: Não é possível gravar um valor superior a 255 para o número de sequência de eventos.")
                        Return False
                    End If
                End If

                ' The caller's message goes first, and the fields gathered below are appended
                ' after it.
                If Not String.IsNullOrEmpty(MensagemObservacao) Then
                    mesangemObservacao.Append(MensagemObservacao & vbNewLine)
                End If

                ' The transaction starts only after every check that can return False, so those
                ' early exits leave nothing to roll back. From here on the method either commits
                ' every write below or rolls them all back and rethrows.
                tm = tm.ThreadTransactionMgr()
                tm.BeginTransaction()

                ' The key line is always appended. The builder is therefore never empty by the
                ' end, and the observation at the bottom is written on every call that reaches
                ' this point.
                Call mesangemObservacao.AppendFormat("{0}: {1}{2}", "Chave da NF-e", ChaveNFe, vbNewLine)

                ' Atualiza arquivo XML de Envio Lote
                If (Not NFeLote Is Nothing AndAlso Me.ServicoEmExecucao = ServicosNFe.EnviarLote) Then

                    If ((Me.ServicosInfo.ServicoTransmissaoLote.RetornoLote.infRecSpecified) OrElse _
                        (Me.ServicosInfo.ServicoTransmissaoLote.EnvioLote.NFes.Count = 1 AndAlso _
                         Me.ServicosInfo.ServicoTransmissaoLote.RetornoLote.protNFeSpecified)) Then

                        ' Atualiza o arquivo XML da NF-e para quando é lote com recibo.
                        Call oGerenNota.AlterarArquivoXmlNFe(CInt(oNotasFiscais.Fields("Empresa_nfe").Value), CInt(oNotasFiscais.Fields("NumNf_nfe").Value), NFeLote.DocumentoXMLNFe.OuterXml, CType(oNotasFiscais.Fields("EntradaSaida").Value, TipoNotaFiscais))

                        ' Output and input notes are kept by different methods, so every write
                        ' below branches on EntradaSaida.
                        If (oNotasFiscais.Fields("EntradaSaida").Value = TipoNotaFiscais.Saida) Then
                            Call oGerenNota.AlterarNotaFiscalElet(CInt(oNotasFiscais.Fields("Empresa_nfe").Value), CInt(oNotasFiscais.Fields("NumNf_nfe").Value), "", "", "", 1, "", "", -1, True)
                        Else
                            Call oGerenNota.AlterarNotaFiscalEntElet(CInt(oNotasFiscais.Fields("Empresa_nfe").Value), CInt(oNotasFiscais.Fields("NumNf_nfe").Value), -1, Nothing, Nothing, Nothing, Nothing, 1, -1, True)
                        End If

                    End If

                End If

                ' Atualiza arquivo XML de Recebimento de Lote
                If (Not NFeRecebimento Is Nothing AndAlso NFeRecebimento.infProtSpecified) Then

                    If (NFeRecebimento.infProt.dhRecbtoSpecified) Then Call mesangemObservacao.AppendFormat("{0}: {1}{2}", "Data de recebimento", NFeRecebimento.infProt.dhRecbto.ToString("dd/MM/yyyy HH:mm"), vbNewLine)
                    If (NFeRecebimento.infProt.nProtSpecified) Then Call mesangemObservacao.AppendFormat("{0}: {1}{2}", "Número de protocolo de recebimento", NFeRecebimento.infProt.nProt, vbNewLine)
                    If (NFeRecebimento.infProt.digValSpecified) Then Call mesangemObservacao.AppendFormat("{0}: {1}{2}", "Identificador", Convert.ToBase64String(NFeRecebimento.infProt.digVal), vbNewLine)
                    Call mesangemObservacao.AppendFormat("{0}: {1} - {2}{3}", "Mensagem de recebimento", NFeRecebimento.infProt.cStat, NFeRecebimento.infProt.xMotivo, vbNewLine)

                    ' Update do arquivo XML quando o registro não está autorizado.
                    If (Me.RetornouSucesso(NFeRecebimento.infProt.cStat) AndAlso _
                        oNotasFiscais.Fields("Situacao_nfe").Value <> SituacaoNFe.Aprovado) Then

                        Dim xmlAprovada As String = oGerenNota.BuscarXMLNFe(CInt(oNotasFiscais.Fields("Empresa_nfe").Value), _
                                                                            CInt(oNotasFiscais.Fields("NumNf_nfe").Value), _
                                                                            CInt(oNotasFiscais.Fields("EntradaSaida").Value))

                        ' An empty stored XML is not an error here. It only adds a line to the
                        ' observation, and the situation is still updated below.
                        If Not String.IsNullOrEmpty(xmlAprovada.Trim) Then
                            Dim nfe As New NFeInfo(xmlAprovada, NFeRecebimento, Me.NomeNameSpaceTransmissao, Me.VersaoServicoLote)

                            ' Atualiza o arquivo XML da NF-e para quando é aprovado documentos.
                            Call oGerenNota.AlterarArquivoXmlNFe(CInt(oNotasFiscais.Fields("Empresa_nfe").Value), CInt(oNotasFiscais.Fields("NumNf_nfe").Value), nfe.DocumentoXMLNFeAutorizada.OuterXml, CType(oNotasFiscais.Fields("EntradaSaida").Value, TipoNotaFiscais))
                        Else
                            Call mesangemObservacao.AppendFormat("{0}: {1}{2}", "Nota fiscal eletrônica", "Não foi localizado o arquivo XML", vbNewLine)
                        End If
                    End If

                    ' Quando está em homologação não é válido
                    If (Me.EmHomologacao = True) Then

                        If (oNotasFiscais.Fields("EntradaSaida").Value = TipoNotaFiscais.Saida) Then
                            Call oGerenNota.AlterarNotasFiscais(CInt(oNotasFiscais.Fields("Empresa_nfe").Value), CInt(oNotasFiscais.Fields("NumNf_nfe").Value), "", -1, "SEM VALOR FISCAL", "-1")
                        Else
                            Call oGerenNota.AlterarNotasFiscaisEnt(CInt(oNotasFiscais.Fields("Empresa_nfe").Value), CInt(oNotasFiscais.Fields("NumNf_nfe").Value), Nothing, Nothing, "SEM VALOR FISCAL")
                        End If

                    End If

                    ' Situation 3 is written for 100 or 150 and situation 2 for any other code.
                    ' The protocol number is written only when the authority sent one.
                    If (oNotasFiscais.Fields("EntradaSaida").Value = TipoNotaFiscais.Saida) Then
                        Call oGerenNota.AlterarNotaFiscalElet(CInt(oNotasFiscais.Fields("Empresa_nfe").Value), CInt(oNotasFiscais.Fields("NumNf_nfe").Value), "", "", "", _
                                                              If(Me.RetornouSucesso(NFeRecebimento.infProt.cStat), 3, 2), _
                                                              IIf(NFeRecebimento.infProt.nProtSpecified, NFeRecebimento.infProt.nProt, ""), "", -1, True)
                    Else
                        Call oGerenNota.AlterarNotaFiscalEntElet(CInt(oNotasFiscais.Fields("Empresa_nfe").Value), CInt(oNotasFiscais.Fields("NumNf_nfe").Value), -1, Nothing, Nothing, _
                                                                 IIf(NFeRecebimento.infProt.nProtSpecified, NFeRecebimento.infProt.nProt, Nothing), Nothing, _
                                                                 If(Me.RetornouSucesso(NFeRecebimento.infProt.cStat), 3, 2), -1, True)
                    End If

                    ' A code outside the accepted list takes the note out of its batch and clears
                    ' its stored XML. It also pushes the observation into the pending messages,
                    ' and callers read that as failure through ExistePendencias. An accepted code
                    ' other than 100 or 150 keeps the note in its batch with situation 2.
                    If (NumerosStatusAceitos(NFeRecebimento.infProt.cStat) = False) Then

                        Call oGerenNota.AdicionarExcluirNotaFicalNoLoteDeNFe(CInt(oNotasFiscais.Fields("Empresa_nfe").Value), CInt(oNotasFiscais.Fields("NumNf_nfe").Value), -1, CInt(oNotasFiscais.Fields("EntradaSaida").Value), True)
                        Call oGerenNota.AlterarArquivoXmlNFe(CInt(oNotasFiscais.Fields("Empresa_nfe").Value), CInt(oNotasFiscais.Fields("NumNf_nfe").Value), "", CInt(oNotasFiscais.Fields("EntradaSaida").Value))

                        Call Me.MensagensInfo.MensagensAdd(mesangemObservacao.ToString)
                    Else
                        Call oGerenNota.AtualizaNotasFiscaisAprovadas(CShort(oNotasFiscais.Fields("Empresa_nfe").Value), DateTime.Now, 1)
                    End If

                End If

                ' Atualiza arquivo XML de Cancelamento de NF-e e gravação da sequência de evento quando tem cancelamento.
                If NFeCancelamentoValor IsNot Nothing Then

                    If (NFeCancelamentoValor.dhRecbtoSpecified) Then Call mesangemObservacao.AppendFormat("{0}: {1}{2}", "Data de cancelamento", NFeCancelamentoValor.dhRecbto.ToString("dd/MM/yyyy HH:mm"), vbNewLine)
                    If (NFeCancelamentoValor.nProtSpecified) Then Call mesangemObservacao.AppendFormat("{0}: {1}{2}", "Número de protocolo de cancelamento", NFeCancelamentoValor.nProt, vbNewLine)
                    Call mesangemObservacao.AppendFormat("{0}: {1} - {2}{3}", "Mensagem de cancelamento", NFeCancelamentoValor.cStat, NFeCancelamentoValor.xMotivo, vbNewLine)

                    ' The note's electronic data is written only when the reply carries a protocol
                    ' number. A reply without one still reaches the sequence update below.
                    If (NFeCancelamentoValor.nProtSpecified) Then
                        If (oNotasFiscais.Fields("EntradaSaida").Value = TipoNotaFiscais.Saida) Then
                            Call oGerenNota.AlterarNotaFiscalElet(CInt(oNotasFiscais.Fields("Empresa_nfe").Value), CInt(oNotasFiscais.Fields("NumNf_nfe").Value), "", NFeCancelamentoValor.xMotivo, "", CInt(IIf(NFeCancelamentoValor.cStat = 135 Or NFeCancelamentoValor.cStat = 136, SituacaoNFe.Aprovado, -1)), "", NFeCancelamentoValor.nProt, -1, True)
                        Else
                            Call oGerenNota.AlterarNotaFiscalEntElet(CInt(oNotasFiscais.Fields("Empresa_nfe").Value), CInt(oNotasFiscais.Fields("NumNf_nfe").Value), -1, Nothing, NFeCancelamentoValor.xMotivo, Nothing, IIf(NFeCancelamentoValor.nProtSpecified, NFeCancelamentoValor.nProt, Nothing), CInt(IIf(NFeCancelamentoValor.cStat = 135 Or NFeCancelamentoValor.cStat = 136, SituacaoNFe.Aprovado, -1)), -1, True)
                        End If
                    End If

                    ' Only codes 135 and 136 store the cancellation XML and change Status_nf. The
                    ' inner check skips notes that already hold the value written below (1 for
                    ' output notes, 2 for input notes), so running the query again does not
                    ' rewrite them.
                    If NFeCancelamentoValor.cStat = 135 OrElse NFeCancelamentoValor.cStat = 136 Then

                        If ((oNotasFiscais.Fields("Status_nf").Value <> 1 AndAlso oNotasFiscais.Fields("EntradaSaida").Value = TipoNotaFiscais.Saida) OrElse _
                            (oNotasFiscais.Fields("Status_nf").Value <> 2 AndAlso oNotasFiscais.Fields("EntradaSaida").Value = TipoNotaFiscais.Entrada)) Then

                            ' Atualiza o arquivo XML de cancelamento da NF-e.
                            Call oGerenNota.AlterarArquivoXmlCancelamentoNFe(CInt(oNotasFiscais.Fields("Empresa_nfe").Value), CInt(oNotasFiscais.Fields("NumNf_nfe").Value), NFeCancelamentoValor.ArquivoCancelamento.OuterXml, CType(oNotasFiscais.Fields("EntradaSaida").Value, TipoNotaFiscais))

                            If (oNotasFiscais.Fields("EntradaSaida").Value = TipoNotaFiscais.Saida) Then
                                Call oGerenNota.AlterarNotasFiscais(CInt(oNotasFiscais.Fields("Empresa_nfe").Value), CInt(oNotasFiscais.Fields("NumNf_nfe").Value), "", 1, "", "-1")
                            Else
                                Call oGerenNota.AlterarNotasFiscaisEnt(CInt(oNotasFiscais.Fields("Empresa_nfe").Value), CInt(oNotasFiscais.Fields("NumNf_nfe").Value), Nothing, Nothing, Nothing, 2)
                            End If

                        End If

                    End If

                    ' The sequence is written for every cancellation reply, whatever its code.
                    ' DBNull becomes 0 so CInt does not fail.
                    NumSeqCancelamentoNFe = oNotasFiscais.Fields("NumSeqCancelamentoNFe_nfe").Value

                    If (NumSeqCancelamentoNFe Is DBNull.Value) Then
                        NumSeqCancelamentoNFe = 0
                    End If

                    If (oNotasFiscais.Fields("EntradaSaida").Value = TipoNotaFiscais.Saida) Then
                        Call oGerenNota.AlterarNotaFiscalElet(CInt(oNotasFiscais.Fields("Empresa_nfe").Value), CInt(oNotasFiscais.Fields("NumNf_nfe").Value), "", "", "", -1, "", "", CInt(NumSeqCancelamentoNFe), Me.UsaSequenciaEvento)
                    Else
                        Call oGerenNota.AlterarNotaFiscalEntElet(CInt(oNotasFiscais.Fields("Empresa_nfe").Value), CInt(oNotasFiscais.Fields("NumNf_nfe").Value), -1, Nothing, Nothing, Nothing, Nothing, -1, CInt(NumSeqCancelamentoNFe), Me.UsaSequenciaEvento)
                    End If

                End If

                ' This applies only to consultation replies. A code outside the accepted list
                ' reverts the note to situation 2, takes it out of its batch and clears its XML,
                ' the same as a rejected protocol above.
                If (Not NFeMensagem Is Nothing AndAlso NFeMensagem.cStatSpecified AndAlso NumerosStatusAceitos(NFeMensagem.cStat) = False) Then

                    If (oNotasFiscais.Fields("EntradaSaida").Value = TipoNotaFiscais.Saida) Then
                        Call oGerenNota.AlterarNotaFiscalElet(CInt(oNotasFiscais.Fields("Empresa_nfe").Value), CInt(oNotasFiscais.Fields("NumNf_nfe").Value), "", "", "", 2, "", "", -1, True)
                    Else
                        Call oGerenNota.AlterarNotaFiscalEntElet(CInt(oNotasFiscais.Fields("Empresa_nfe").Value), CInt(oNotasFiscais.Fields("NumNf_nfe").Value), -1, Nothing, Nothing, Nothing, Nothing, 2, -1, True)
                    End If

                    Call oGerenNota.AdicionarExcluirNotaFicalNoLoteDeNFe(CInt(oNotasFiscais.Fields("Empresa_nfe").Value), CInt(oNotasFiscais.Fields("NumNf_nfe").Value), -1, CInt(oNotasFiscais.Fields("EntradaSaida").Value), True)
                    Call oGerenNota.AlterarArquivoXmlNFe(CInt(oNotasFiscais.Fields("Empresa_nfe").Value), CInt(oNotasFiscais.Fields("NumNf_nfe").Value), "", CInt(oNotasFiscais.Fields("EntradaSaida").Value))

                    Call mesangemObservacao.AppendFormat("Mensagem de recebimento: {0} - {1} {2}", NFeMensagem.cStat, NFeMensagem.xMotivo, vbNewLine)
                    Call Me.MensagensInfo.MensagensAdd(mesangemObservacao.ToString)

                End If

                ' Because the key line is always present, this test always passes, and the
                ' observation is always replaced.
                If (String.IsNullOrEmpty(mesangemObservacao.ToString) = False) Then
                    Call oGerenNota.AtualizarObservacaoServicoNfe(CInt(oNotasFiscais.Fields("Empresa_nfe").Value), CInt(oNotasFiscais.Fields("NumNf_nfe").Value), mesangemObservacao.ToString, CType(oNotasFiscais.Fields("EntradaSaida").Value, TipoNotaFiscais))
                End If

                tm.CommitTransaction()

                Return True
            Catch ex As Exception
                ' Any failure after BeginTransaction undoes every note, batch and XML write made
                ' in this call.
                If tm IsNot Nothing Then
                    tm.RollbackTransaction()
                End If
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Retorna se um número de retorno da SEFAZ é válido para armazenamento do XML
        ''' dentro do sistema.
        ''' </summary>
        ''' <param name="CodigoStatus">Código de retorno da SEFAZ que deseja verificar.</param>
        ''' <returns>Retorna se um número de retorno da SFEAZ é válido ou não.</returns>
        Protected Overridable Function NumerosStatusAceitos(ByVal CodigoStatus As String) As Boolean
            ' CodigoStatus is a string compared with integers, so Visual Basic converts it to a
            ' number. "104" and " 104" both match, while a non-numeric string throws an
            ' InvalidCastException instead of returning False.
            Dim NumerosAceitos As Int32() = {100, 101, 103, 104, 105, 107, 108, 109, 223, 150}

            For Each Numer As Integer In NumerosAceitos
                If Numer = CodigoStatus Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' Efetuar a assinatura digital para o pedido de envio do documento XML para a
        ''' SEFAZ.
        ''' </summary>
        ''' <param name="Servico">Serviço que será utilizado para o documento que será assinado 
        ''' digitalmente. Esse serviço é pertinente com a execução da ação na SEFAZ.</param>
        ''' <returns>Retorna se o pedido da assinatura digital foi assinado com sucesso. Se
        ''' retornar falso ocorreu algum problema ao assinar o documento.</returns>
        Protected Overridable Function AssinarDocumentoXML(ByVal Servico As ServicosNFe) As Boolean
            Try
                Dim AssinarXML As New Comp.Utilitarios.Web.XML.XMLAssinador()
                Dim DocumentoXML As XmlDocument

                Select Case Servico
                    Case ServicosNFe.EnviarLote
                        ' Only batch sends and cancellations are signed here. Any other service
                        ' returns True without touching the certificate.
                        If (Me.PreparaCertificadoDigital() = False) Then
                            Return False
                        End If
                        For i As Integer = 0 To Me.ServicosInfo.ServicoTransmissaoLote.ListaNFe.Count - 1
                            ' Each NF-e goes through the state-specific ValidarDocumentoXML before
                            ' signing. The signed result is stored back at the same index.
                            DocumentoXML = Me.ValidarDocumentoXML(Me.ServicosInfo.ServicoTransmissaoLote(i).DocumentoXMLNFe, Servico)
                            If DocumentoXML Is Nothing Then
                                Return False
                            End If
                            Call ServicosSefaz.AssinarDocumentoXML(Servico, DocumentoXML, Me.CertificadoDigital)
                            Me.ServicosInfo.ServicoTransmissaoLote(i).DocumentoXMLNFe = DocumentoXML
                        Next
                    Case ServicosNFe.CancelarNFe
                        If (Me.PreparaCertificadoDigital() = False) Then
                            Return False
                        End If
                        DocumentoXML = Me.ValidarDocumentoXML(Me.ServicosInfo.ServicoCancelamentoNFe.DocumentoXMLEnvio, Servico)
                        If DocumentoXML Is Nothing Then
                            Return False
                        End If
                        Call ServicosSefaz.AssinarDocumentoXML(Servico, DocumentoXML, Me.CertificadoDigital)
                        Me.ServicosInfo.ServicoCancelamentoNFe.DocumentoXMLEnvio = DocumentoXML
                End Select

                Return True
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Realiza a leitura do XML contra o XSD da versão que está sendo atualizada.
        ''' </summary>
        ''' <param name="ArquivoXML">Valor do arquivo que é transmitido para a SEFAZ.</param>
        ''' <returns>Retorna se o arquivo de envio foi validado com sucesso ou não.</returns>
        Protected Overridable Function ValidarXMLEnvioLoteComSchema(ByVal ArquivoXML As String, ByVal GravarArquivos As Boolean, Optional ByVal NomeArquivoGravarArquivos As String = "") As Boolean
            Try

                ' Saving the XML opens a dialog, so GravarArquivos = True requires an interactive
                ' session. The suggested name is the prefix, then the time as ddMMyyyyHHmm, then
                ' "_envio.xml".
                If (GravarArquivos = True) Then
                    ' Salva o arquivo XML para o controle dos arquivos de envio e recebimento da
                    ' nota electronica.
                    Dim oArquivo As New WUI.CaixaDeDialogo.CaixaDeDialogo()

                    oArquivo.TipoArquivo = "Arquivo xml|*.xml"
                    oArquivo.MultiSelect = False
                    oArquivo.TituloDialogo = "Salvar o arquivo xml de envio."
                    oArquivo.NomeArquivo = String.Format("{0}{1}_envio.xml", _
                                                         NomeArquivoGravarArquivos,
                                                         Now.ToString("ddMMyyyyHHmm"))

                    If oArquivo.SelecionarSalvarArquivo Then
                        Call oArquivo.SalvarArquivo(oArquivo.ArquivosSalvos(0), ArquivoXML, "UTF8")
                    End If
                End If

                Dim ValidarXML As New Comp.Utilitarios.Web.XML.XMLValidador()

                Dim MensagemValidacao As New StringBuilder()

                ' The schema files and namespaces are matched by position. Both come from
                ' ServicoEmExecucao, so it must be set before this call.
                If (ServicosSefaz.ValidarXMLComSchema(ArquivoXML, Me.ArquivosNameSpace, Me.NomeNameSpace, MensagemValidacao) = True) Then
                    Return True
                End If

                Call Me.MensagensInfo.MensagensAdd(MensagemValidacao.ToString)

                Return False
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Prepara o certificado digital para anexar os arquivos.
        ''' </summary>
        Public Overridable Function PreparaCertificadoDigital() As Boolean
            Dim objCertificado As New X509Certificados

            Try
                ' A certificate that is loaded but no longer connected falls through to the next
                ' test and returns False. A connected name with no certificate yet is loaded
                ' below.
                If (Not Me.CertificadoDigital Is Nothing AndAlso objCertificado.CertificadoDigitalConectado(Me.NomeCertificadoDigital)) Then
                    Return True
                ElseIf (String.IsNullOrEmpty(Me.NomeCertificadoDigital) OrElse Not objCertificado.CertificadoDigitalConectado(Me.NomeCertificadoDigital)) Then
                    Return False
                End If

                If (Me.CertificadoDigital Is Nothing) Then
                    Me.CertificadoDigital = objCertificado.CertificadoDigital(Me.NomeCertificadoDigital)

                    ' The PIN step runs only for version 3 certificates when a PIN was given.
                    ' Without a PIN, the certificate is used as loaded.
                    If (objCertificado.CertificadoDigitalVersao(Me.CertificadoDigital) = 3 And String.IsNullOrEmpty(Me.NumeroPINCertificadoDigital) = False) Then
                        Call objCertificado.InicializarCertificadoV3(Me.NumeroPINCertificadoDigital, Me.CertificadoDigital)
                    End If
                End If
            Catch ex As Exception
                Throw
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Retorna o Endereço Name Space que será utilizado pelo XML que irá ser transmitido a SEFAZ.
        ''' Informar cada Endereço conforme arquivo informado na função ValidarXMLEnvioLoteComSchema()
        ''' </summary>
        Public Overridable Function NomeNameSpace() As String()
            ' Each array must have the same length and order as the one ArquivosNameSpace returns
            ' for the same service (7, 5, 6 and 5 entries). The xmldsig namespace pairs with the
            ' xmldsig schema in first place.
            Select Case ServicoEmExecucao
                Case ServicosNFe.EnviarLote, ServicosNFe.ConsultarReciboLote
                    Return {"http://www.w3.org/2000/09/xmldsig#",
                            "http://www.portalfiscal.inf.br/nfe",
                            "http://www.portalfiscal.inf.br/nfe",
                            "http://www.portalfiscal.inf.br/nfe",
                            "http://www.portalfiscal.inf.br/nfe",
                            "http://www.portalfiscal.inf.br/nfe",
                            "http://www.portalfiscal.inf.br/nfe"}
                Case ServicosNFe.ConsultarNFe
                    Return {"http://www.w3.org/2000/09/xmldsig#",
                            "http://www.portalfiscal.inf.br/nfe",
                            "http://www.portalfiscal.inf.br/nfe",
                            "http://www.portalfiscal.inf.br/nfe",
                            "http://www.portalfiscal.inf.br/nfe"}
                Case ServicosNFe.CancelarNFe
                    Return {"http://www.w3.org/2000/09/xmldsig#",
                            "http://www.portalfiscal.inf.br/nfe",
                            "http://www.portalfiscal.inf.br/nfe",
                            "http://www.portalfiscal.inf.br/nfe",
                            "http://www.portalfiscal.inf.br/nfe",
                            "http://www.portalfiscal.inf.br/nfe"}
                Case ServicosNFe.EnviarCartaCorrecao
                    Return {"http://www.w3.org/2000/09/xmldsig#",
                            "http://www.portalfiscal.inf.br/nfe",
                            "http://www.portalfiscal.inf.br/nfe",
                            "http://www.portalfiscal.inf.br/nfe",
                            "http://www.portalfiscal.inf.br/nfe"}
                Case Else
                    Return {""}
            End Select
        End Function

        ''' <summary>
        ''' Retorna o Endereço do arquivo XSD que será utilizado para ler e validar o arquivo
        ''' XML que está na propriedade XMLEnvio
        ''' Informar cada Endereço conforme Name Space informado na função NomeNameSpace
        ''' </summary>
        Public Overridable Function ArquivosNameSpace() As String()
            ' Adding or removing a schema here requires the same change at the same position in
            ' NomeNameSpace.
            Select Case ServicoEmExecucao
                Case ServicosNFe.EnviarLote, ServicosNFe.ConsultarReciboLote
                    Return {My.Resources.NFeArquivos400.xmldsig_core_schema_v1_01, My.Resources.NFeArquivos400.tiposBasico_v4_00,
                            My.Resources.NFeArquivos400.leiauteNFe_v4_00, My.Resources.NFeArquivos400.nfe_v4_00,
                            My.Resources.NFeArquivos400.enviNFe_v4_00, My.Resources.NFeArquivos400.consReciNFe_v4_00,
                            My.Resources.NFeArquivos400.DFeTiposBasicos_v1_00}
                Case ServicosNFe.ConsultarNFe
                    Return {My.Resources.NFeArquivos400.xmldsig_core_schema_v1_01, My.Resources.NFeArquivos400.tiposBasico_v4_00,
                            My.Resources.NFeArquivos400.leiauteConsSitNFe_v4_00, My.Resources.NFeArquivos400.consSitNFe_v4_00,
                            My.Resources.NFeArquivos400.DFeTiposBasicos_v1_00}
                Case ServicosNFe.CancelarNFe
                    ' The cancellation and correction letter sets mix version 1 event schemas from
                    ' NFeArquivos with the 4.00 signature and basic type files.
                    Return {My.Resources.NFeArquivos400.xmldsig_core_schema_v1_01, NFeArquivos.tiposBasico_v1_03,
                            NFeArquivos.leiauteEventoCancNFe_v1_00, NFeArquivos.eventoCancNFe_v1_00,
                            NFeArquivos.envEventoCancNFe_v1_00, My.Resources.NFeArquivos400.DFeTiposBasicos_v1_00}
                Case ServicosNFe.EnviarCartaCorrecao
                    Return {My.Resources.NFeArquivos400.xmldsig_core_schema_v1_01, NFeArquivos.tiposBasico_v1_03,
                            NFeArquivos.leiauteCCe_v1_00, NFeArquivos.envCCe_v1_00, My.Resources.NFeArquivos400.DFeTiposBasicos_v1_00}
                Case Else
                    Return {""}
            End Select
        End Function

        ''' <summary>
        ''' The subclasses perform the actual calls and must fill the reply objects that the Receber
        ''' methods read.
        ''' </summary>
        Public MustOverride Function ServicoLoteNFeEnviar() As Boolean Implements INFeServicos.ServicoLoteNFeEnviar
        Public MustOverride Function ServicoConsultarLoteNFeEnviar() As Boolean Implements INFeServicos.ServicoConsultarLoteNFeEnviar
        Public MustOverride Function ServicoCancelarNFeEnviar() As Boolean Implements INFeServicos.ServicoCancelarNFeEnviar
        Public MustOverride Function ServicoConsultarNFeEnviar() As Boolean Implements INFeServicos.ServicoConsultarNFeEnviar

        ''' <summary>
        ''' Url do ambiente de Homologação de acordo com o estado.
        ''' </summary>
        ''' <param name="Servico">Serviço da SEFAZ que será executado.</param>
        ''' <returns>Retorna a Url de acesso de homologação do estado.</returns>
        Public MustOverride Function UrlHomologacao(ByVal Servico As ServicosNFe) As String
        ''' <summary>
        ''' Url do ambiente de Produção de acordo com o estado.
        ''' </summary>
        ''' <param name="Servico">Serviço da SEFAZ que será executado.</param>
        ''' <returns>Retorna a Url de acesso de produção do estado.</returns>
        Public MustOverride Function UrlProducao(ByVal Servico As ServicosNFe) As String
        ''' <summary>
        ''' Realizar as funções de validação e correção do documento de envio necessário para
        ''' cada estado da federação.
        ''' </summary>
        ''' <param name="DocumentoEnvio">Documento que deve ser validado.</param>
        ''' <returns>Documento validado ou nulo para caso haja alguma falha na validação.</returns>
        Public MustOverride Function ValidarDocumentoXML(ByVal DocumentoEnvio As XmlDocument, ByVal Servico As ServicosNFe) As XmlDocument

        ''' <summary>
        ''' Valida informações do lote de NF-e com as particularidades de cada estado.
        ''' </summary>
        ''' <param name="Lote">Lote de notas fiscais eletrônicas para serem validados.</param>
        ''' <returns>Retorna se todos os NF-e(s) que reste no lote é válido para o envio.</returns>
        Protected MustOverride Function ValidarInformacoesLoteNFe(ByVal Lote As List(Of TNFe)) As Boolean

        ''' <summary>
        ''' Caso exista algumas diferenças nas informações de cada estado, esse ponto vai
        ''' definir as informações adicionais que deve ser alterado na NF-e, antes de ser
        ''' realizada a assinatura digital.
        ''' </summary>
        Protected MustOverride Sub DefinirInformacoesParticularesDoEstadoParaNFe(ByRef NFe As TNFe)

        ''' <summary>
        ''' Enviar a carta de correção eletrônica para a SEFAZ.
        ''' </summary>
        ''' <param name="DocumentoXml">XML da carta de correção eletrônica para ser enviado para a SEFAZ.</param>
        ''' <returns>Retorna se o serviço foi executado com sucesso ou não.</returns>
        Public MustOverride Function ServicoCCeEnviar(ByVal DocumentoXml As XmlNode) As Boolean Implements INFeServicos.ServicoCCeEnviar

        ''' <summary>
        ''' Retorna se o estado possui CCe.
        ''' </summary>
        ''' <value>Pode falso para estados que não possuem CCe.</value>
        ''' <returns>Retorna verdadeiro ou falso, caso possua o serviço de CCe habilitado.</returns>
        Public MustOverride ReadOnly Property EstadoPossuiCCe() As Boolean Implements INFeServicos.EstadoPossuiCCe

        ''' <summary>
        ''' Retorna o orgão do IBGE deste estado.
        ''' </summary>
        ''' <value>Pode ser nulo para estados que não possuem CCe.</value>
        ''' <returns>Retorna o orgão do IBGE deste estado.</returns>
        Public MustOverride ReadOnly Property OrgaoIBGEEstado() As TCOrgaoIBGE

        ''' <summary>
        ''' Retorna o layout da versão utilizada no serviço de carta de correção NF-e.
        ''' </summary>
        Public Overridable ReadOnly Property VersaoCCe() As TVerNFe
            Get
                Return TVerNFe.Versao1_00
            End Get
        End Property

        ''' <summary>
        ''' Url do serviço de carta de correção de NF-e.
        ''' </summary>
        Public Overridable ReadOnly Property WebServiceCCe() As WsCCe
            Get
                ' Unlike the lazy clients above, this URL is set again on every read. It follows
                ' EmHomologacao and the subclass URL each time. TLS and credentials are not set
                ' here.
                If (Me.WebServiceCCeValue Is Nothing) Then
                    Me.WebServiceCCeValue = New WsCCe()
                End If

                If (Me.EmHomologacao = True) Then
                    Me.WebServiceCCeValue.Url = Me.UrlHomologacao(ServicosNFe.EnviarCartaCorrecao)
                Else
                    Me.WebServiceCCeValue.Url = Me.UrlProducao(ServicosNFe.EnviarCartaCorrecao)
                End If
                Net.ServicePointManager.Expect100Continue = False
                Return Me.WebServiceCCeValue
            End Get
        End Property
        Private WebServiceCCeValue As WsCCe

        ''' <summary>
        ''' Url do serviço de carta de correção de NF-e.
        ''' </summary>
        Public Overridable ReadOnly Property WebServiceCCe4() As WsCCe4
            Get
                If (Me.WebServiceCCeValue4 Is Nothing) Then
                    Me.WebServiceCCeValue4 = New WsCCe4()
                End If

                If (Me.EmHomologacao = True) Then
                    Me.WebServiceCCeValue4.Url = Me.UrlHomologacao(ServicosNFe.EnviarCartaCorrecao)
                Else
                    Me.WebServiceCCeValue4.Url = Me.UrlProducao(ServicosNFe.EnviarCartaCorrecao)
                End If
                Net.ServicePointManager.Expect100Continue = False
                Return Me.WebServiceCCeValue4
            End Get
        End Property
        Private WebServiceCCeValue4 As WsCCe4

        ''' <summary>
        ''' Alimenta o XML de retorno da carta de correção para ser utilizado pelo sistema.
        ''' </summary>
        Public Property DocumentoXMLCCeRetorno() As XmlNode Implements INFeServicos.DocumentoXMLCCeRetorno
            Get
                Return Me.DocumentoXMLCCeRetornoValue
            End Get
            Set(ByVal value As XmlNode)
                Me.DocumentoXMLCCeRetornoValue = value
            End Set
        End Property
        Private DocumentoXMLCCeRetornoValue As XmlNode

        ''' <summary>
        ''' Verificar se a consulta da Nota Fiscal Eletrônica permite enviar a carta de correção.
        ''' </summary>
        ''' <returns>Retorna se é possível enviar a carta de correção ou não.</returns>
        Public Function ConsultarCCeSatisfatorio() As Boolean Implements INFeServicos.ConsultarCCeSatisfatorio
            Try
                ' Every level is tested for Nothing, because this may run without a previous
                ' consultation.
                If Not (Me.ServicosInfo IsNot Nothing AndAlso _
                        Me.ServicosInfo.ServicoConsultaNFe IsNot Nothing AndAlso _
                        Me.ServicosInfo.ServicoConsultaNFe.ConsultarNFeRetorno IsNot Nothing AndAlso _
                        Me.ServicosInfo.ServicoConsultaNFe.ConsultarNFeRetorno.cStatSpecified AndAlso _
                        Me.ServicosInfo.ServicoConsultaNFe.ConsultarNFeRetorno.chNFeSpecified) Then
                    Me.NFeEventos.onPendenciasExecucao("O retorno da SEFAZ não foi satisfatório, não foi possível ler o arquivo XML de retorno.")
                    Return False
                End If

                Me.MensagensInfo.MensagensAdd("Chave da NF-e: " & Me.ServicosInfo.ServicoConsultaNFe.ConsultarNFeRetorno.chNFe)
                Me.MensagensInfo.MensagensAdd("Data do processamento: " & DateTime.Now.ToString("dd/MM/yyyy HH:mm"))
                Me.MensagensInfo.MensagensAdd("Mensagem da consulta da NF-e: " & Me.ServicosInfo.ServicoConsultaNFe.ConsultarNFeRetorno.cStat & " - " & Me.ServicosInfo.ServicoConsultaNFe.ConsultarNFeRetorno.xMotivo)

                ' Only protocol status "100" allows a correction letter. Unlike RetornouSucesso,
                ' 150 does not pass here.
                If Me.ServicosInfo.ServicoConsultaNFe.ConsultarNFeRetorno.protNFeSpecified = False OrElse Me.ServicosInfo.ServicoConsultaNFe.ConsultarNFeRetorno.protNFe.infProtSpecified = False OrElse Me.ServicosInfo.ServicoConsultaNFe.ConsultarNFeRetorno.protNFe.infProt.cStat <> "100" Then
                    Me.MensagensInfo.MensagensAdd(" ")
                    Me.MensagensInfo.MensagensAdd("A NF-e não está autorizada inclusão da carta de correção. Conforme as alterações permitidas é definido no § 1º do art. 7º do Ajuste SINIEF S/N")
                    Return False
                End If

                ' The service is switched only after a satisfying query, so the correction letter
                ' schema set is chosen only for a note that may receive one.
                Me.ServicoEmExecucao = ServicosNFe.EnviarCartaCorrecao

                Return True
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Prepara os serviços da carta de correção eletrônica para a SEFAZ.
        ''' </summary>
        ''' <param name="NumeroLote">Número do lote que será enviada a nota para a SEFAZ.</param>
        ''' <param name="CpfCnpjEmpresaEscr">Cnpj da empresa do evento da carta de correção.</param>
        ''' <param name="TipoPessoa">Tipo de pessoa do evento da carta de correção, física 
        ''' ou jurídica.</param>
        ''' <param name="Correcao">Correção que será utilizado pela carta de correção.</param>
        ''' <param name="Sequencia">Sequência da carta de correção para a SEFAZ.</param>
        ''' <param name="VersaoCCe">Versão do serviço da carta de correção.</param>
        ''' <param name="GravarArquivo">Define se os arquivos podem ou não ser salvos
        ''' em disco.</param>
        ''' <returns>Retorna o documento da estrutura completa para assinatura digital e
        ''' transmissão da carta de correção.</returns>
        Public Overridable Function ServicoCCePreparar(ByVal NumeroLote As Integer,
                                                       ByVal CpfCnpjEmpresaEscr As String,
                                                       ByVal TipoPessoa As TipoPessoa,
                                                       ByVal Correcao As String,
                                                       ByVal Sequencia As Integer,
                                                       ByVal VersaoCCe As TVerNFe,
                                                       ByVal GravarArquivo As Boolean) As CCe.Estrutura.CCeLote Implements INFeServicos.ServicoCCePreparar
            Try
                Dim DadosProcesso As New TProcEvento()
                DadosProcesso.versao = VersaoCCe
                ' The key is read from the last consultation, so ConsultarCCeSatisfatorio must
                ' have returned True first.
                DadosProcesso.evento = Me.CarregarEventoCCe(Me.ServicosInfo.ServicoConsultaNFe.ConsultarNFeRetorno.chNFe, Me.OrgaoIBGEEstado, CpfCnpjEmpresaEscr, TipoPessoa, Correcao, Sequencia, VersaoCCe, Me.EmHomologacao)

                Dim MensagemPend As New StringBuilder()

                Dim DadosProcessoXML As XmlDocument = Me.CriarDocumentoXML(Me.NomeNameSpaceTransmissao, DadosProcesso, MensagemPend)

                Dim DocumentoAssinado As XmlNode
                DocumentoAssinado = Me.ValidarDocumentoXML(DadosProcessoXML, ServicosNFe.EnviarCartaCorrecao)

                ' When the document cannot be built, validated or signed, DocumentoXMLevento stays
                ' unset and the reasons travel to CCeLote in MensagemPend. The certificate must
                ' already be loaded, because this method does not call PreparaCertificadoDigital.
                If (DocumentoAssinado IsNot Nothing) Then
                    If ServicosSefaz.AssinarDocumentoXML(ServicosNFe.EnviarCartaCorrecao, DocumentoAssinado, Me.CertificadoDigital, MensagemPend) Then
                        DadosProcesso.DocumentoXMLevento = DocumentoAssinado
                    End If
                End If

                ' CCeLote is built even when signing failed, and the pending text tells the caller
                ' why.
                Return New CCe.Estrutura.CCeLote(DadosProcesso, NumeroLote, Me.NomeNameSpaceTransmissao, MensagemPend, GravarArquivo)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Método para carregar as informações de envio da carta de correção eletrônica.
        ''' </summary>
        Protected Overridable Function CarregarEventoCCe(ByVal ChaveNFe As String,
                                                         ByVal OrgaoIBGE As TCOrgaoIBGE,
                                                         ByVal CpfCnpjEmpresaEscr As String,
                                                         ByVal TipoPessoa As TipoPessoa,
                                                         ByVal Correcao As String,
                                                         ByVal Sequencia As Integer,
                                                         ByVal VersaoCCe As TVerNFe,
                                                         ByVal ModoHomologacao As Boolean) As TEvento
            Try
                Dim EventoCCe As New TEvento()

                EventoCCe.versaoSpecified = Utilitarios.NFUtilitarios.FormatarValorNFe(VersaoCCe, "E"c, EventoCCe.versao, GetType(TVerNFe), False, 2, -1, -1, "yyyy-MM-dd")

                ' tpAmb is 2 in homologation and 1 in production.
                Dim TipoAmb As Integer = IIf(ModoHomologacao = True, 2, 1)
                EventoCCe.infEvento.tpAmbSpecified = Utilitarios.NFUtilitarios.FormatarValorNFe(TipoAmb, "E"c, EventoCCe.infEvento.tpAmb, GetType(TAmb), False, 2, -1, -1, "yyyy-MM-dd")
                ' Id is "ID", then event type 110110, then the key, then the sequence padded to
                ' two digits. For a 44-digit key and sequence 3, that gives "ID110110" plus the
                ' key plus "03", 54 characters in all. Sequences of 100 or more are not truncated.
                EventoCCe.infEvento.IdSpecified = Utilitarios.NFUtilitarios.FormatarValorNFe("ID" & 110110.ToString & ChaveNFe & Sequencia.ToString.PadLeft(2, "0"c), "T"c, EventoCCe.infEvento.Id, Nothing, False, 2, -1, -1, "yyyy-MM-dd")
                EventoCCe.infEvento.chNFeSpecified = Utilitarios.NFUtilitarios.FormatarValorNFe(ChaveNFe, "T"c, EventoCCe.infEvento.chNFe, Nothing, False, 2, -1, -1, "yyyy-MM-dd")
                EventoCCe.infEvento.cOrgaoSpecified = Utilitarios.NFUtilitarios.FormatarValorNFe(OrgaoIBGE, "E"c, EventoCCe.infEvento.cOrgao, GetType(TCOrgaoIBGE), False, 2, -1, -1, "yyyy-MM-dd")
                EventoCCe.infEvento.nSeqEventoSpecified = Utilitarios.NFUtilitarios.FormatarValorNFe(Sequencia, "T"c, EventoCCe.infEvento.nSeqEvento, Nothing, False, 2, -1, -1, "yyyy-MM-dd")

                If (TipoPessoa = Global.Talledex.UAU.Fiscal.TipoPessoa.Fisica) Then
                    EventoCCe.infEvento.CpfCnpjElementName = Serializar.ItemChoiceType.CPF
                    ' The length argument is 11 for a CPF and 14 for a CNPJ, the digit counts of
                    ' those documents.
                    EventoCCe.infEvento.CpfCnpjSpecified = Utilitarios.NFUtilitarios.FormatarValorNFe(CpfCnpjEmpresaEscr, "M"c, EventoCCe.infEvento.CpfCnpj, Nothing, False, 2, 11, -1, "yyyy-MM-dd")
                Else
                    EventoCCe.infEvento.CpfCnpjElementName = Serializar.ItemChoiceType.CNPJ
                    EventoCCe.infEvento.CpfCnpjSpecified = Utilitarios.NFUtilitarios.FormatarValorNFe(CpfCnpjEmpresaEscr, "M"c, EventoCCe.infEvento.CpfCnpj, Nothing, False, 2, 14, -1, "yyyy-MM-dd")
                End If

                EventoCCe.infEvento.tpEventoSpecified = Utilitarios.NFUtilitarios.FormatarValorNFe(TEventoInfEventoTpEvento.CartaCorrecao, "E"c, EventoCCe.infEvento.tpEvento, GetType(TEventoInfEventoTpEvento), False, 2, -1, -1, "yyyy-MM-dd")
                EventoCCe.infEvento.verEventoSpecified = Utilitarios.NFUtilitarios.FormatarValorNFe(TVerNFe.Versao1_00, "E"c, EventoCCe.infEvento.verEvento, GetType(TVerNFe), False, 2, -1, -1, "yyyy-MM-dd")
                EventoCCe.infEvento.dhEventoSpecified = Utilitarios.NFUtilitarios.FormatarValorNFe(DateTime.Now.AddHours(-5), "U"c, EventoCCe.infEvento.dhEvento, Nothing, False, 2, -1, -1, "yyyy-MM-dd")

                EventoCCe.infEvento.detEvento.xCondUsoSpecified = True
                EventoCCe.infEvento.detEvento.xCondUso = Serializar.TEventoInfEventoDetEventoXCondUso.ACartadeCorreçãoédisciplinadapelo1ºAdoart7ºdoConvênioSNde15dedezembrode1970epodeserutilizadapararegularizaçãodeerroocorridonaemissãodedocumentofiscaldesdequeoerronãoestejarelacionadocomIasvariáveisquedeterminamovalordoimpostotaiscomobasedecálculoalíquotadiferençadepreçoquantidadevalordaoperaçãooudaprestaçãoIIacorreçãodedadoscadastraisqueimpliquemudançadoremetenteoudodestinatárioIIIadatadeemissãooudesaída
                EventoCCe.infEvento.detEvento.descEventoSpecified = True
                EventoCCe.infEvento.detEvento.descEvento = Serializar.TEventoInfEventoDetEventoDescEvento.CartadeCorreção
                EventoCCe.infEvento.detEvento.versaoSpecified = Utilitarios.NFUtilitarios.FormatarValorNFe(TVerNFe.Versao1_00, "E"c, EventoCCe.infEvento.detEvento.versao, GetType(TVerNFe), False, 2, -1, -1, "yyyy-MM-dd")
                EventoCCe.infEvento.detEvento.xCorrecaoSpecified = Utilitarios.NFUtilitarios.FormatarValorNFe(Correcao, "T"c, EventoCCe.infEvento.detEvento.xCorrecao, Nothing, False, 2, -1, -1, "yyyy-MM-dd")
                EventoCCe.infEvento.detEventoSpecified = True
                EventoCCe.infEventoSpecified = True

                Return EventoCCe
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Criar um documento xml da carta de correção.
        ''' </summary>
        ''' <param name="NomeNameSpace">Nome do name space do xml.</param>
        ''' <param name="DadosProcesso">Dados do processo do evento da carta de correção.</param>
        ''' <param name="MensagensPendencia">Erros do processo de leitura da carta de correção.</param>
        ''' <returns>Retorna o documento da carta de correção.</returns>
        Private Function CriarDocumentoXML(ByVal NomeNameSpace As String, ByVal DadosProcesso As TProcEvento, ByRef MensagensPendencia As StringBuilder) As XmlDocument
            Try
                Dim Serializar As New Comp.Utilitarios.Web.XML.XMLSerializador

                Call Serializar.NameSpaceSerializarAdd(NomeNameSpace, "")

                ' The document is late-bound through Object until it is cast back on return.
                Dim XmlDoc As Object = New XmlDocument()

                XmlDoc.PreserveWhitespace = False

                Dim xmlStr As String = Encoding.UTF8.GetString(Serializar.Serializar(DadosProcesso.evento, Encoding.UTF8, True).GetBuffer())

                XmlDoc.LoadXml(xmlStr)

                ' A serialization failure does not throw. It is written to MensagensPendencia and
                ' Nothing is returned, which the caller passes on to ValidarDocumentoXML.
                Return CType(XmlDoc, XmlDocument)
            Catch ex As Exception
                MensagensPendencia.AppendLine("Não foi possível criar o documento XML da carta de correção. A mensagem que foi gerada foi:")
                MensagensPendencia.AppendLine(ex.Message)
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Retorna se o status de retorno da SEFAZ é um sucesso na transmissão ou não.
        ''' </summary>
        ''' <param name="statusRetorno">Status de retorno da consulta da SEFAZ.</param>
        ''' <returns>Retorna verdadeiro se o status foi sucesso ou falso se existe erro.
        ''' </returns>
        Private Function RetornouSucesso(statusRetorno As String) As Boolean

            ' 100 = Autorizado.
            ' 150 = Autorizado fora do prazo.

            Return statusRetorno.Trim = "100" OrElse statusRetorno.Trim = "150"

        End Function

    End Class

End Namespace
