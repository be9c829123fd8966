/*
 * Builds a charge body from the shared ObjetoDeValor models and implements IPix. The constructor
 * creates debtor, amount, calendar and an empty infoAdicionais list and assigns a TxId, so no
 * nested object starts null. Newtonsoft.Json skips url, and Dispose only suppresses finalization.
 */
using Talledex.UAU.Cobranca.Services.Interfaces;
using Talledex.UAU.Cobranca.Services.Modelos.PIX.ObjetoDeValor;

using Newtonsoft.Json;

using System;
using System.Collections.Generic;

namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Sicoob
{
    public class SicoobPix : IPix
    {
        public SicoobPix()
        {
            this.devedor = new Devedor();
            this.valor = new Valor();
            this.calendario = new Calendario();
            this.infoAdicionais = new List<InfoAdicional>();
            // "N" drops a Guid's hyphens, leaving 32 hex digits, and ToUpper makes them uppercase,
            // so each new instance gets its own 32-character id.
            this.TxId = Guid.NewGuid().ToString("N").ToUpper();
        }
        public Devedor devedor { get; set; }
        public Valor valor { get; set; }
        public string chave { get; set; }
        public string solicitacaoPagador { get; set; }
        public Calendario calendario { get; set; }
        public List<InfoAdicional> infoAdicionais { get; set; }
        public string TxId { get; set; }
        [JsonIgnore]
        public string url { get; set; }
        public void Dispose()
        {
            GC.SuppressFinalize(this);
        }
    }
}
