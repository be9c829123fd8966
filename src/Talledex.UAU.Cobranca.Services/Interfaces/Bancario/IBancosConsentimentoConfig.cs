namespace Talledex.UAU.Cobranca.Services.Interfaces.Bancario
{
    /// <summary>
    /// Interface da configuração do consentimento do banco.
    /// </summary>
    public interface IBancosConsentimentoConfig
    {
        #region Propriedades

        /// <summary>
        /// Número da integração.
        /// </summary>
        int Num_intc { get; }

        #endregion
    }
}
