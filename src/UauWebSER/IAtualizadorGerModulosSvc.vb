' Session-bound duplex contract that takes an array of source paths and returns a Boolean result.
Imports System.ServiceModel



<ServiceContract(CallbackContract:=GetType(IWCFClientCallback), SessionMode:=SessionMode.Required)>
Public Interface IAtualizadorGerModulosSvc


    <OperationContract()> Function AtualizarGerModulos(ByVal ArquivosDeORigem() As String) As Boolean

End Interface
