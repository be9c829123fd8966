/*
 * Amount breakdown for a charge; the money parts are double, but Desconto is a short and so holds
 * whole numbers only.
 */
using Talledex.UAU.Cobranca.Services.Interfaces;
using Talledex.UAU.Repositorio;

namespace Talledex.UAU.Cobrancas.Services.Modelos
{
    public class DTOValor : IValor
    {
        public double Original { get; set; }

        public double Abatimento { get; set; }

        public short Desconto { get; set; }

        public double Juros { get; set; }

        public double Multa { get; set; }
    }
}
