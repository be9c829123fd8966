' Session-bound duplex contract: start an update from a parameter string, log events one-way, then
' fetch the result in a later call.
Imports System.ServiceModel

<ServiceContract(CallbackContract:=GetType(IWCFClientCallback), SessionMode:=SessionMode.Required)>
Public Interface IAtualizarInfoUau


    <OperationContract()> Function IniciarAtualizacao(ByVal Parametros As String) As String


    <OperationContract(IsOneWay:=True)> Sub GravarLogEventos(ByVal Acao As AcaoDetalhes)


    <OperationContract()> Function ObterResultadoAtualizacao() As String

End Interface
