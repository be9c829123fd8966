/*
 * Santander request body identifying a boleto by covenantCode and bankNumber, with an operation
 * string.
 */
using Newtonsoft.Json;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Santander
{
    public class DtoBaixarBoleto
    {
        public string covenantCode { get; set; }
        public string bankNumber { get; set; }
        public string operation { get; set; }
    }
}
