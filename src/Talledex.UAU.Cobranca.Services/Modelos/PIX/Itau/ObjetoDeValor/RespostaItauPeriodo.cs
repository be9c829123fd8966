/*
 * Lists RespostaItau entries under cobs; the list is null unless assigned.
 */
using System.Collections.Generic;

namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Itau.ObjetoDeValor
{
    public class RespostaItauPeriodo
    {
        public List<RespostaItau> cobs { get; set; }
    }
}
