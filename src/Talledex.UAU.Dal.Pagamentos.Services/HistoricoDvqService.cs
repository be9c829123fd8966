/*
 * Reads the HistoricoDVQ rows of one installment with a single query filtered by company, obra,
 * process and installment. Dapper maps the rows onto HistoricoDvq objects, and the query runs on
 * the transaction given to the constructor, so it also sees that transaction's uncommitted
 * changes.
 */
using Dapper;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;
using System.Data;

namespace Talledex.UAU.Dal.Pagamentos.Services
{
    [SqlServerName]
    public class HistoricoDvqService : UauSqlServiceBase, IHistoricoDvqService
    {
        public HistoricoDvqService(IDbTransaction transaction) : base(transaction) { }

        public IEnumerable<IHistoricoDvq> ConsultarHistoricoDvqdaParcela(int empresa, string obra, int processo, int parcela)
        {
            // num_hdvq only drives the sort, so rows come back with the highest num_hdvq first and
            // that column is not loaded.
            string strSQL =
                    " SELECT ValorConf_hdvq, AcaoConf_hdvq, DataAlter_hdvq, UserAlter_hdvq, Empresa_hdvq, Obra_hdvq, Processo_hdvq, Parcela_hdvq " +
                    " FROM HistoricoDVQ " +
                    " WHERE Empresa_hdvq = @Empresa AND Obra_hdvq = @Obra" +
                    "	AND Processo_hdvq = @Processo AND Parcela_hdvq = @Parcela " + 
                    " ORDER BY num_hdvq DESC ";

            return UAUConnection.Query<HistoricoDvq>(strSQL, new { Empresa = empresa, Obra = obra, Processo = processo, Parcela = parcela }, base.UAUTransaction);
        }
    }
}
