/*
 * Interest settings: the amount is a string sent verbatim, and the day count is an int that
 * defaults to zero.
 */
using Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus
{
    public class DTOJurosTrinus: IDTOJurosTrinus
    {
        public string codigo_tipo_juros { get; set; }

        public string valor_juros { get; set; }

        public int quantidade_dias_juros { get; set; }

    }
}
