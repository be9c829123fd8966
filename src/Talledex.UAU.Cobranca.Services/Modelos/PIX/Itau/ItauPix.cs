/*
 * Builds a charge body that implements IPix. The constructor creates the debtor, amount and
 * calendar objects, an empty infoAdicionais list and a TxId, so no nested object is null on a new
 * instance, while location, revisao and status stay null until set. Dispose only suppresses
 * finalization.
 */
using Talledex.UAU.Cobranca.Services.Interfaces;
using Talledex.UAU.Cobranca.Services.Modelos.PIX.Itau.ObjetoDeValor;
using Talledex.UAU.Cobrancas.Services.Modelos.PIX.Itau.ObjetoDeValor;

using Newtonsoft.Json;

using System;
using System.Collections.Generic;

namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Itau
{
    public class ItauPix : IPix
    {
        public ItauPix()
        {
            this.devedor = new Devedor();
            this.valor = new Valor();
            this.calendario = new Calendario();
            this.infoAdicionais = new List<InfoAdicional>();
            // "N" formats the Guid as 32 hex digits without hyphens and ToUpper makes them
            // uppercase, giving a 32-character id unique to this instance.
            this.TxId = Guid.NewGuid().ToString("N").ToUpper();
        }

        public Devedor devedor { get; set; }
        public Valor valor { get; set; }
        public string chave { get; set; }
        public string TxId { get; set; }
        public Calendario calendario { get; set; }
        public List<InfoAdicional> infoAdicionais { get; set; }
        public string location { get; set; }
        public int? revisao { get; set; }
        public string solicitacaoPagador { get; set; }
        public string status { get; set; }
        /// <summary>
        /// Newtonsoft.Json skips url, so it stays available in code without reaching the request
        /// body.
        /// </summary>
        [JsonIgnore]
        public string url { get; set; }

        public void Dispose()
        {
            GC.SuppressFinalize(this);
        }

    }
}
