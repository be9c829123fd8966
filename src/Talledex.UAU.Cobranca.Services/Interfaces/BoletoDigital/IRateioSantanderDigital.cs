namespace Talledex.UAU.Cobranca.Services.Interfaces.BoletoDigital
{
    /// <summary>
    /// Interface do rateio Santander Digital.
    /// </summary>
    public interface IRateioSantanderDigital
    {
        #region Propriedade

        /// <summary>
        /// Receiver code of the split.
        /// </summary>
        string code { get; set; }

        /// <summary>
        /// Amount given to that receiver, as a string.
        /// </summary>
        string value { get; set; }

        #endregion
    }
}
