/*
 * Holds a renegotiation approval request: the AprovaManutencao flag plus company, work and sale.
 */
namespace Talledex.UAU.ContratosVendas.AppServices.Manutencao.Renegociacao.Interfaces
{
    public interface IDadosRenegociacaoModel
    { 
        bool AprovaManutencao { get; set; }

        short Empresa { get; set; }

        string Obra { get; set; }

        int Venda { get; set; }
    }
}
