namespace ParcelasTempModels.Models.CobrancaBancaria
{ 
    /// <summary>
    /// Request to change a bank slip's due date. The new date is passed as a string, and
    /// strMensagemErro can carry an error message back to the caller.
    /// </summary>
    public class AlterarDataVencimentoBoletoModel
    {
        public string seuNumeroBoleto { get; set; }
        public int lngBanco { get; set; }
        public int lngEmpresa { get; set; }
        public string strNovaDataVencimento { get; set; }
        public string strMensagemErro { get; set; }
    }
}
