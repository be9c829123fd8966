' Declares the sessionful WCF contract for updating GerModulos files, with client notifications
' through IWCFClientCallback.
Imports Microsoft.VisualBasic
Imports System.ServiceModel
Imports System.ServiceModel.Description


<ServiceContract(CallbackContract:=GetType(IWCFClientCallback), SessionMode:=SessionMode.Required)> _
Public Interface IAtualizadorGerModulosSvc
    <OperationContract()> _
    Function AtualizarGerModulos(ArquivosDeORigem As String()) As Boolean

End Interface
