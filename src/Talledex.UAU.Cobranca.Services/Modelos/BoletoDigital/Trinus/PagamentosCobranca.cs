/*
 * One payment recorded against a boleto, read through JsonProperty keys. Amount, date, agency and
 * institution code all stay strings, so leading zeros in codes survive and totals need parsing by
 * the caller.
 */
using Newtonsoft.Json;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus
{
    public class PagamentosCobranca
    {
        [JsonProperty(PropertyName = "numero_agencia_recebedora")]
        public string numero_agencia_recebedora { get; set; }

        [JsonProperty(PropertyName = "data_inclusao_pagamento")]
        public string data_inclusao_pagamento { get; set; }

        /// <summary>
        /// Per-payment total; summing several payments needs each one parsed first.
        /// </summary>
        [JsonProperty(PropertyName = "valor_pago_total_cobranca")]
        public string valor_pago_total_cobranca { get; set; }

        [JsonProperty(PropertyName = "codigo_instituicao_financeira_pagamento")]
        public string codigo_instituicao_financeira_pagamento { get; set; }

        [JsonProperty(PropertyName = "descricao_canal_pagamento")]
        public string descricao_canal_pagamento { get; set; }

        [JsonProperty(PropertyName = "descricao_meio_pagamento")]
        public string descricao_meio_pagamento { get; set; }
    }
}
