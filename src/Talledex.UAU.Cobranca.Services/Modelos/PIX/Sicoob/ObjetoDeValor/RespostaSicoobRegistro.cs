/*
 * Pairs two RespostaSicoob values; neither is created here, so both start null.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Sicoob.ObjetoDeValor
{
    public class RespostaSicoobRegistro
    {
        public RespostaSicoob RespostaRegistro { get; set; }
        public RespostaSicoob RespostaTxId { get; set; }

    }
}
