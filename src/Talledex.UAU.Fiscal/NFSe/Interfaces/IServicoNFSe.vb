' Contract for a municipality-specific NFS-e service. It holds settings such as company, user,
' certificate, login and the web-service backend, plus paired operations to send and query RPS
' lots, query a single RPS or a date period, and cancel. Each operation is split into an Envio
' function that takes the request parameters and a Retorno function that takes none. The response
' step therefore works from state the instance keeps, such as the request and response XML lists.
Imports System.Collections.Generic
Imports UAUADODB
Imports Talledex.UAU.Fiscal.NFSe.Estrutura
Imports Talledex.UAU.Fiscal.Eventos
Imports Talledex.UAU.Fiscal.Fiscal.NFSe
Imports Talledex.UAU.Fiscal.NFSe.Talledex

Namespace NFSe.Interfaces
Public Interface IServicoNFSe
    Property EmpresaEscr_nf As Integer
    Property Usuario As String
    Property NomeCertificadoX509 As String
    Property NumeroPINCertificadoX509 As String
    Property ServicoWebService As IWebServerNFSe
    Property EnviaEmailTomador As Boolean
    Property MunicipioIBGE As CodigoMunicipioIBGE
    Property MensagensServicos As MensagensNFSe

    ''' <summary>
    ''' These are lists rather than single strings, so one operation can carry several request and
    ''' response XML documents.
    ''' </summary>
    Property ArquivoXMLDadosEnvio As List(Of String)
    Property ArquivoXMLDadosRetorno As List(Of String)
    Property TalledexServicos As List(Of ServicosNFSeTalledex)

    Property LoginServico As String
    Property SenhaServico As String

    ''' <summary>
    ''' Read-only, so the implementation decides whether LoginServico and SenhaServico are used for
    ''' this municipality.
    ''' </summary>
    ReadOnly Property MunicipioUsaLoginSenhaServico As Boolean

    ReadOnly Property EventosNFSe As NFTalledexEventos
    ReadOnly Property NomeMunicipio As String
    ReadOnly Property ExtensaoArquivoSalvar As String
    Function EnviarLoteRpsEnvio(Num_nflt As Integer) As Boolean
    Function EnviarLoteRpsRetorno() As Boolean
    Function SituacaoLoteRpsEnvio(Num_nflt As Integer) As Boolean
    Function SituacaoLoteRpsRetorno() As Boolean
    Function ConsultarLoteRpsEnvio(Num_nflt As Integer) As Boolean
    Function ConsultarLoteRpsRetorno() As Boolean
    Function ConsultarRpsEnvio(Empresa_nf As Integer, Num_nf As Integer) As Boolean
    Function ConsultarRpsRetorno() As Boolean
    Function ConsultarPeriodoEnvio(DataInicio As Date, DataFinal As Date) As Boolean
    Function ConsultarPeriodoRetorno() As Boolean
    Function CancelarRpsEnvio(Empresa_nf As Integer, Num_nf As Integer, Motivo As String) As Boolean
    Function CancelarRpsRetorno() As Boolean
    Function MunicipioPossuiServicoEmail() As Boolean

    Function CertificadoObrigatorio(QualServico As ServicosNFSe) As Boolean
    Function LegislacaoRpsMunicipio() As String
    ''' <summary>
    ''' TipoLink defaults to ModoGerarLinkNFSe.Email when omitted; the link is built from the given
    ''' Recordset.
    ''' </summary>
    Function MontarLinkAcessoNFSe(RecordSet As Recordset, Optional TipoLink As ModoGerarLinkNFSe = ModoGerarLinkNFSe.Email) As String
    Function FaixaCepInicialMunicipio() As String()
    Function FaixaCepFinalMunicipio() As String()
    Function NaturezaOperacao() As String()
    Function RegimeTributacao() As String()

    Function MunicipioPossuiSistemaHomologacao() As Boolean
    Function MunicipioConsultaLoteComStatusNaoProcessado() As Boolean
    Function CamposEspecificosOrdemLote() As String
    Function MunicipioPossuiNumeracaoRps() As Boolean
End Interface
End Namespace
