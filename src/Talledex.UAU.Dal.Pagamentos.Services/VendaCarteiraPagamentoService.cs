/*
 * Reads, updates, inserts and deletes VendaCarteiraProcPag rows, where the read and the delete
 * select every row whose Idvc_vcproc equals the given id. All calls go through the connection and
 * transaction of UauSqlServiceBase, so their effects belong to the transaction passed to the
 * constructor.
 */
using Dapper;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;
using System.Data;

namespace Talledex.UAU.Dal.Pagamentos.Services
{
    [SqlServerName]
    internal class VendaCarteiraPagamentoService : UauSqlServiceBase, Contracts.Services.IVendaCarteiraPagamentoService
    {
        public VendaCarteiraPagamentoService(IDbTransaction transaction) : base(transaction) { }

        public void AtualizaVendaCarteiraProcPag(IVendaCarteiraProcPag obj)
        {
            this.Update<IVendaCarteiraProcPag>(obj);
        }

        public IEnumerable<IVendaCarteiraProcPag> BuscarVendaCarteiraProcPag_PorIdvc(int id_vc)
        {
            // Dapper's Query buffers all rows by default, so the returned sequence can be
            // enumerated more than once without running the SQL again.
            var s = this.UAUConnection.Query<VendaCarteiraProcPag>("SELECT * FROM VendaCarteiraProcPag WHERE Idvc_vcproc = @Id_vc", new { Id_vc = id_vc }, this.UAUTransaction);
            return s;
        }

        public void ExcluirVendaCarteiraProcPag_PorIdVc(int id_vc)
        {
            // Removes every row for the id in one statement. Query is used only to execute it, and
            // no rows are read back.
            this.UAUConnection.Query<VendaCarteiraProcPag>("DELETE FROM VendaCarteiraProcPag WHERE Idvc_vcproc = @Id_vc", new { Id_vc = id_vc }, this.UAUTransaction);
        }

        public void InserirListaVendaCarteiraProcPag(IVendaCarteiraProcPag[] obj)
        {
            this.InsertBulk<IVendaCarteiraProcPag>(obj, 0);
        }

        public long InserirVendaCarteiraProcPag(IVendaCarteiraProcPag obj)
        {
            return this.Insert<IVendaCarteiraProcPag>(obj);
        }
    }
}
