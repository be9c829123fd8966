/*
 * Lists approved invoices joined with their company for a SQL Server database through Dapper. The
 * query starts with no filters and appends a clause for each argument given: companies, start
 * date, end date. Dapper splits each joined row into the invoice DTO and its company, and the
 * company is attached to the DTO before it is returned.
 */
using Dapper;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Dto.Models;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Dto;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;

namespace Talledex.UAU.Dal.NotasFiscais.Services.SqlServer
{
  [SqlServerName]
  internal class NotasFiscaisAprovadasService : UauSqlServiceBase, INotasFiscaisAprovadasService
  {
    public NotasFiscaisAprovadasService(IDbTransaction pUAUTransaction) : base(pUAUTransaction)
    {

    }

    public IEnumerable<IDtoNotasFiscaisAprovadas> GetNotasFiscaisAprovadasByEmpresaAndData(IEnumerable<short> empresas, DateTime? dataInicial, DateTime? dataFinal)
    {
      // WHERE 1=1 lets each optional filter below be appended with a leading AND, whichever of
      // them are present.
      var sql = @"SELECT NotasFiscaisAprovadas.*, Empresas.*
                          FROM NotasFiscaisAprovadas
                            INNER JOIN Empresas ON NotasFiscaisAprovadas.Empresa_nfa = Empresas.Codigo_emp
                          WHERE 1=1";

      // A null or empty company list adds no filter, so notes of every company are returned.
      if (empresas != null && empresas.Any())
        sql += " AND Empresa_nfa IN @Empresas";

      if (dataInicial.HasValue)
        sql += " AND Data_nfa >= @DataInicial";

      if (dataFinal.HasValue)
        sql += " AND Data_nfa <= @DataFinal";

      // Columns up to Codigo_emp map to the DTO and the columns from Codigo_emp onward map to
      // Empresas, so the Empresas columns must come after the note columns in the SELECT.
      return UAUConnection.Query<DtoNotasFiscaisAprovadas, Empresas, DtoNotasFiscaisAprovadas>(sql, (nota, emp) =>
      {
        nota.Empresa = emp;
        return nota;
      }, new { Empresas = empresas, DataInicial = dataInicial, DataFinal = dataFinal }, UAUTransaction, splitOn: "Codigo_emp");
    }
  }
}
