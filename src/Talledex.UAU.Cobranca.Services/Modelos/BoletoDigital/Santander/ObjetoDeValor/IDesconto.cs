namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Santander.ObjetoDeValor
{
    /// <summary>
    /// Campos do desconto Santander Digital.
    /// </summary>
    public interface IDesconto
    {
        #region Propriedade

        /// <summary>
        /// Tipo do desconto
        /// <para>MISSINGDUE_DATE: Tipo de desconto por data limite para pagamento.</para>  
        /// </summary>
        string type { get; set; }

        /// <summary>
        /// Obtém o campo valor do desconto através do objeto de valor DiscountSantanderDigital.value
        /// <para>QTD da parcela, minimumInstallmentPercentage X a valueOrPercentual, maximumInstallmentPercentage X a maxValueOrPercentage</para>
        /// </summary>
        double value { get; set; }

        /// <summary>
        /// Obtém a data limite de pagamento com base no padrão ISO 8601
        /// <para>Formato: yyyy-MM-dd</para>
        /// </summary>
        string limitDate { get; set; }

        #endregion
    }
}
