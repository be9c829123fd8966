Imports System.ServiceModel


''' <summary>
''' Contrato de serviço que faz referência aos contratos de retorno
''' </summary>
<ServiceContract(CallbackContract:=GetType(IWCFClientCallback), SessionMode:=SessionMode.Required)>
Public Interface IRegUAUComp

    ''' <summary>
    ''' Método que informa ao kernel UAU que é necessário reinicializar as conexões iniciadas por ele
    ''' </summary>
    ''' <param name="Parametros">Contém o caminho onde o servidor pode acessar a biblioteca UAU.Comp</param>
    <OperationContract()>
    Function RegistraComponentesUAU(ByVal Parametros As String) As String

    ''' <summary>
    ''' Método utilizado para copiar o arquivo UAU.comp, para poder executar o método
    ''' </summary>
    ''' <param name="caminhoarquivo">caminho em que deve ser jogda a Dll</param>
    <OperationContract()>
    Sub CopiarArquivo(ByVal caminhoarquivo As String)
End Interface
