/*
 * List of charges; null when the response has no cobs key.
 */
using System.Collections.Generic;

namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Abc.ObjetoDeValor
{
    public class RespostaAbcPeriodo
    {
       public List<RespostaAbcTxID> cobs { get; set; }
    }
}
