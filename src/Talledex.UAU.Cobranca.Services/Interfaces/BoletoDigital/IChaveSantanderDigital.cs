namespace Talledex.UAU.Cobranca.Services.Interfaces.BoletoDigital
{
    /// <summary>
    /// Interface da chave Pix Santander Digital.
    /// </summary>
    public interface IChaveSantanderDigital
    {
        #region Propriedade

        /// <summary>
        /// Pix key type, which decides how dictKey is read.
        /// </summary>
        string type { get; set; }

        /// <summary>
        /// Pix key value that matches type.
        /// </summary>
        string dictKey { get; set; }

        #endregion
    }
}
