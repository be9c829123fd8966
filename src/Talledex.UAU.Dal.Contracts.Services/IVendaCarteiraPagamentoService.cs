/*
 * Declares reads, deletes, inserts and updates for IVendaCarteiraProcPag records, with the read
 * and the delete keyed by an int id_vc.
 */
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IVendaCarteiraPagamentoService
    {
        IEnumerable<IVendaCarteiraProcPag> BuscarVendaCarteiraProcPag_PorIdvc(int id_vc);
        void ExcluirVendaCarteiraProcPag_PorIdVc(int id_vc);

        /// <summary>
        /// The bulk insert takes an array and returns nothing, while the single insert returns a
        /// long.
        /// </summary>
        void InserirListaVendaCarteiraProcPag(IVendaCarteiraProcPag[] obj);
        long InserirVendaCarteiraProcPag(IVendaCarteiraProcPag obj);
        void AtualizaVendaCarteiraProcPag(IVendaCarteiraProcPag obj);

    }
}
