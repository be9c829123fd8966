/*
 * Holds a sale's company, obra and number with a maintenance-approval flag.
 */
namespace Talledex.UAU.ContratosVendas.Interfaces.Manutencao
{
    public interface IDadosRenegociacaoDTO
    {
        bool AprovarManutencao { get; set; }
        short Empresa { get; set; }
        string Obra { get; set; }
        int Venda { get; set; }
    }
}
