/*
 * Pairs a Trinus discount type code with a list of dated discount values.
 */
using System.Collections.Generic;

namespace Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital
{
    public interface IDTODescontoCondicional
    {
        string codigo_tipo_desconto { get; set; }
        List<IDTODescontos> descontos { get; set; }
    }
}
