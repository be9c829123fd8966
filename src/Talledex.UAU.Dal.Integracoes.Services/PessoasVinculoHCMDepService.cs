/*
 * Stores, looks up and deletes rows of PessoasVinculoHCMDep, each of which points at a
 * PessoasVinculoHCM row through NumPvh_pvhd and carries a person code and a CodDepHCM_pvhd code.
 * The lookup and the delete that take company, type and registration first resolve them to one
 * PessoasVinculoHCM number through a TOP(1) subquery, then filter on CodDepHCM_pvhd. All SQL runs
 * with Dapper on the base class's connection and transaction, so inserts and deletes are committed
 * or rolled back together with the caller's transaction.
 */
using System.Collections.Generic;
using System.Data;
using Dapper;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Dto.Models;
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Integracoes.Services.SqlServer
{
    [SqlServerName]
    internal class PessoasVinculoHCMDepService : UauSqlServiceBase, IPessoasVinculoHCMDepService
    {

        public PessoasVinculoHCMDepService(IDbTransaction transaction) : base(transaction)
        {

        }
        
        public bool CadastreVinculoPessoa(IPessoasVinculoHCMDep pessoasVinculoHCM)
        {
            using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var serv = unit.NewService<IPessoasVinculoHCMService>();
            }

            // Dapper fills each @ name from the same-named property of the passed object, so the
            // entity must expose NumPvh_pvhd, CodPes_pvhd and CodDepHCM_pvhd. Num_pvhd is not in
            // the column list.
            var query = @$"INSERT INTO PessoasVinculoHCMDep (
                            NumPvh_pvhd,
                            CodPes_pvhd,
                            CodDepHCM_pvhd
                        ) VALUES (
                            @NumPvh_pvhd,
                            @CodPes_pvhd,
                            @CodDepHCM_pvhd
                        )";

            // Returns true only when exactly one row was inserted.
            return this.UAUConnection.Execute(query, pessoasVinculoHCM, this.UAUTransaction) == 1;
        }
        
        public List<IPessoasVinculoHCMDep> ObtenhaCorrespondencias(string numEmp, string tipCol, string numCad, string numDep)
        {
            // The query works from the inside out. The innermost query picks one Num_pvh for the
            // company, type and registration. The middle query picks one CodPes_pvhd among rows of
            // that link with the given CodDepHCM_pvhd. The outer query then returns every row with
            // that person code, under any link. For example, if link 7 has a row with code '2' for
            // person 55, all rows of person 55 come back. Without ORDER BY, SQL Server decides
            // which row each TOP(1) takes when several match.
            var query = @$"SELECT Num_pvhd,
                        NumPvh_pvhd,
	                    CodPes_pvhd,
                        CodDepHCM_pvhd
                    FROM [PessoasVinculoHCMDep]
                    WHERE
                        CodPes_pvhd IN 
                        (
                            SELECT TOP(1)
	                            CodPes_pvhd
                            FROM [PessoasVinculoHCMDep]
                            WHERE
                                NumPvh_pvhd in 
                                (
                                    select top (1)
                                        p.Num_pvh
                                    from
                                        PessoasVinculoHCM p
                                    where
                                        p.EmpresaHCM_pvh = @numEmp AND
                                        p.TipoHCM_pvh = @tipcol AND
                                        p.NumCadHCM_pvh = @numCad
                                ) AND
                                CodDepHCM_pvhd = @numDep
                        )
                    ";

            // Returns an empty list rather than null when the subqueries match nothing.
            return UAUConnection.Query<PessoasVinculoHCMDep>(query, new {numEmp, tipCol, numCad, numDep}, UAUTransaction).AsList<IPessoasVinculoHCMDep>();
        }

        public void ExcluaVinculo(string numEmp, string tipCol, string numCad, string numDep)
        {
            // Deletes the rows that belong to the single link chosen by the same TOP(1) subquery
            // as ObtenhaCorrespondencias and that carry the given CodDepHCM_pvhd. The affected-row
            // count is discarded, so a call that matches nothing returns normally.
            var query = @$"delete from
                                PessoasVinculoHCMDep 
                            WHERE
                                NumPvh_pvhd in 
                                (
                                    select top (1)
                                        p.Num_pvh
                                    from
                                        PessoasVinculoHCM p
                                    where
                                        p.EmpresaHCM_pvh = @numEmp AND
                                        p.TipoHCM_pvh = @tipcol AND
                                        p.NumCadHCM_pvh = @numCad
                                ) AND
                                CodDepHCM_pvhd = @numDep";
            
            UAUConnection.Execute(query, new {numEmp, tipCol, numCad, numDep}, UAUTransaction);
        }
        
        public List<IPessoasVinculoHCMDep> ObtenhaListaPessoasVinculoDep(int numPvh, string numDep)
        {
            var query = @$"SELECT Num_pvhd,
                        NumPvh_pvhd,
	                    CodPes_pvhd,
                        CodDepHCM_pvhd
                    FROM [PessoasVinculoHCMDep]
                    WHERE
                        NumPvh_pvhd = @numPvh AND
                        CodDepHCM_pvhd= @numDep";
            // Filters directly on a known link number instead of resolving it from company, type
            // and registration.
            return this.UAUConnection.Query<PessoasVinculoHCMDep>(query, new {numPvh, numDep}, UAUTransaction).AsList<IPessoasVinculoHCMDep>();
        }
        
        public List<IDtoPessoasVinculoHCMDep> ObtenhaListaVinculosEmp(int numEmp) 
        {
            // Uses multi-mapping: each joined row is split where the column Num_pvh begins. The
            // PessoasVinculoHCMDep columns fill the DTO and the PessoasVinculoHCM columns fill a
            // separate entity.
            return this.UAUConnection.Query<DtoPessoasVinculoHCMDep, PessoasVinculoHCM, DtoPessoasVinculoHCMDep>(
                                        @"SELECT [PessoasVinculoHCMDep].*,
                        PessoasVinculoHCM.*
                    FROM [PessoasVinculoHCMDep]
                        INNER JOIN PessoasVinculoHCM ON PessoasVinculoHCM.Num_pvh = PessoasVinculoHCMDep.NumPvh_pvhd
                    WHERE
                        PessoasVinculoHCM.EmpresaHCM_pvh = @numEmp",
                            (item1, item2) => 
                            {
                                // Attaches the link row to its DTO. A link with several
                                // PessoasVinculoHCMDep rows yields one DTO per row, each with its
                                // own Colaborador object.
                                item1.Colaborador = item2;
                                return item1;
                            },
                        splitOn:"Num_pvh",
                        param: new {numEmp= numEmp}
                        ,transaction: this.UAUTransaction
            ).AsList<IDtoPessoasVinculoHCMDep>();
        }
    }
}
