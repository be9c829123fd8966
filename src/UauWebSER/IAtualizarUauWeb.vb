' Session-bound duplex contract used by WcfAtualizarUauWebClient: start an update from four string
' arrays, log events one-way, and fetch the result later.
Imports System.ServiceModel


<ServiceContract(CallbackContract:=GetType(IWCFClientCallback), SessionMode:=SessionMode.Required)> Public Interface IAtualizarUauWeb


    'Inicia a atualização do UAU WEB
    <OperationContract()> Function IniciarAtualizacao(ByVal dirFisico() As String, ByVal dirVirtual() As String, ByVal versaoWs() As String, ByVal poolApp() As String) As String


    <OperationContract(IsOneWay:=True)> Sub GravarLogEventos(ByVal Acao As AcaoDetalhes)

    <OperationContract()> Function ObterResultadoAtualizacao() As String


End Interface
