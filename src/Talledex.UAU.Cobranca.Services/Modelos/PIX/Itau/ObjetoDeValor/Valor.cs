/*
 * Holds only the original amount, kept as a string.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Itau.ObjetoDeValor
{
    public class Valor
    {
        public string original { get; set; }
    }
}
