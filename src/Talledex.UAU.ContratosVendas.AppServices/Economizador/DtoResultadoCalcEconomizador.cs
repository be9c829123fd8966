/*
 * Plain data holder for five integer counters exposed through IDtoResultadoCalcEconomizador; it
 * has no logic, and the empty constructor leaves every counter at zero.
 */
using Talledex.UAU.ContratosVendas.Interfaces.Economizador;

namespace Talledex.UAU.ContratosVendas.AppServices.Economizador
{
    class DtoResultadoCalcEconomizador : IDtoResultadoCalcEconomizador
    { 
        public int TBolEmitidos {get; set;}
        public int TBolPagos{ get; set; }
        public int TBolBaixadoNaoPago{ get; set; }

        public int TBolComMnt{ get; set; }

        public int TValorTarifa{ get; set; }
        public DtoResultadoCalcEconomizador()
        {

        }
    }
}
