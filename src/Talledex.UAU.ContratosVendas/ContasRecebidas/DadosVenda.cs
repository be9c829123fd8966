/*
 * Looks up sale data by company, sale number and works through a new DadosVendaRepository on each
 * call, and returns its array as is.
 */
using Talledex.UAU.ContratosVendas.Interfaces.ContasRecebidas;
using Talledex.UAU.ContratosVendas.Repositorios;

namespace Talledex.UAU.ContratosVendas.ContasRecebidas
{
    class DadosVenda : IDadosVenda
    {
        public T[] ConsultarDadosVenda<T>(int empresa, int numVenda, string obra) where T : class, IDtoDadosVenda
        {
            DadosVendaRepository repository = new DadosVendaRepository();
            T[] resultado = repository.Consultar<T>(empresa, numVenda, obra);

            return resultado;
        }
    }
}
