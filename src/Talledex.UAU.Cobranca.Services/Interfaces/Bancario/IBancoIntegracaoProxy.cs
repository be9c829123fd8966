namespace Talledex.UAU.Cobranca.Services.Interfaces.Bancario
{
    /// <summary>
    /// Interface do proxy da integração bancária.
    /// </summary>
    public interface IBancoIntegracaoProxy
    {
        #region Métodos

        /// <summary>
        /// Obtém os dados do banco.
        /// </summary>
        string ObterDadosBanco(int codBanco, byte ambienteProducao);

        /// <summary>
        /// Consulta o callback do consentimento.
        /// </summary>
        string ConsultarCallbackConsentimento(int codEmpresa, int codBanco, int numPadraoCobranca);

        /// <summary>
        /// Exclui o consentimento.
        /// </summary>
        bool ExcluirConsentimento(int codEmpresa, int codBanco, int numPadaoCobranca);

        #endregion
    }
}
