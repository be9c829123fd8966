namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Santander.ObjetoDeValor
{
    /// <summary>
    /// Campos do beneficiário Santander Digital.
    /// </summary>
    public interface IBeneficiario
    {
        #region Propriedade

        /// <summary>
        /// Nome do beneficiário.
        /// </summary>
        string name { get; set; }

        /// <summary>
        /// Tipo do documento do beneficiário.
        /// </summary>
        string documentType { get; set; }

        /// <summary>
        /// Número do documento do beneificiário.
        /// </summary>
        string documentNumber { get; set; }

        #endregion
    }
}
