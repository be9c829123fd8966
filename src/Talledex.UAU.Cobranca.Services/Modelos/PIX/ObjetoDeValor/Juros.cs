/*
 * Pairs a short modalidade code with valorPerc held as a string.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.ObjetoDeValor
{
    public class Juros
    {
        public short modalidade { get; set; }
        public string valorPerc { get; set; }
    }

}
