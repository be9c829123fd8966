using System.Collections.Generic;

namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Itau.ObjetoDeValor
{
    /// <summary>
    /// Bank answer for a charge: registration, query by txid and period query.
    /// </summary>
    public class RespostaItau
    {
        public Calendario calendario { get; set; }
        public string txid { get; set; }
        public int revisao { get; set; }
        public string location { get; set; }
        public string status { get; set; }
        public Valor valor { get; set; }
        public List<Pix> pix { get; set; }
    }
}
