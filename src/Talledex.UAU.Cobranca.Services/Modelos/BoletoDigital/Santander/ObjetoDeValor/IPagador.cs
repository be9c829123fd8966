namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Santander.ObjetoDeValor
{
    /// <summary>
    /// Interface do Pagador Santander Digital.
    /// </summary>
    public interface IPagador
    {
        #region Propriedade
        /// <summary>
        /// Nome do pagador
        /// </summary>
        string name { get; set; }

        /// <summary>
        /// Tipo do documento do pagador.
        /// <para>CPF e CNPJ</para>
        /// </summary>
        string documentType { get; set; }

        /// <summary>
        /// Número do documento do pagador
        /// </summary>
        string documentNumber { get; set; }

        /// <summary>
        /// Endereço do pagador.
        /// </summary>
        string address { get; set; }

        /// <summary>
        /// Bairro do pagador.
        /// </summary>
        string neighborhood { get; set; }

        /// <summary>
        /// Cidade do pagador.
        /// </summary>
        string city { get; set; }

        /// <summary>
        /// Cep do pagador.
        /// </summary>
        string zipCode { get; set; }
        #endregion
    }
}
