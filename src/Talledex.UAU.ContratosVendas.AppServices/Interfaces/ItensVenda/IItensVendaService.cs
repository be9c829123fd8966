/*
 * Declares a single query that returns a sale's items as the caller's type T. The parameter order
 * is empresa, obra, venda.
 */
using Talledex.UAU.ContratosVendas.AppService.ContasRecebidas;
using System.Collections.Generic;

namespace Talledex.UAU.ContratosVendas.AppServices.Interfaces.ItensVenda
{
    public interface IItensVendaService
    {
        List<T> ConsultarItensDaVenda<T>(int empresa, string obra, int venda) where T : class, IItensVenda;
    }
}
