using System.Collections.Generic;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Santander.ObjetoDeValor;

/// <summary>
/// One paid slip of a Santander movement query; Root is the page the bank returns.
/// </summary>
public class RespostaCobrancaBoletoDigitalSantander
{
    public string bankNumber { get; set; }
    public string clientNumber { get; set; }
    public string barcode { get; set; }
    public string status { get; set; }
    public Payment payment { get; set; }

    public class Payment
    {
        public string date { get; set; }
        public string creditDate { get; set; }
        public string paidValue { get; set; }
    }

    public class Root
    {
        public List<RespostaCobrancaBoletoDigitalSantander> data { get; set; }
    }
}
