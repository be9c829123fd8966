namespace Talledex.UAU.Cobranca.Services.Interfaces
{
    /// <summary>
    /// Interface do Devedor.
    /// </summary>
    public interface IDevedor
    {
        #region Propriedade

        /// <summary>
        /// CPF ou CNPJ do pagador.
        /// </summary>
        string CpfCnpj 
        { get; 
            // The document number may be either a CPF or a CNPJ, so the value alone does not say
            // which kind it is.
            set; }

        /// <summary>
        /// Nome do pagador.
        /// </summary>
        string Nome 
        { get; 
            // Name of the payer tied to the Pix charge.
            set; }

        #endregion
    }
}
