using Talledex.UAU.Cobranca.Services.Dominios.Bancario.Bancos.BTG;

namespace Talledex.UAU.Cobranca.Services.Interfaces.Bancario
{
    /// <summary>
    /// Interface da integração de consentimento com o BTG Pactual.
    /// </summary>
    public interface IBTGPactual
    {
        #region Métodos

        /// <summary>
        /// Obtém a configuração do padrão de cobrança da conta.
        /// </summary>
        BTGPactualConfig GetConfigPadraoCobranca(string conta);

        /// <summary>
        /// Inicia o consentimento e devolve a Url para o usuário.
        /// </summary>
        bool IniciarConsentimento(bool ambienteProducao, int numPadraoCobranca, string conta, ref IBancosConsentimento bancoSelecioando, out string URLConsentimento);

        /// <summary>
        /// Finaliza o consentimento.
        /// </summary>
        bool FinalizarConsentimento(bool ambienteProducao, int numPadraoCobranca, string conta, out string mensagem);

        /// <summary>
        /// Gera novos tokens para a conta.
        /// </summary>
        bool GerarNovosTokens(bool ambienteProducao, string conta);

        /// <summary>
        /// Exclui o consentimento do padrão de cobrança.
        /// </summary>
        bool ExecutaExclusaoConsentimento(int numPadraoCobranca, int empresa);

        /// <summary>
        /// Valida se a conta está ativa.
        /// </summary>
        string ExecutarValidacaoContaAtiva(string conta, string accountId, bool consentimentoBTG = true, BTGPactualConfig configuracao = null);

        #endregion
    }
}
