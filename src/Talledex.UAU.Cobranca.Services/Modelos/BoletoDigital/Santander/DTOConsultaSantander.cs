namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Santander
{
    /// <summary>
    /// Internal, so it is visible only inside this assembly. Dates are passed as preformatted
    /// strings.
    /// </summary>
    internal class DTOConsultaSantander
    {
        /// <summary>
        /// Data de pagamento final
        /// </summary>
        public string paymentDateFinal { get; set; }

        /// <summary>
        /// Data de pagamento inicial
        /// </summary>
        public string paymentDateInitial { get; set; }

        /// <summary>
        /// Status do notificação de pagamento
        /// </summary>
        public string status { get; set; }
    }
}
