Imports System.ServiceModel

'''<summary>
'''Interface para a execução do Setup pelo Browser, caso o service Executor não esteja rodadno na máquina
'''</summary>
<ServiceContract(CallbackContract:=GetType(IWCFClientCallback), SessionMode:=SessionMode.Required)>
Public Interface IExecutaSetupUAU

    ''' <summary>
    ''' Executa o arquivo de Setup solicitado no endereço enviado
    ''' </summary>
    ''' <param name="Parametros">Caminho de onde executar o setup</param>
    <OperationContract()>
    Function InstalarSetup(ByVal Parametros As String) As Boolean
End Interface
