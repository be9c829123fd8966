/*
 * Payer block read from a query: pessoa and endereco, each null when its key is missing.
 */
using Newtonsoft.Json;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus
{
    public class DTOPagadorConsulta
    {
        [JsonProperty(PropertyName = "pessoa")]
        public Pessoa pessoa { get; set; }

        [JsonProperty(PropertyName = "endereco")]
        public Endereco endereco { get; set; }
    }
}
