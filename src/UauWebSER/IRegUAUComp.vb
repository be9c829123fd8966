' Session-bound duplex contract to register components from a parameter string and to copy a file
' by path.
Imports System.ServiceModel


<ServiceContract(CallbackContract:=GetType(IWCFClientCallback), SessionMode:=SessionMode.Required)>
Public Interface IRegUAUComp


    <OperationContract()> Function RegistraComponentesUAU(ByVal Parametros As String) As String
    <OperationContract()> Sub CopiarArquivo(caminhoarquivo As String)
End Interface
