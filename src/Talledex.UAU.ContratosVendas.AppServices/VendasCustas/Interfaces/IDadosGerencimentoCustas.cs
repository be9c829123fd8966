/*
 * Holds one cost installment's company, work, sale, installment number, installment type and
 * general installment number.
 */
namespace Talledex.UAU.ContratosVendas.AppServices.VendasCustas.Interfaces
{
    public interface IDadosGerencimentoCustas
    {
        int Empresa { get; set; }

        string Obra { get; set; }

        int Venda { get; set; }

        int NumeroParcela { get; set; }

        string TipoParcela { get; set; }

        int NumeroGeralParcela { get; set; }
    }
}
