/*
 * Reads and writes rows of the IntegracaoProcessoPagtoHCM table with Dapper. Every statement runs
 * on the inherited UAUConnection with UAUTransaction, so all of them share the base class's
 * transaction. The by-CIF, similar-item and single-configuration lookups share the camposSelect
 * column list. The full listing adds supplier, composition and fiscal service code data through
 * left joins. New rows get their Num_iph from the database, and updates, deletes and the CIF
 * duplicate check all key on that number.
 */
using Dapper;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Dapper.Extensions;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;
using System.Data;
using System.Linq;

namespace Talledex.UAU.Dal.Integracoes.Services.SqlServer
{
    [SqlServerName]
    public class ProcessoPagamentoService : UauSqlServiceBase, IProcessoPagamentoService
    {
        /// <summary>
        /// Table columns read by BuscarPorCifs, BuscarPorInfoSemelhante and
        /// ObtemConfiguracaoPorCif; each name must match a property of IntegracaoProcessoPagtoHCM
        /// for Dapper to fill it. Joined fields such as Nome_pes or Descr_comp are not listed, so
        /// objects from those three methods leave them unset, and a column added here appears in
        /// all three queries.
        /// </summary>
        private readonly string[] camposSelect = new[] { "[Num_iph]",
            "[CodCifHCM_iph]",
            "[CodForn_iph]",
            "[GerarDocFiscal_iph]",
            "[EspecieDoc_iph]",
            "[DtDocFiscal_iph]",
            "[UsrAlteracao_iph]",
            "[DtAlteracao_iph]",
            "[TipoFornecedor_iph]",
            "[AgruparProcesso_iph]",
            "[CodFornProcAgrupado_iph]",
            "[AgruparComOutrosCIF_iph]",
            "[Encargo_iph]",
            "[ProcServico_iph]",
            "[CodComp_iph]",
            "[TipoImposto_iph]",
            "[NumCimp_iph]",
            "[CodIns_iph]"
        };

        /// <summary>
        /// Hands the transaction to UauSqlServiceBase; every query here runs through its
        /// UAUConnection and UAUTransaction.
        /// </summary>
        public ProcessoPagamentoService(IDbTransaction transaction)
            : base(transaction)
        {
        }

        /// <summary>
        /// Returns every row with no filter and joins Pessoas three times: once on CodForn_iph for
        /// the supplier's name and type, and twice on CodFornProcAgrupado_iph for the grouped
        /// supplier's type and name. The grouped supplier's columns are aliased tipoPes_agrupado
        /// and NomeFornProcAgrupado so they do not collide with Nome_pes and tipo_pes when Dapper
        /// maps by column name. All joins are LEFT, so a row with no matching supplier or
        /// composition still comes back with those columns null. The fiscal service code joins
        /// through the composition, so it is null whenever the composition is.
        /// </summary>
        public IEnumerable<IIntegracaoProcessoPagtoHCM> BuscarProcessosPagamento()
        {
            return UAUConnection.Query<IntegracaoProcessoPagtoHCM>(@"
            WITH CTE_Pessoas AS (
                SELECT Cod_pes, Nome_pes, tipo_pes
                FROM Pessoas
            ),
            CTE_PessoasAgrupado AS (
                SELECT Cod_pes, tipo_pes
                FROM Pessoas
            ),
            CTE_Composicoes AS (
                SELECT Cod_comp, Descr_comp, Unid_comp, NumCsf_comp
                FROM Composicoes
            ),
            CTE_CodigoServicoFiscal AS (
                SELECT Num_csf, CodigoCsrf_csf, Descr_csf
                FROM CodigoServicoFiscal
            ),
            CTE_PessoasAgru AS (
                SELECT Cod_pes, nome_pes
                FROM Pessoas
            )
            SELECT [Num_iph]
                  ,[CodCifHCM_iph]
                  ,[CodForn_iph]
                  ,[pes].[Nome_pes]
                  ,[pes].[tipo_pes]
                  ,[pesAgrupado].[tipo_pes] as tipoPes_agrupado
                  ,[GerarDocFiscal_iph]
                  ,[EspecieDoc_iph]
                  ,[DtDocFiscal_iph]
                  ,[UsrAlteracao_iph]
                  ,[DtAlteracao_iph]
                  ,[TipoFornecedor_iph]
                  ,[AgruparProcesso_iph]
                  ,[CodFornProcAgrupado_iph]
                  ,[AgruparComOutrosCIF_iph]
                  ,[Encargo_iph]
                  ,[ProcServico_iph]
                  ,[CodComp_iph]
                  ,[TipoImposto_iph]
                  ,[NumCimp_iph]
                  ,[CodIns_iph]
                  ,[comp].[Descr_comp]
                  ,[comp].[Unid_comp]
                  ,[comp].[NumCsf_comp]
                  ,[csf].[CodigoCsrf_csf]
                  ,[csf].[Descr_csf]
                  ,[pesAgru].[nome_pes] as 'NomeFornProcAgrupado'
            FROM [dbo].[IntegracaoProcessoPagtoHCM] iph
            LEFT JOIN CTE_Pessoas pes on pes.Cod_pes = iph.CodForn_iph
            LEFT JOIN CTE_PessoasAgrupado pesAgrupado on pesAgrupado.Cod_pes = iph.CodFornProcAgrupado_iph
            LEFT JOIN CTE_Composicoes comp on iph.CodComp_iph = comp.Cod_comp
            LEFT JOIN CTE_CodigoServicoFiscal csf ON csf.Num_csf = comp.NumCsf_comp
            LEFT JOIN CTE_PessoasAgru pesAgru on pesAgru.Cod_pes = iph.CodFornProcAgrupado_iph", transaction: UAUTransaction).AsList();
        }

        public IEnumerable<IIntegracaoProcessoPagtoHCM> BuscarPorCifs(IEnumerable<short> cifsSelecionados)
        {
            var sqlSelect = string.Format("SELECT {0} FROM [IntegracaoProcessoPagtoHCM] where [CodCifHCM_iph] in @cifsSelecionados", string.Join(", ", camposSelect));
            return UAUConnection.Query<IntegracaoProcessoPagtoHCM>(sqlSelect, new
            {
                cifsSelecionados
            } , transaction: UAUTransaction);
        }

        /// <summary>
        /// Finds other rows flagged AgruparComOutrosCIF_iph = 1 that share itemProcPag's grouping
        /// supplier, fiscal document flag, document species and document date; the
        /// different-Num_iph test leaves the item itself out. Under SQL Server's default ANSI_NULLS
        /// setting, a null in any compared field of the item matches no row, so the result is
        /// empty.
        /// </summary>
        public IEnumerable<IIntegracaoProcessoPagtoHCM> BuscarPorInfoSemelhante(IIntegracaoProcessoPagtoHCM itemProcPag)
        {
            // The comma, newline and tab separator only lays out the generated SQL; the column set
            // is the same as in BuscarPorCifs.
            var sqlSelect = string.Format(@"SELECT 
	{0} 
FROM [IntegracaoProcessoPagtoHCM] where 
	AgruparComOutrosCIF_iph = 1 AND 
	Num_iph <> @num_iph AND 
	CodFornProcAgrupado_iph = @codFornProcAgrupado_iph AND 
	GerarDocFiscal_iph = @gerarDocFiscal_iph AND 
	EspecieDoc_iph = @especieDoc_iph AND 
	DtDocFiscal_iph = @dtDocFiscal_iph ", string.Join(", \n\t", camposSelect));

            return UAUConnection.Query<IntegracaoProcessoPagtoHCM>(sqlSelect, new
            {
                num_iph = itemProcPag.Num_iph,
                codFornProcAgrupado_iph = itemProcPag.CodFornProcAgrupado_iph,
                gerarDocFiscal_iph = itemProcPag.GerarDocFiscal_iph,
                especieDoc_iph = itemProcPag.EspecieDoc_iph,
                dtDocFiscal_iph = itemProcPag.DtDocFiscal_iph
            }, transaction: UAUTransaction);

        }

        /// <summary>
        /// Inserts every column except Num_iph, which the database assigns. OUTPUT INSERTED.Num_iph
        /// returns that value as a one-row result, and ExecuteScalar reads it as the method's int
        /// return. The anonymous object supplies one property per @ placeholder, so a column added
        /// to the INSERT needs an entry in both lists.
        /// </summary>
        public int GravarProcessosPagamento<T>(T value) where T : class, IIntegracaoProcessoPagtoHCM
        {
            return UAUConnection.ExecuteScalar<int>(@"
            INSERT INTO [dbo].[IntegracaoProcessoPagtoHCM]
               ([CodCifHCM_iph]
               ,[CodForn_iph]
               ,[GerarDocFiscal_iph]
               ,[EspecieDoc_iph]
               ,[DtDocFiscal_iph]
               ,[UsrAlteracao_iph]
               ,[DtAlteracao_iph]
               ,[TipoFornecedor_iph]
               ,[AgruparProcesso_iph]
               ,[CodFornProcAgrupado_iph]
               ,[AgruparComOutrosCIF_iph]
               ,[Encargo_iph]
               ,[ProcServico_iph]
               ,[CodComp_iph]
               ,[TipoImposto_iph]
               ,[NumCimp_iph]
               ,[CodIns_iph])
            OUTPUT INSERTED.Num_iph
            VALUES
                (@CodCifHCM_iph,
                @CodForn_iph,
                @GerarDocFiscal_iph,
                @EspecieDoc_iph,
                @DtDocFiscal_iph,
                @UsrAlteracao_iph,
                @DtAlteracao_iph,
                @TipoFornecedor_iph,
                @AgruparProcesso_iph,
                @CodFornProcAgrupado_iph,
                @AgruparComOutrosCIF_iph,
                @Encargo_iph,
                @ProcServico_iph,
                @CodComp_iph,
                @TipoImposto_iph,
                @NumCimp_iph,
                @CodIns_iph)", new
            {
                value.CodCifHCM_iph,
                value.CodForn_iph,
                value.GerarDocFiscal_iph,
                value.EspecieDoc_iph,
                value.DtDocFiscal_iph,
                value.UsrAlteracao_iph,
                value.DtAlteracao_iph,
                value.TipoFornecedor_iph,
                value.AgruparProcesso_iph,
                value.CodFornProcAgrupado_iph,
                value.AgruparComOutrosCIF_iph,
                value.Encargo_iph,
                value.ProcServico_iph,
                value.CodComp_iph,
                value.TipoImposto_iph,
                value.NumCimp_iph,
                value.CodIns_iph
            }, transaction: UAUTransaction);
        }

        /// <summary>
        /// Overwrites all seventeen data columns of the rows whose Num_iph equals value.Num_iph and
        /// returns the number of rows changed, which is 0 when no row has that number. No field is
        /// skipped, so a property left unset on value replaces the stored column with whatever the
        /// property holds, such as null or zero.
        /// </summary>
        public int AtualizarProcessoPagamento<T>(T value) where T : class, IIntegracaoProcessoPagtoHCM
        {
            return UAUConnection.Execute(@"
            UPDATE [dbo].[IntegracaoProcessoPagtoHCM]
            SET [CodCifHCM_iph] = @CodCifHCM_iph,
                [CodForn_iph] = @CodForn_iph,
                [GerarDocFiscal_iph] = @GerarDocFiscal_iph,
                [EspecieDoc_iph] = @EspecieDoc_iph,
                [DtDocFiscal_iph] = @DtDocFiscal_iph,
                [UsrAlteracao_iph] = @UsrAlteracao_iph,
                [DtAlteracao_iph] = @DtAlteracao_iph,
                [TipoFornecedor_iph] = @TipoFornecedor_iph,
                [AgruparProcesso_iph] = @AgruparProcesso_iph,
                [CodFornProcAgrupado_iph] = @CodFornProcAgrupado_iph,
                [AgruparComOutrosCIF_iph] = @AgruparComOutrosCIF_iph,
                [Encargo_iph] = @Encargo_iph,
                [ProcServico_iph] = @ProcServico_iph,
                [CodComp_iph] = @CodComp_iph,
                [TipoImposto_iph] = @TipoImposto_iph,
                [NumCimp_iph] = @NumCimp_iph,
                [CodIns_iph] = @CodIns_iph
            WHERE [Num_iph] = @Num_iph", new
            {
                value.Num_iph,
                value.CodCifHCM_iph,
                value.CodForn_iph,
                value.GerarDocFiscal_iph,
                value.EspecieDoc_iph,
                value.DtDocFiscal_iph,
                value.UsrAlteracao_iph,
                value.DtAlteracao_iph,
                value.TipoFornecedor_iph,
                value.AgruparProcesso_iph,
                value.CodFornProcAgrupado_iph,
                value.AgruparComOutrosCIF_iph,
                value.Encargo_iph,
                value.ProcServico_iph,
                value.CodComp_iph,
                value.TipoImposto_iph,
                value.NumCimp_iph,
                value.CodIns_iph
            }, transaction: UAUTransaction);
        }

        /// <summary>
        /// True when a row other than numProc already uses codCIF. With a single row Num_iph 5 and
        /// CodCifHCM_iph 10, ExisteCIF(5, 10) is false because the row's own number is excluded,
        /// while ExisteCIF(7, 10) is true. The CASE always yields exactly one row of 1 or 0, which
        /// QuerySingle requires and converts to bool.
        /// </summary>
        public bool ExisteCIF(int numProc, short codCIF)
        {
            return UAUConnection.QuerySingle<bool>(@"
                SELECT
                CASE
                    WHEN EXISTS (SELECT 1 FROM IntegracaoProcessoPagtoHCM WHERE CodCifHCM_iph = @CodCIF AND Num_iph <> @numProc)
                        THEN 1
                        ELSE 0
                END AS valorExiste;", new
            {
                numProc,
                CodCIF = codCIF
            }, transaction: UAUTransaction);
        }

        /// <summary>
        /// Returns the first stored row for codCIF, or a default object when none exists, so
        /// callers always receive an instance.
        /// </summary>
        public IIntegracaoProcessoPagtoHCM ObtemConfiguracaoPorCif(short codCIF)
        {
            var sql = string.Format(@"SELECT TOP 1 
	{0} 
FROM [IntegracaoProcessoPagtoHCM] WHERE 
	CodCifHCM_iph = @Cif", string.Join(", \n\t", camposSelect));

            var result = UAUConnection.QueryFirstOrDefault<IntegracaoProcessoPagtoHCM>(sql, new
            {
                Cif = codCIF
            }, UAUTransaction);

            // The fallback object carries the CIF, with its flags set to false or 0. It is not
            // written to the table, and Num_iph is not set.
            if (result is null)
            {
                return new IntegracaoProcessoPagtoHCM
                {
                    CodCifHCM_iph = codCIF,
                    GerarDocFiscal_iph = false,
                    TipoFornecedor_iph = 0,
                    AgruparProcesso_iph = 0,
                    AgruparComOutrosCIF_iph = 0,
                    Encargo_iph = 0,
                    ProcServico_iph = 0
                };
            }
            return result;

        }

        /// <summary>
        /// Returns the affected row count, which is 0 when no row has that Num_iph.
        /// </summary>
        public int DeleteProcessoIntegracao(int idProcessoIntegracao)
        {
            return UAUConnection.Execute(@"DELETE FROM IntegracaoProcessoPagtoHCM WHERE [Num_iph] = @Num_iph", new
            {
                Num_iph = idProcessoIntegracao
            }, UAUTransaction);
        }

        /// <summary>
        /// Loads compositions with AtInat_comp = 0 that have a fiscal service code; the INNER JOIN
        /// and the NOT NULL test both drop those without one. Dapper's multi-mapping splits each
        /// row at the Num_csf column: columns before it fill Composicoes and columns from Num_csf
        /// onward fill CodigoServicoFiscal. For that reason, Num_csf must stay the first fiscal
        /// column in the SELECT.
        /// </summary>
        public IEnumerable<IComposicoes> BuscarComposicoesAtivas()
        {
            return UAUConnection.Query<Composicoes, CodigoServicoFiscal, Composicoes>(
                sql: @"
                SELECT DISTINCT Cod_comp, Descr_comp, Unid_comp, NumCsf_comp,
                    CodigoServicoFiscal.Num_csf,
	                CodigoServicoFiscal.CodigoCsrf_csf,
	                CodigoServicoFiscal.Descr_csf
                FROM Composicoes
                INNER JOIN CodigoServicoFiscal
	                ON CodigoServicoFiscal.Num_csf = Composicoes.NumCsf_comp
                WHERE AtInat_comp = 0
	                AND NumCsf_comp IS NOT NULL",
                param: null,
                transaction: UAUTransaction,
                buffered: true,
                splitOn: "Num_csf",
                map: (composicao, codigoServicoFiscal)
                =>
                {
                    // Attaches the row's fiscal service code to its composition, and the
                    // composition becomes that row's result.
                    composicao.CodigoServicoFiscal = codigoServicoFiscal;
                    return composicao;
                });
        }
    }
}
