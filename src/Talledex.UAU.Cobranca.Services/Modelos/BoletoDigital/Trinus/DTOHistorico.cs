/*
 * Shapes for a boleto's history entries and for paging links, read through JsonProperty keys. Each
 * entry keeps its before and after content as strings, and detalhe holds a list of description and
 * before/after triples.
 */
using System.Collections.Generic;
using Newtonsoft.Json;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus
{
    public class DTOHistorico
    {
        [JsonProperty(PropertyName = "data")]
        public string data { get; set; }

        [JsonProperty(PropertyName = "operacao")]
        public string operacao { get; set; }

        [JsonProperty(PropertyName = "comandado_por")]
        public string comandado_por { get; set; }

        [JsonProperty(PropertyName = "motivo")]
        public string motivo { get; set; }

        [JsonProperty(PropertyName = "conteudo_anterior")]
        public string conteudo_anterior { get; set; }

        [JsonProperty(PropertyName = "conteudo_atual")]
        public string conteudo_atual { get; set; }

        /// <summary>
        /// Null when the entry has no detalhe key.
        /// </summary>
        [JsonProperty(PropertyName = "detalhe")]
        public List<Detalhe> detalhe { get; set; }
    }

    /// <summary>
    /// Navigation URLs referenced from Pagination; each one stays null when its key is absent.
    /// </summary>
    public class Links
    {
        [JsonProperty("first")]
        public string first { get; set; }

        [JsonProperty("last")]
        public string last { get; set; }

        [JsonProperty("previous")]
        public string previous { get; set; }

        [JsonProperty("next")]
        public string next { get; set; }
    }
}
