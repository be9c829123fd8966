namespace Talledex.UAU.Cobranca.Services.Interfaces.BoletoDigital
{
    /// <summary>
    /// Interface do desconto Santander Digital.
    /// </summary>
    public interface IDescontoSantanderDigital
    {
        #region Propriedade

        /// <summary>
        /// Discount type that decides how discountOne is read.
        /// </summary>
        string type { get; set; }

        /// <summary>
        /// Only a single discount level is carried.
        /// </summary>
        IParamDescontoSantanderDigital discountOne { get; set; }

        #endregion
    }
}
