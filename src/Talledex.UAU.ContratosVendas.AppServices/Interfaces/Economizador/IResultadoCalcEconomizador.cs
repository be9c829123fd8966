/*
 * Holds the counts produced by CalculaEconomiaBoleto<T>. Every member is an int, including
 * TValorTarifa.
 */
namespace Talledex.UAU.ContratosVendas.AppServices.Interfaces.Economizador
{
    public interface IResultadoCalcEconomizador
    {
        int TBolEmitidos { get; set; }
        int TBolPagos { get; set; }
        int TBolComMnt { get; set; }
        int TValorTarifa { get; set; }
        int TBolCancelados { get; set; }
        int TBolComInst { get; set; }
    }
}
