/*
 * Carries the four nullable strings returned for reprinting one Pix charge, keyed by Txid.
 */
using Talledex.UAU.Cobranca.Services.Interfaces;

namespace Talledex.UAU.Cobranca.Services.Modelos
{
    public class Reimpressao : IReimpressao
    {
        public string? Txid { get; set; }
        public string? RelatorioPDF { get; set; }
        public string? QRCode { get; set; }
        public string? PixCopiaECola { get; set; }
    }
}
