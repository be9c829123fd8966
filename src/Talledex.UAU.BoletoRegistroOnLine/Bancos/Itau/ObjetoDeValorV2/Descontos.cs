/*
 * One discount entry: its date, amount and percentage, all held as text.
 */
namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Itau.ObjetoDeValorV2
{
    public class Descontos
    {
        public string data_desconto { get; set; }
        public string valor_desconto { get; set; }
        public string percentual_desconto { get; set; }
    }
}
