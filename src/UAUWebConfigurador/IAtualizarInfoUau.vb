Imports Talledex.UAU.Utils
Imports System.ServiceModel


''' <summary>
''' Contrato de serviço que faz referência aos contratos de retorno
''' </summary>
<ServiceContract(CallbackContract:=GetType(IWCFClientCallback), SessionMode:=SessionMode.Required)>
Public Interface IAtualizarInfoUau

    ''' <summary>
    ''' Inicia a Atualização do Banco de dados
    ''' </summary>
    ''' <param name="Parametros">Contém os caminhos físicos e os nomes dos bancos</param>
    ''' <returns>String contendo informações sobre o processo de atualização</returns>
    <OperationContract()>
    Function IniciarAtualizacao(ByVal Parametros As String) As String

    ''' <summary>
    ''' Grava um log de eventos para a solução de erros
    ''' </summary>
    ''' <param name="Acao">ENtidade de banco contendo as informações</param>
    <OperationContract(IsOneWay:=True)>
    Sub GravarLogEventos(ByVal Acao As AcaoDetalhes)


    ''' <summary>
    ''' This returns a string to the caller. Unlike GravarLogEventos it is not one-way, so the
    ''' caller waits for the reply within the same required session.
    ''' </summary>
    <OperationContract()>
    Function ObterResultadoAtualizacao() As String

End Interface
