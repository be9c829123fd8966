/*
 * Charge lookup response shaped like RespostaAbc, with an added pix list. The constructor
 * pre-creates the nested sections and both collections, so absent keys leave them empty rather
 * than null.
 */
using System.Collections.Generic;
using Talledex.UAU.Cobranca.Services.Modelos.PIX.ObjetoDeValor;

namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Abc.ObjetoDeValor
{
    public class RespostaAbcTxID
    {
        public RespostaAbcTxID()
        {
            this.calendario = new Calendario();
            this.devedor = new Devedor();
            this.recebedor = new Recebedor();
            this.valor = new Valor();
            this.infoAdicionais = new List<InfoAdicional>();
            this.pix = new List<Pix>();
        }
        public Calendario calendario { get; set; }
        public Devedor devedor { get; set; }
        /// <summary>
        /// The constructor leaves this null, unlike the other nested members.
        /// </summary>
        public loc loc { get; set; }
        public Valor valor { get; set; }

        public string chave { get; set; }
        public string solicitacaoPagador { get; set; }
        public IEnumerable<InfoAdicional> infoAdicionais { get; set; }

        public string txid { get; set; }
        public int revisao { get; set; }
        public Recebedor recebedor { get; set; }
        public string status { get; set; }
        public string pixCopiaECola { get; set; }
        /// <summary>
        /// Starts as an empty list; an explicit null in the JSON replaces it with null.
        /// </summary>
        public IEnumerable<Pix> pix { get; set; }
    }
}
