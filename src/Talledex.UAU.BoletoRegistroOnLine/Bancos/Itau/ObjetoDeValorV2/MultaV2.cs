/*
 * Fine settings: type code, date, percentage and amount, all held as text.
 */
namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Itau.ObjetoDeValorV2
{
    public class MultaV2
    {
        public string codigo_tipo_multa { get; set; }
        public string data_multa { get; set; }
        public string percentual_multa { get; set; }
        public string valor_multa { get; set; }
    }
}
