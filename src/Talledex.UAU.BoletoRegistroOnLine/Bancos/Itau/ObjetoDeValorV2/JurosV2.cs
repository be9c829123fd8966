/*
 * Interest settings: type code, date, percentage and amount, all held as text.
 */
namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Itau.ObjetoDeValorV2
{
    public class JurosV2
    {
        public string codigo_tipo_juros { get; set; }
        public string data_juros { get; set; }
        public string percentual_juros { get; set; }
        public string valor_juros { get; set; }
    }
}
