/*
 * Declares deleting several records by a list of ids, an update that takes a header together with
 * its process rows, a lookup of those rows by number, and saving one row with a long result.
 */
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Pagamentos.Interfaces
{
    public interface IVendaCarteiraPagamento 
    {
        bool Deletar(List<int> id_vcs);
        bool Alterar(IVendaCarteira vc, List<IVendaCarteiraProcPag> vcproc);
        List<IVendaCarteiraProcPag> BuscarVendaCarteiraProcPag(int vc);
        long AtualizaGravaVendaCarteiraProcPag(IVendaCarteiraProcPag vcproc);
    }
}
