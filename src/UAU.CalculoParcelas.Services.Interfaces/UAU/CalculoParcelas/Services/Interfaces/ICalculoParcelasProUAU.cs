using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using System;
using System.Runtime.CompilerServices;
using System.ServiceModel;

namespace UAU.CalculoParcelas.Services.Interfaces
{
    /// <summary>
    /// SessionMode.Required means the binding must support sessions, or the service host will
    /// refuse this contract.
    /// </summary>
    [ServiceContract(SessionMode = SessionMode.Required)]
    [ServiceKnownType(typeof(StatusProcessamento))]
    public interface ICalculoParcelasProUAU
    {
        /// <summary>
        /// Calcula as parcelas a vencer do CR
        /// </summary>
        /// <param name="DataReajuste">Período de postagem da parcela atualizada (m-1)</param>
        /// <param name="UsarDataVencimento">Se forçar o vencimento da parcela para o mês anterior a data da postagem (usado para correção de parcelas <strong>pré-reajustadas</strong>)</param>
        /// <param name="UsarDataProrrogacao">Se forçar o vencimento da parcela para a data de prorrogação (usado para correção de parcelas <strong>geradas em atraso</strong>)</param>
        /// <param name="usarConfiguracoesSalvas">Se <c>false</c> valida as configuracoes da tela seguindo a ordem de prioridade: (1) exclusivas para pertencentes a obra, (2) exclusivas para empreendimento e (3) gerais para todas as obras</param>
        /// <returns>Sucesso quando a execução da tarefa foi iniciada positivamente</returns>
        [OperationContract(IsOneWay = false)]
        StatusProcessamento CalcularParcelasProUAU(DateTime DataReajuste, bool UsarDataVencimento, bool UsarDataProrrogacao, bool usarConfiguracoesSalvas);

        /// <summary>
        /// Status da última execução da tarefa de cálculo dos CR's que ainda não foram calculados
        /// </summary>
        [OperationContract()]
        StatusProcessamento StatusExecucaoContasReceberCalc();

        /// <summary>
        /// Retorna o último log de execução da tarefa de cálculo dos CR's que ainda não foram calculados
        /// </summary>
        [OperationContract()]
        string LogProcessamentoAtual();
    }
}
