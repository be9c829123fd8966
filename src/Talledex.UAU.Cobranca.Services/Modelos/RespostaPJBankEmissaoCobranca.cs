namespace Talledex.UAU.Cobranca.Services.Modelos
{
    /// <summary>
    /// PJBank answer to a slip registration or cancellation.
    /// </summary>
    public class RespostaPJBankEmissaoCobranca
    {
        public string status { get; set; }
        public string msg { get; set; }
        public string nossonumero { get; set; }
        public string id_unico { get; set; }
        public string banco_numero { get; set; }
        public string linkBoleto { get; set; }
        public string linhaDigitavel { get; set; }
        public string codigo_de_barras { get; set; }
    }
}
