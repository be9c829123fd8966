Imports System.ServiceModel

''' <summary>
''' Contrato de serviço que faz referência aos contratos de retorno
''' </summary>
<ServiceContract(CallbackContract:=GetType(IWCFClientCallback), SessionMode:=SessionMode.Required)>
Public Interface IAtualizadorGerModulosSvc
   ''' <summary>
   ''' Copia os arquivos do Gerenciador para os locais determinados pelo instalador, utilizado para setar as versões novas
   ''' </summary>
    <OperationContract()>
    Function AtualizarGerModulos(ByVal ArquivosDeORigem As String()) As Boolean
End Interface
