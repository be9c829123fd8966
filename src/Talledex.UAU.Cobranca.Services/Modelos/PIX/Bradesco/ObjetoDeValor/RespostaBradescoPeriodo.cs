/*
 * List of charges; null when the cobs key is absent.
 */
using System.Collections.Generic;

namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Bradesco.ObjetoDeValor
{
    public class RespostaBradescoPeriodo
    {
       public List<RespostaBradesco> cobs { get; set; }
    }
}
