/*
 * Maps one boleto's own values; its mensagens_cobranca list is written to JSON only when
 * mensagens_cobrancaSpecified is true, and that flag defaults to false.
 */
using System.Collections.Generic;
using Newtonsoft.Json;

namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Itau.ObjetoDeValorV2
{
    public class Dados_individuais_boleto
    {
        public string numero_nosso_numero { get; set; }
        public string data_vencimento { get; set; }
        public string valor_titulo { get; set; }
        public string texto_uso_beneficiario { get; set; }
        public string texto_seu_numero { get; set; }
        public string data_limite_pagamento { get; set; }
        [JsonIgnore]
        public bool mensagens_cobrancaSpecified { get; set; }
        /// <summary>
        /// Starts empty rather than null, so messages can be added directly.
        /// </summary>
        public List <Mensagens_cobranca> mensagens_cobranca { get; set; } = new List<Mensagens_cobranca>();
    }
}
