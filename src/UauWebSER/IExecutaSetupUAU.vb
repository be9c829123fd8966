' Session-bound duplex contract that runs a setup from a parameter string and returns a Boolean
' result.
Imports System.ServiceModel


<ServiceContract(CallbackContract:=GetType(IWCFClientCallback), SessionMode:=SessionMode.Required)>
Public Interface IExecutaSetupUAU


    <OperationContract()> Function InstalarSetup(ByVal Parametros As String) As Boolean
End Interface
