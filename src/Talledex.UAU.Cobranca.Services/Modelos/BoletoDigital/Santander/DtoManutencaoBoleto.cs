/*
 * Santander maintenance body using the same covenantCode and bankNumber key as DtoBaixarBoleto,
 * plus a new dueDate as text.
 */
using Newtonsoft.Json;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Santander
{
    public class DtoManutencaoBoleto
    {
        public string covenantCode { get; set; }
        public string bankNumber { get; set; }
        public string dueDate { get; set; }
    }
}
