/*
 * Builds a charge body whose nested debtor, amount and calendar objects and empty infoAdicionais
 * list are all created up front, so a new instance has none of them null. Newtonsoft.Json leaves
 * url out of the JSON, and Dispose only suppresses finalization.
 */
using Talledex.UAU.Cobranca.Services.Modelos.PIX.Bradesco.ObjetoDeValor;

using Newtonsoft.Json;

using System;
using System.Collections.Generic;

namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Bradesco
{
    public class BradescoPix
    {
        public BradescoPix()
        {
            this.devedor = new Devedor();
            this.valor = new Valor();
            this.calendario = new Calendario();
            this.infoAdicionais = new List<InfoAdicionais>();
            // Format "N" drops a Guid's hyphens, leaving 32 hex digits; ToUpper makes them 0-9 and
            // A-F, so each new instance gets its own 32-character id.
            this.TxId = Guid.NewGuid().ToString("N").ToUpper();
        }

        public Devedor devedor { get; set; }
        public Valor valor { get; set; }
        public string chave { get; set; }
        public string TxId { get; set; }
        public Calendario calendario { get; set; }
        public List<InfoAdicionais> infoAdicionais { get; set; }
        public string location { get; set; }
        public int? revisao { get; set; }
        public string solicitacaoPagador { get; set; }
        public string status { get; set; }
        [JsonIgnore]
        public string url { get; set; }

        public void Dispose()
        {
            GC.SuppressFinalize(this);
        }

    }
}
