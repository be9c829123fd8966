/*
 * One listing entry holding a boleto id, beneficiary, boleto details and allowed actions; each is
 * filled through its JsonProperty key and is null when absent.
 */
using Newtonsoft.Json;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus
{
    public class Datum
    {
        [JsonProperty(PropertyName = "boleto_id")]
        public string boleto_id { get; set; }

        [JsonProperty(PropertyName = "beneficiario")]
        public Beneficiario beneficiario { get; set; }

        [JsonProperty(PropertyName = "dado_boleto")]
        public DTODadoBoletoConsulta dado_boleto { get; set; }

        [JsonProperty(PropertyName = "acoes_permitidas")]
        public AcoesPermitidas acoes_permitidas { get; set; }
    }
}
