namespace Talledex.UAU.Cobranca.Services.Modelos
{
    /// <summary>
    /// Tipo da transação.
    /// </summary>
    public enum EnTipoTransacao
    {
        /// <summary>
        /// Zero is the default value, so an unset field reads as Venda.
        /// </summary>
        Venda = 0,
        Proposta = 1
    }
}
