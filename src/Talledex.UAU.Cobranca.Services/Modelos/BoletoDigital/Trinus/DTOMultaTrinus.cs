/*
 * Fine settings shaped like the interest block: a string amount and an int day count that defaults
 * to zero.
 */
using Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus
{
    public class DTOMultaTrinus : IDTOMultaTrinus
    {
        public string codigo_tipo_multa { get; set; }
        public int quantidade_dias_multa { get; set; }
        public string valor_multa { get; set; }
    }
}
