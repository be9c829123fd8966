/*
 * Reads from SQL Server through Dapper, using the connection and transaction that the base class
 * exposes. One method lists people who can act as legal representatives. The other returns the
 * partners of a special contract as a two-element list: a comma-separated string of partner
 * company codes at index 0 and one of partner person codes at index 1, with null in either slot
 * when that kind has no rows.
 */
using Dapper;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Dto.Models;
using Talledex.UAU.Dal.Entity;
using Talledex.UAU.Dal.Interfaces.Dto;
using System.Collections.Generic;
using System.Data;
using System.Linq;

namespace Talledex.UAU.Dal.Recebimentos.Services
{
    [SqlServerName]
    internal class ContratoSocialService : UauSqlServiceBase, IContratoSocialService
    {
        /// <summary>
        /// The transaction is passed to the base class, and both queries run with UAUTransaction.
        /// </summary>
        public ContratoSocialService(IDbTransaction transaction) : base(transaction)
        {
        }

        /// <summary>
        /// Selects people whose Tipo_pes and AtInat_pes are both 0, and Dapper maps cod_pes and
        /// nome_pes onto RepresentanteLegalDto by column name.
        /// </summary>
        public IEnumerable<IRepresentanteLegalDto> ListarRepresentantesLegais()
        {
            return UAUConnection.Query<RepresentanteLegalDto>(" SELECT cod_pes, nome_pes FROM Pessoas\n" +
              "  WHERE Tipo_pes = 0\n" +
              "  AND AtInat_pes = 0", transaction: UAUTransaction);
        }

        public IEnumerable<string> ListarSociosContratoEspecial(short empresa, int numContrato)
        {
            // STUFF(..., 1, 2, '') strips the leading ", " from the FOR XML PATH concatenation, so
            // partner codes 3 and 7 become "3, 7". The UNION takes its column names from the first
            // branch, so the person branch's Empresa_cesp is filtered as EmpresaCe_cese. Grouping
            // yields at most one row per Tipo for a given company and contract.
            var socios = UAUConnection.Query(" SELECT Tipo, Socios FROM ( \n" +
                " \tSELECT 1 AS Tipo, EmpresaCe_cese, NumContrato_ce,  \n" +
                " \t\t\tSTUFF(( \n" +
                " \t\t\t\tSELECT  ', ' + CAST(EmpresaSocia_cese AS VARCHAR) \n" +
                " \t\t\t\tFROM ContratoEspecialSocioEmpresa B \n" +
                " \t\t\t\tWHERE ISNULL(B.EmpresaCe_cese, '') = ISNULL(A.EmpresaCe_cese, '') \n" +
                "               AND ISNULL(B.NumContrato_ce, '') = ISNULL(A.NumContrato_ce, '') \n" +
                " \t\t\t\tORDER BY EmpresaSocia_cese \n" +
                " \t\t\t\tFOR XML PATH('')), 1, 2, '' \n" +
                " \t\t\t) AS Socios \n" +
                " \t\tFROM ContratoEspecialSocioEmpresa A \n" +
                " \t\tGROUP BY  EmpresaCe_cese, NumContrato_ce \n" +
                " \tUNION ALL \n" +
                " \tSELECT 0 AS Tipo, Empresa_cesp, NumContrato_ce,  \n" +
                " \t\t\tSTUFF(( \n" +
                " \t\t\t\tSELECT  ', ' + CAST(CodPes_cesp AS VARCHAR) \n" +
                " \t\t\t\tFROM ContratoEspecialSocioPessoa B \n" +
                " \t\t\t\tWHERE ISNULL(B.Empresa_cesp, '') = ISNULL(A.Empresa_cesp, '') \n" +
                "               AND ISNULL(B.NumContrato_ce, '') = ISNULL(A.NumContrato_ce, '') \n" +
                " \t\t\t\tORDER BY CodPes_cesp \n" +
                " \t\t\t\tFOR XML PATH('')), 1, 2, '' \n" +
                " \t\t\t) AS Socios \n" +
                " \t\tFROM ContratoEspecialSocioPessoa A \n" +
                " \t\tGROUP BY Empresa_cesp, NumContrato_ce \n" +
                " \t) AS SociosEmpresa \n" +
                " WHERE EmpresaCe_cese = @Empresa AND NumContrato_ce = @NumContrato \n" +
                " ORDER BY Tipo DESC ",
                new { Empresa = empresa, NumContrato = numContrato }, UAUTransaction).ToList();

            var listaSocios = new List<string>();

            // Rows are ordered by Tipo descending, so a Tipo 1 (company) row comes
            // first. With no matching rows, socios[0] throws rather than returning empty
            // lists.
            if ((int)socios[0].Tipo == 1)
            {
                listaSocios.Add(socios[0].Socios);

                // A second row can only be the person (Tipo 0) row.
                if (socios.Count == 2)
                {
                    listaSocios.Add(socios[1].Socios);
                }
                else
                {
                    // Null keeps person partners at index 1 for callers.
                    listaSocios.Add(null);
                }
            }
            else
            {
                // Only person partners exist, so index 0 is null to keep the fixed positions.
                listaSocios.Add(null);
                listaSocios.Add(socios[0].Socios);
            }

            return listaSocios;
        }
    }
}
