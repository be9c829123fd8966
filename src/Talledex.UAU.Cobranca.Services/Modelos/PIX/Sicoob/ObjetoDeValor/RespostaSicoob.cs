/*
 * Holds a charge record with calendar, debtor, amount, status, brcode and a sequence of Pix
 * entries. The constructor fills every nested object, so a new instance has no null sections;
 * revisao defaults to zero.
 */
using Talledex.UAU.Cobranca.Services.Modelos.PIX.ObjetoDeValor;

using System.Collections.Generic;


namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Sicoob.ObjetoDeValor
{
    public class RespostaSicoob
    {
        public RespostaSicoob()
        {
            this.calendario = new Calendario();
            this.devedor = new Devedor();
            this.valor = new Valor();
            // pix is typed IEnumerable<Pix> but starts as an empty List, so enumerating it yields
            // nothing until it is replaced.
            this.pix = new List<Pix>();  
        }
        public Calendario calendario { get; set; }
        public string txid { get; set; }
        public int revisao { get; set; }
        public Devedor devedor { get; set; }
        public string location { get; set; }
        public string status { get; set; }
        public Valor valor { get; set; }
        public string chave { get; set; }
        public string solicitacaoPagador { get; set; }
        public string brcode { get; set; }
        public IEnumerable<Pix> pix { get; set; }
    }
}
