/*
 * Settings for accepting divergent payments: the authorization and receipt type codes, plus
 * minimum and maximum bounds given both as values and as percentages. All are text, written as
 * assigned.
 */
namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Itau.ObjetoDeValorV2
{
    public class Recebimento_divergente
    {
        public string codigo_tipo_autorizacao { get; set; }
        public string codigo_tipo_recebimento { get; set; }
        public string valor_minimo { get; set; }
        public string valor_maximo { get; set; }
        public string percentual_minimo { get; set; }
        public string percentual_maximo { get; set; }
    }
}
