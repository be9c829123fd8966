/*
 * Paging counters read as ints, each zero when absent, plus the links object; page is taken
 * exactly as sent, with no assumption about its starting number.
 */
using Newtonsoft.Json;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus
{
    public class Pagination
    {
        [JsonProperty(PropertyName = "page")]
        public int page { get; set; }

        [JsonProperty(PropertyName = "total_pages")]
        public int total_pages { get; set; }

        [JsonProperty(PropertyName = "total_elements")]
        public int total_elements { get; set; }

        [JsonProperty(PropertyName = "page_size")]
        public int page_size { get; set; }

        [JsonProperty(PropertyName = "links")]
        public Links links { get; set; }
    }   
}
