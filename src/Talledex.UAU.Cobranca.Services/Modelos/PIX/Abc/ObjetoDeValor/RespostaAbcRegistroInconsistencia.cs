using System.Collections.Generic;

namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Abc.ObjetoDeValor
{
    /// <summary>
    /// Body of a refused registration: the fields the bank rejected.
    /// </summary>
    public class RespostaAbcRegistroInconsistencia
    {
        public List<ViolacoesInconsistenciaRegistro> violacoes { get; set; }
    }
}
