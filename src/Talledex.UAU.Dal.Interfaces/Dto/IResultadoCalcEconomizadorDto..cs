/*
 * Holds six integer counters on IDataBase; TValorTarifa is also an int, so it carries no
 * fractional part.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IResultadoCalcEconomizadorDto :IDataBase
    {
        int TBolEmitidos { get; set; }
        int TBolPagos { get; set; }
        int TBolCancelados { get; set; }
        int TBolComMnt { get; set; }
        int TBolComInst { get; set; }
        int TValorTarifa { get; set; }
    }
}
