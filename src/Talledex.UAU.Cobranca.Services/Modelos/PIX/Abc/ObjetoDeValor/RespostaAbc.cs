/*
 * Charge response read by Newtonsoft. The constructor pre-creates the nested objects, so keys
 * missing from the JSON leave empty instances rather than null, unless the JSON sends an explicit
 * null.
 */
using Talledex.UAU.Cobranca.Services.Modelos.PIX.ObjetoDeValor;
using System.Collections.Generic;

namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Abc.ObjetoDeValor
{
    public class RespostaAbc
    {
        public RespostaAbc()
        {
            this.calendario = new Calendario();
            this.devedor = new Devedor();
            this.recebedor = new Recebedor();
            this.valor = new Valor();
            this.infoAdicionais = new List<InfoAdicional>();
        }

        public Calendario calendario { get; set; }
        public string txid { get; set; }
        /// <summary>
        /// An int, not a nullable, so a missing revisao reads as zero.
        /// </summary>
        public int revisao { get; set; }
        public Devedor devedor { get; set; }
        public Recebedor recebedor { get; set; }
        /// <summary>
        /// The constructor does not create this, so it is null whenever the response lacks loc.
        /// </summary>
        public loc loc { get; set; }
        public string status { get; set; }
        public Valor valor { get; set; }
        public string pixCopiaECola { get; set; }

        public string chave { get; set; }
        public string solicitacaoPagador { get; set; }
        public IEnumerable<InfoAdicional> infoAdicionais { get; set; }
    }
}
