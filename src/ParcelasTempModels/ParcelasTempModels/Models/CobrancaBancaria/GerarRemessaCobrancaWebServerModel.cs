using System;

namespace ParcelasTempModels.Models.CobrancaBancaria
{
    /// <summary>
    /// Options for producing a bank remittance file. vetChavesParcelas is an array reference with
    /// no default, so it stays null until a caller sets it.
    /// </summary>
    public class GerarRemessaCobrancaWebServerModel
    {
        public string[] vetChavesParcelas { get; set; }
        public DateTime dtmDataCalculo { get; set; }
        public bool blnAntecipado { get; set; }
        public bool blnComReajuste { get; set; }
        public bool blnBoletoExpirado { get; set; }
        public byte bytBoletoCarne { get; set; }
        public bool blnBolSacadoDet { get; set; }
        public bool blnCarneTresVias { get; set; }
        public bool blnNaoValidarDados { get; set; }
        public bool blnResiduo { get; set; }
        public bool blnUsarPadraoBolAvuldo { get; set; }
        public bool blnAgruparParcelas { get; set; }
        public bool blnAgruparVendas { get; set; }
        public string strLocalArquivos { get; set; }
        public byte bytPropostaVenda { get; set; }
        public double dblValorParcial { get; set; }
        public int padraoCobranca { get; set; }
        public bool excluirBoletosExistentes { get; set; }
        public bool reaproveitarBoleto { get; set; }
        /// <summary>
        /// Taken together with reaproveitarBoleto, which marks that an existing slip is reused
        /// rather than a new one issued.
        /// </summary>
        public double valTaxaBoletoReaproveitado { get; set; }
    }
}
