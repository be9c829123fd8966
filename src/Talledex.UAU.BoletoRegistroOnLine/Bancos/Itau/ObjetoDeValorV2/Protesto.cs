/*
 * Protest flag and day count; the count is an int, so it serializes as a JSON number.
 */
namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Itau.ObjetoDeValorV2
{
    public class Protesto
    {
        public bool protesto { get; set; }
        public int quantidade_dias_protesto { get; set; }
    }
}
