Imports Talledex.UAU.Utils
Imports System.ServiceModel

''' <summary>
''' Contrato de serviço que faz referência aos contratos de retorno
''' </summary>
<ServiceContract(CallbackContract:=GetType(IWCFClientCallback), SessionMode:=SessionMode.Required)>
Public Interface IAtualizarUauWeb

    ''' <summary>
    ''' Inicia a Atualização do Banco de dados
    ''' </summary>
    ''' <param name="dirFisico">Contém os caminhos físicos e os nomes dos bancos</param>
    ''' <returns>String contendo informações sobre o processo de atualização</returns>
    <OperationContract()>
    Function IniciarAtualizacao(dirFisico() As String, dirVirtual() As String, versaoWs() As String, poolApp() As String) As String

    ''' <summary>
    ''' Grava um log de eventos para a solução de erros
    ''' </summary>
    ''' <param name="Acao">ENtidade de banco contendo as informações</param>
    <OperationContract(IsOneWay:=True)>
    Sub GravarLogEventos(ByVal Acao As AcaoDetalhes)

    ''' <summary>
    ''' Retorna se a atualização foi feita e como foi
    ''' </summary>
    <OperationContract()>
    Function ObterResultadoAtualizacao() As String

End Interface
