/*
 * Fetches a sale's items through a new ItensVendaRepository on each call. The argument order here
 * is empresa, obra, venda, unlike in DadosVenda.
 */
using Talledex.UAU.ContratosVendas.Interfaces.ContasRecebidas;
using Talledex.UAU.ContratosVendas.Repositorios;

namespace Talledex.UAU.ContratosVendas.ContasRecebidas
{
    class ItensVenda : IItensVenda
    {
        public T[] ConsultarItensVenda<T>(int empresa, string obra, int venda) where T : class, IDtoItensVenda
        {
            ItensVendaRepository repository = new ItensVendaRepository();
            T[] resultado = repository.Consultar<T>(empresa, obra, venda);

            return resultado;
        }
    }
}
