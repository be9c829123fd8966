/*
 * Inserts, deletes and queries rows of PessoasVinculoHCM, each of which ties a person code to a
 * company, type and registration triple. Every method is a single Dapper call on the base class's
 * connection inside its transaction. Parameters come from an anonymous object or from the entity's
 * own properties. The lookups differ only in their filter: one exact triple, a company alone, or
 * every row of the person found through a triple.
 */
using System.Collections.Generic;
using System.Data;
using Dapper;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Integracoes.Services.SqlServer
{
    [SqlServerName]
    internal class PessoasVinculoHCMService : UauSqlServiceBase, IPessoasVinculoHCMService
    {
        public PessoasVinculoHCMService(IDbTransaction transaction) : base(transaction)
        {

        }
        
        public bool CadastreVinculoPessoa(IPessoasVinculoHCM pessoasVinculoHCM)
        {
            // Num_pvh is left out of the column list. Each @ name binds to the property of the
            // same name on the passed entity.
            var query = @$"INSERT INTO PessoasVinculoHCM (
                            CodPes_pvh,
                            EmpresaHCM_pvh,
                            TipoHCM_pvh,
                            NumCadHCM_pvh,
                            UsrAlteracao_pvh,
                            DtAlteracao_pvh
                        ) VALUES (
                            @CodPes_pvh,
                            @EmpresaHCM_pvh,
                            @TipoHCM_pvh,
                            @NumCadHCM_pvh,
                            @UsrAlteracao_pvh,
                            @DtAlteracao_pvh
                        )";

            // Returns true only when exactly one row was inserted.
            return this.UAUConnection.Execute(query, pessoasVinculoHCM, this.UAUTransaction) == 1;
        }

        public bool DeleteListaVinculoPessoas(string numEmp, string tipcol, string numCad)
        {
            // Removes every row whose company, type and registration all match.
            var query = @$"delete from PessoasVinculoHCM
                        where
                           EmpresaHCM_pvh = @numEmp AND
                           TipoHCM_pvh = @tipcol AND
                           NumCadHCM_pvh = @numCad";
            
            // The result is true only when exactly one row was removed. With zero or several
            // matches it is false, although the delete has still run inside the transaction.
            return this.UAUConnection.Execute(query, new{ numEmp, tipcol, numCad}, UAUTransaction) == 1;
        }

        public List<IPessoasVinculoHCM> ObtenhaCorrespondencias(string numEmp, string tipCol, string numCad)
        {
            // The subquery takes the person code of one row matching the triple. The outer query
            // then returns all links of that person, including links for other companies or
            // registrations. When the triple matches nothing, the IN set is empty and no rows come
            // back.
            var query = @$"SELECT Num_pvh,
                        CodPes_pvh,
	                    EmpresaHCM_pvh,
                        TipoHCM_pvh,
                        NumCadHCM_pvh,
	                    UsrAlteracao_pvh,
                        DtAlteracao_pvh
                    FROM [PessoasVinculoHCM]
                    WHERE
                        CodPes_pvh in 
                        (
                            select top (1)
                                p.CodPes_pvh
                            from
                                PessoasVinculoHCM p
                            where
                                p.EmpresaHCM_pvh = @numEmp AND
                                p.TipoHCM_pvh = @tipcol AND
                                p.NumCadHCM_pvh = @numCad
                        )";

            return UAUConnection.Query<PessoasVinculoHCM>(query, new {numEmp, tipCol, numCad}, UAUTransaction).AsList<IPessoasVinculoHCM>();
        }

        public List<IPessoasVinculoHCM> ObtenhaListaPessoasVinculo(string numEmp, string tipcol, string numCad)
        {
            var query = @$"SELECT Num_pvh,
                        CodPes_pvh,
	                    EmpresaHCM_pvh,
                        TipoHCM_pvh,
                        NumCadHCM_pvh,
	                    UsrAlteracao_pvh,
                        DtAlteracao_pvh
                    FROM [PessoasVinculoHCM]
                    WHERE
                        EmpresaHCM_pvh = @numEmp AND
                        TipoHCM_pvh = @tipcol AND
                        NumCadHCM_pvh=@numCad";
            // Unlike ObtenhaCorrespondencias, this returns only the rows that carry exactly this
            // triple.
            return this.UAUConnection.Query<PessoasVinculoHCM>(query, new {numEmp, tipcol, numCad}, UAUTransaction).AsList<IPessoasVinculoHCM>();
        }
        
        public List<IPessoasVinculoHCM> ObtenhaListaVinculosEmp(int numEmp)
        {
            var query = @$"SELECT Num_pvh,
                        CodPes_pvh,
	                    EmpresaHCM_pvh,
                        TipoHCM_pvh,
                        NumCadHCM_pvh,
	                    UsrAlteracao_pvh,
                        DtAlteracao_pvh
                    FROM [PessoasVinculoHCM]
                    WHERE
                        EmpresaHCM_pvh = @numEmp";
            // Returns every link of the company, whatever its type and registration, and an empty
            // list when the company has none.
            return this.UAUConnection.Query<PessoasVinculoHCM>(query, new {numEmp}, UAUTransaction).AsList<IPessoasVinculoHCM>();
        }
    }
}
