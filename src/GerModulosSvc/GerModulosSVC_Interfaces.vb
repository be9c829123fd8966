' Defines the WCF contracts that the Windows service hosts, plus the enums shared with its
' clients. Each service contract requires a session and names IWCFClientCallback as its callback
' contract, so every client must connect over a duplex channel and expose that callback. The
' service pushes progress and errors back through the callback's one-way methods while the
' client's own call is still running. Only TipoAcaoNoficada carries DataContract attributes; the
' other enums are plain types.
Imports System
Imports System.Runtime
Imports System.Security
Imports System.Security.Principal
Imports System.Web.Services.Protocols
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.ServiceModel
Imports System.ServiceProcess
Imports System.ServiceModel.Channels
Imports System.Web.Services
Imports System.Web.Services.Description
Imports System.CodeDom
Imports System.CodeDom.Compiler
Imports Microsoft.Web.Administration

''' <summary>
''' Interfaces de operação para retorno do evento ao callback.
''' já esta sendo usada por atualizarinfo_uau interface 1
''' </summary>
<ServiceContract([CallbackContract]:=GetType(IWCFClientCallback), sessionmode:=SessionMode.Required)>
Public Interface IAtualizarInfoUau

    ''' <summary>
    ''' Request-reply, so the client waits for the returned string, unlike the one-way
    ''' GravarLogEventos below.
    ''' </summary>
    <OperationContract()>
    Function IniciarAtualizacao(ByVal Parametros As String) As String
    ''' <summary>
    ''' IsOneWay means no reply or fault returns to the client, which is why the operation must be a
    ''' Sub.
    ''' </summary>
    <OperationContract(IsOneWay:=True)>
    Sub GravarLogEventos(ByVal Acao As AcaoDetalhes)
    <OperationContract()>
    Function ObterResultadoAtualizacao() As String

End Interface
<ServiceContract([CallbackContract]:=GetType(IWCFClientCallback), sessionmode:=SessionMode.Required)>
Public Interface IAtualizarUauWeb

    ''' <summary>
    ''' Takes four string arrays where IAtualizarInfoUau takes a single parameter string.
    ''' </summary>
    <OperationContract()>
    Function IniciarAtualizacao(ByVal dirFisico() As String, ByVal dirVirtual() As String, ByVal versaoWs() As String, ByVal poolApp() As String) As String
    <OperationContract(IsOneWay:=True)>
    Sub GravarLogEventos(ByVal Acao As AcaoDetalhes)
    <OperationContract()>
    Function ObterResultadoAtualizacao() As String

End Interface
<ServiceContract([CallbackContract]:=GetType(IWCFClientCallback), sessionmode:=SessionMode.Required)>
Public Interface IExecutaSetupUAU

    <OperationContract()>
    Function InstalarSetup(ByVal Parametros As String) As Boolean

End Interface
<ServiceContract([CallbackContract]:=GetType(IWCFClientCallback), sessionmode:=SessionMode.Required)> _
Public Interface IGerenciarServicosWindows


    ''' <summary>
    ''' Each operation here is a request-reply Sub, so the client still blocks until the service
    ''' finishes or faults.
    ''' </summary>
    <OperationContract()>
    Sub Instalar(ByVal NomeArquivoExe As String)

    <OperationContract()>
    Sub Desinstalar(ByVal NomeArquivoExe As String)

    <OperationContract()>
    Sub Parar(ByVal NomeServico As String)

    <OperationContract()>
    Sub Iniciar(ByVal NomeServico As String)

    <OperationContract()>
    Function ExisteSErvicoInstalado(ByVal NomeServico As String) As Boolean

    ''' <summary>
    ''' The action is passed as free text rather than as an enum.
    ''' </summary>
    <OperationContract()>
    Sub GerenciarServicos(ByVal Acao As String, ByVal Servico As String)


End Interface
<ServiceContract([CallbackContract]:=GetType(IWCFClientCallback), sessionmode:=SessionMode.Required)>
Public Interface IRegUAUComp

    <OperationContract()> _
    Function RegistraComponentesUAU(ByVal Parametros As String) As String
    <OperationContract()>
    Sub CopiarArquivo(ByVal caminhoarquivo As String)
End Interface
''' <summary>
''' Has no ServiceContract attribute of its own because the services reference it through
''' CallbackContract. Both methods are one-way, so the service does not wait on the client while
''' notifying it.
''' </summary>
Public Interface IWCFClientCallback
    <OperationContract(IsOneWay:=True)>
    Sub NotifiCarEvento(ByVal Texto As String)
    <OperationContract(IsOneWay:=True)>
    Sub NotificarEvento2(ByVal Acao As AcaoDetalhes)
End Interface
''' <summary>
''' Only members marked EnumMember are serialized as data contract values; an unmarked value sent
''' over the wire fails serialization.
''' </summary>
<DataContract()>
Public Enum TipoAcaoNoficada
    <EnumMember()>
    ErroOcorrido = 0
    <EnumMember()>
    AcaoExecutada = 1
End Enum
Public Enum TipoComponente
    Nehum = 0
    VB6 = 1
    NET = 2
End Enum
Public Enum TipoAcoes
    RegistrarDll = 0
    CopiarModulo = 1
    CopiarDLl = 2

End Enum
''' <summary>
''' Plain integer enum with no serialization attributes.
''' </summary>
Public Enum opcaoIdentacao
    Normal = 0
    IniciarGrupo = 1
    FecharGrupo = 2
    Resetar = 3
End Enum
