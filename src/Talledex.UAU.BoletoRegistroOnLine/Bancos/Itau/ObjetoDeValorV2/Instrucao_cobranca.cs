/*
 * One instruction entry: its code and day count as text, and a dia_util flag written as a JSON
 * boolean.
 */
namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Itau.ObjetoDeValorV2
{
    public class Instrucao_cobranca
    {
        public string codigo_instrucao_cobranca { get; set; }
        public string quantidade_dias_apos_vencimento { get; set; }
        public bool dia_util { get; set; }
    }
}
