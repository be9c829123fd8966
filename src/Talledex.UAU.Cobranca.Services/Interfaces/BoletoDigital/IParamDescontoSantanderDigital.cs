namespace Talledex.UAU.Cobranca.Services.Interfaces.BoletoDigital
{
    /// <summary>
    /// Interface dos parâmetros do desconto Santander Digital.
    /// </summary>
    public interface IParamDescontoSantanderDigital
    {
        #region Propriedade

        /// <summary>
        /// Discount value, kept as a string.
        /// </summary>
        string value { get; set; }

        /// <summary>
        /// Last date on which the discount applies.
        /// </summary>
        string limitDate { get; set; }

        #endregion
    }
}
