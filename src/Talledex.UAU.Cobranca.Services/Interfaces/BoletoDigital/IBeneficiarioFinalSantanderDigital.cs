namespace Talledex.UAU.Cobranca.Services.Interfaces.BoletoDigital
{
    /// <summary>
    /// Interface do beneficiário final Santander Digital.
    /// </summary>
    public interface IBeneficiarioFinalSantanderDigital
    {
        #region Propriedade

        /// <summary>
        /// Name of the final beneficiary.
        /// </summary>
        string name { get; set; }

        /// <summary>
        /// Type of document, paired with documentNumber.
        /// </summary>
        string documentType { get; set; }

        /// <summary>
        /// Document number of the beneficiary.
        /// </summary>
        string documentNumber { get; set; }

        #endregion
    }
}
