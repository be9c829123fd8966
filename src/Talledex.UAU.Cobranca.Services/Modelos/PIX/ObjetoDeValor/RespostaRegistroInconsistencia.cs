using System.Collections.Generic;

namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.ObjetoDeValor
{
    /// <summary>
    /// Body of a refused registration: the rules the request broke.
    /// </summary>
    public class RespostaRegistroInconsistencia
    {
        public List<ViolacoesInconsistenciaRegistro> violacoes { get; set; }
    }
}
