/*
 * Charge response whose constructor pre-creates every nested object and the pix list, so keys
 * absent from the JSON leave empty instances instead of null.
 */
using System.Collections.Generic;

namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Bradesco.ObjetoDeValor
{
    public class RespostaBradesco
    {
        public RespostaBradesco()
        {
            this.calendario = new Calendario();
            this.devedor = new Devedor();
            this.valor = new Valor();
            this.cobv = new Cobv();
            this.loc = new Loc();
            this.pix = new List<Pix>();
        }


        public string status { get; set; }
        public Calendario calendario { get; set; }
        /// <summary>
        /// Both location and loc exist, and neither is filled from the other.
        /// </summary>
        public string location { get; set; }
        public string txid { get; set; }
        public int revisao { get; set; }
        public Devedor devedor { get; set; }
        public Valor valor { get; set; }
        public Cobv cobv { get; set; }
        public Loc loc { get; set; }

        public string chave { get; set; }
        public string solicitacaoPagador { get; set; }
        /// <summary>
        /// emv and base64 are plain strings, null when the response omits them.
        /// </summary>
        public string emv { get; set; }
        public string base64 { get; set; }

        public IEnumerable<Pix> pix { get; set; }
    }
}
