/*
 * One per-boleto query entry. Every value arrives as a string through the JsonProperty keys,
 * including dates and amounts, so comparisons and arithmetic need the caller to parse them first.
 */
using System.Collections.Generic;
using Newtonsoft.Json;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus
{
    public class DTODadosIndividuaisBoletoConsulta
    {
        [JsonProperty(PropertyName = "situacao_geral_boleto")]
        public string situacao_geral_boleto { get; set; }

        
        [JsonProperty(PropertyName = "status_vencimento")]
        public string status_vencimento { get; set; }

       
        [JsonProperty(PropertyName = "numero_nosso_numero")]
        public string numero_nosso_numero { get; set; }

        
        /// <summary>
        /// Kept separate from numero_nosso_numero; this class never combines the two.
        /// </summary>
        [JsonProperty(PropertyName = "dac_titulo")]
        public string dac_titulo { get; set; }

       
        [JsonProperty(PropertyName = "data_vencimento")]
        public string data_vencimento { get; set; }

     
        [JsonProperty(PropertyName = "valor_titulo")]
        public string valor_titulo { get; set; }

       
        [JsonProperty(PropertyName = "texto_seu_numero")]
        public string texto_seu_numero { get; set; }

       
        /// <summary>
        /// Barcode and digitable line are both stored exactly as received, with no normalization
        /// here.
        /// </summary>
        [JsonProperty(PropertyName = "codigo_barras")]
        public string codigo_barras { get; set; }

      
        [JsonProperty(PropertyName = "numero_linha_digitavel")]
        public string numero_linha_digitavel { get; set; }

     
        [JsonProperty(PropertyName = "data_limite_pagamento")]
        public string data_limite_pagamento { get; set; }

       
        /// <summary>
        /// Null, not empty, when the response has no mensagens_cobranca key.
        /// </summary>
        [JsonProperty(PropertyName = "mensagens_cobranca")]
        public List<MensagensCobranca> mensagens_cobranca { get; set; }
    }
}
