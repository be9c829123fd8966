' Declares a sessionful WCF contract, with IWCFClientCallback notifications, for registering
' components from a parameter string and copying a file by path.
Imports Microsoft.VisualBasic
Imports System.ServiceModel
Imports System.ServiceModel.Description


<ServiceContract(CallbackContract:=GetType(IWCFClientCallback), SessionMode:=SessionMode.Required)> _
Public Interface IRegUAUComp
    <OperationContract()> _
    Function RegistraComponentesUAU(Parametros As String) As String

    <OperationContract()> _
    Sub CopiarArquivo(caminhoarquivo As String)
End Interface
