/*
 * Top-level paged result: data holds one Datum per boleto, and pagination holds the page counters
 * and links.
 */
using Newtonsoft.Json;
using System.Collections.Generic;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus
{
    public class DTOConsultaTrinus
    {
        [JsonProperty(PropertyName = "data")]
        public List<Datum> data { get; set; }

        [JsonProperty(PropertyName = "pagination")]
        public Pagination pagination { get; set; }
    }
}
