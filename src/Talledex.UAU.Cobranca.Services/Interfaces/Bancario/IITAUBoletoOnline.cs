namespace Talledex.UAU.Cobranca.Services.Interfaces.Bancario
{
    /// <summary>
    /// Interface do boleto online Itaú.
    /// </summary>
    public interface IITAUBoletoOnline
    {
        #region Métodos

        /// <summary>
        /// Gera as chaves RSA.
        /// </summary>
        void GerarChavesRSA();

        #endregion
    }
}
