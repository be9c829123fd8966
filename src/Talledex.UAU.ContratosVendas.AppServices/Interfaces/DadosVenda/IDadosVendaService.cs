/*
 * Declares a single query that returns a sale's data rows, selected by company, sale number and
 * work, as the caller's type T.
 */
using Talledex.UAU.ContratosVendas.AppService.ContasRecebidas;
using System.Collections.Generic;

namespace Talledex.UAU.ContratosVendas.AppServices.Interfaces.DadosVenda
{
    public interface IDadosVendaService
    {
        List<T> ConsultarDadosDaVenda<T>(int empresa, int numVenda, string obra) where T : class, IDadosVenda;
    }
}
