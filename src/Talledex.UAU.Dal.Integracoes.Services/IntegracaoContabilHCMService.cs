/*
 * Reads and writes company accounting-integration configurations and their grouping fields with
 * Dapper, running every statement on the connection and transaction held by the base class. A
 * configuration row carries a company, a start date, an optional end date and a ContaReduzida_ich
 * flag, and its group rows point back to it through NumIch_ichg. Salvar inserts the header, reads
 * the new key from OUTPUT INSERTED and then inserts the groups under that key. Atualizar rewrites
 * the header and reconciles the groups by Campo_ichg, while Excluir deletes the groups before
 * their header. The lookups treat a NULL end date as a period that is still in force.
 */
using Dapper;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Core.oracle.Contracts;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Text;

namespace Talledex.UAU.Dal.Integracoes.Services.SqlServer
{
    /// <summary>
    /// Each method passes UAUTransaction from the constructor, so the header write and the group
    /// writes of one Salvar or Atualizar call share one transaction.
    /// </summary>
    [SqlServerName]
    class IntegracaoContabilHCMService : UauSqlServiceBase, IIntegracaoContabilHCMService
    {
        public IntegracaoContabilHCMService(IDbTransaction pUAUTransaction) : base(pUAUTransaction) { }

        /// <summary>
        /// Returns the grouping fields of every configuration of the company whose period contains
        /// dataLanc; a row with NULL DtFim_ich is treated as an open-ended period still in force.
        /// </summary>
        public IEnumerable<string> ListarAgrupamentosVigentes(int IdEmpresa, DateTime dataLanc)
        {
            string query = @"
                SELECT 
                    ichg.Campo_ichg
                FROM 
                    IntegracaoContabilHCM ich
                INNER JOIN 
                    IntegracaoContabilHCMGrupo ichg ON ich.Num_ich = ichg.NumIch_ichg
                WHERE 
                    ich.Empresa_ich = @IdEmpresa
                    AND @dataLanc >= ich.DtInicio_ich
                    AND (ich.DtFim_ich IS NULL OR @dataLanc <= ich.DtFim_ich)
                ";

            // Unlike PossuiConfiguracaoContaReduzidaSql, dataLanc is sent with its time of day, so
            // it is compared with DtInicio_ich and DtFim_ich as a full timestamp. There is no
            // DISTINCT, so a field grouped by several configurations in force is returned once per
            // configuration.
            return UAUConnection.Query<string>(query, new { IdEmpresa, dataLanc }, UAUTransaction);
        }

        /// <summary>
        /// Only configurations of companies linked to usuario in ObrUsr are returned, because the
        /// WHERE on usr_uo removes rows the LEFT JOIN left unmatched; a null usuario therefore
        /// yields no rows. DISTINCT in the subquery keeps one row per company even when the user
        /// has several ObrUsr rows for it, and DescrEmpresa_ich is null when the company is missing
        /// from Empresas.
        /// </summary>
        public IEnumerable<IIntegracaoContabilHCM> Listar(string usuario)
        {
            var query = @"SELECT [Num_ich]
                            ,[Empresa_ich]
                            , emp.Desc_emp AS [DescrEmpresa_ich]
                            ,[DtInicio_ich]
                            ,[DtFim_ich]
                            ,[UsrAlteracao_ich]
                            ,[DtAlteracao_ich]
                            ,[ContaReduzida_ich]
                    FROM [IntegracaoContabilHCM]
                    LEFT JOIN Empresas emp
                        on Empresa_ich = Codigo_emp
                    LEFT JOIN (SELECT DISTINCT usr_uo, emp_uo FROM ObrUsr) AS Tab ON Tab.emp_uo = Empresa_ich
                        where usr_uo = @usrAtual
                    ";
            var itens = UAUConnection.Query<IntegracaoContabilHCM>(query, new { usrAtual = usuario }, UAUTransaction);
            return itens;
        }

        /// <summary>
        /// Returns true when another configuration of the same company overlaps the period, and
        /// TOP(1) stops at the first one found. Num_ich &lt;&gt; itemAtual leaves out the row being
        /// edited, so for a new item pass a value that matches no Num_ich. Example: a stored row
        /// runs from day 10 to day 20 and a new period starts on day 15 with no end, so dtFim is
        /// the maximum date; DtInicio_ich &lt;= dtFim holds and DtFim_ich &gt;= dtIni (20 &gt;= 15)
        /// holds, which gives true.
        /// </summary>
        public bool ExisteConfigVigenteParaEmpresa(int codEmp, DateTime dataInicio, DateTime? dataFim, int itemAtual)
        {
            var queryVigencia = @"SELECT TOP(1) 1
                    FROM [IntegracaoContabilHCM]
                    WHERE 
						Empresa_ich = @empresa
                        AND Num_ich <> @itemAtual AND
					(
						((DtInicio_ich <= @dtFim) and 
                        (
                            (DtFim_ich IS NULL or DtFim_ich >= @dtFim) 
						    OR
						    (DtFim_ich IS NULL or DtFim_ich >= @dtIni)
                        ))
						OR
						(@dtIni >= DtInicio_ich and (DtFim_ich IS NULL or @dtIni < DtFim_ich)) 
					)";

            // A missing end date is sent as DateTime.MaxValue.Date so an open-ended period overlaps
            // every later start. Both dates are truncated to the day.
            return UAUConnection.Query<IntegracaoContabilHCM>(queryVigencia, new
            {
                empresa = codEmp,
                dtIni = dataInicio.Date,
                dtFim = dataFim.HasValue ? dataFim.Value.Date : DateTime.MaxValue.Date,
                itemAtual
            }, UAUTransaction).AsList().Count > 0;
        }

        /// <summary>
        /// Returns the new Num_ich. DtAlteracao_ich is set from the server clock with GETDATE(), so
        /// the item's own value is not used. A null or empty itensGrupo saves only the header.
        /// </summary>
        public int Salvar(IIntegracaoContabilHCM item, IEnumerable<IIntegracaoContabilHCMGrupo> itensGrupo)
        {
            var query = @"INSERT INTO [IntegracaoContabilHCM]
                       ([Empresa_ich]
                       ,[DtInicio_ich]
                       ,[DtFim_ich]
                       ,[UsrAlteracao_ich]
                       ,[DtAlteracao_ich]
                       ,[ContaReduzida_ich])
                    OUTPUT INSERTED.Num_ich
                    VALUES
                       ( @Empresa_ich
                       , @DtInicio_ich
                       , @DtFim_ich
                       , @UsrAlteracao_ich
                       , GETDATE()
                       , @ContaReduzida_ich)
                    ";

            // ExecuteScalar reads the single value produced by OUTPUT INSERTED.Num_ich, and that
            // key must exist before the groups can reference it.
            int retorno = UAUConnection.ExecuteScalar<int>(query, item, transaction: UAUTransaction);
            InserirGruposDoItem(itensGrupo, retorno);
            return retorno;
        }

        private void InserirGruposDoItem(IEnumerable<IIntegracaoContabilHCMGrupo> itensGrupo, int numItem)
        {
            // Returning here keeps an INSERT with an empty VALUES list from being executed,
            // because that would not be valid SQL.
            if (itensGrupo == null || !itensGrupo.Any()) return;
            StringBuilder query = new StringBuilder(@"INSERT INTO [IntegracaoContabilHCMGrupo]
                       ([NumIch_ichg]
                       ,[Campo_ichg]
                       ,[DescrCampo_ichg]
                       ,[UsrAlteracao_ichg]
                       ,[DtAlteracao_ichg])
                    VALUES ");

            var parametros = new DynamicParameters();
            parametros.Add("numItem", numItem);
            int indice = 0;
            foreach (var item in itensGrupo)
            {
                // Style 103 of CONVERT reads text dates as dd/mm/yyyy.
                query.Append($"(@numItem, @Campo{indice}, @DescrCampo{indice}, @UsrAlteracao{indice}, CONVERT(DATETIME, @DtAlteracao{indice}, 103)),");
                parametros.Add($"Campo{indice}", item.Campo_ichg);
                parametros.Add($"DescrCampo{indice}", item.DescrCampo_ichg);
                parametros.Add($"UsrAlteracao{indice}", item.UsrAlteracao_ichg);
                parametros.Add($"DtAlteracao{indice}", item.DtAlteracao_ichg);
                indice++;
            }
            
            var queryFormatada = query.ToString();
            // The Substring removes the comma that was appended after the last row tuple.
            UAUConnection.Execute(queryFormatada.Substring(0, queryFormatada.Length - 1), parametros, transaction: UAUTransaction);
        }

        public IEnumerable<IIntegracaoContabilHCMGrupo> ListarGruposDoItem(int numItem)
        {
            const string queryGrupos = @"SELECT [Num_ichg]
                            ,[NumIch_ichg]
                            ,[Campo_ichg]
                            ,[DescrCampo_ichg]
                            ,[UsrAlteracao_ichg]
                            ,[DtAlteracao_ichg]
                        FROM [IntegracaoContabilHCMGrupo]
                        WHERE
                            [NumIch_ichg] = @numItem
                        ";

            return UAUConnection.Query<IntegracaoContabilHCMGrupo>(queryGrupos, new { numItem }, transaction: UAUTransaction);
        }
        
        /// <summary>
        /// Updates the header, including DtAlteracao_ich taken from the item, and then reconciles
        /// the groups by Campo_ichg. Stored fields that are no longer listed are deleted, and
        /// listed fields that are not stored are inserted. Fields present on both sides are left as
        /// they are, so a changed DescrCampo_ichg on them is not written. Example: stored A and B
        /// with new B and C deletes A, inserts C and keeps B. itensGrupo must not be null, because
        /// Where and Any throw on a null source, and the method returns true whenever it finishes.
        /// </summary>
        public bool Atualizar(IIntegracaoContabilHCM item, IEnumerable<IIntegracaoContabilHCMGrupo> itensGrupo)
        {
            var query = @"UPDATE [IntegracaoContabilHCM]
                       SET [Empresa_ich] = @Empresa_ich
                          ,[DtInicio_ich] = @DtInicio_ich
                          ,[DtFim_ich] = @DtFim_ich
                          ,[UsrAlteracao_ich] = @UsrAlteracao_ich
                          ,[DtAlteracao_ich] = @DtAlteracao_ich
                          ,[ContaReduzida_ich] = @ContaReduzida_ich
                     WHERE [Num_ich] = @Num_ich
                    ";

            UAUConnection.Execute(query, item, transaction: UAUTransaction);

            var gruposAnteriores = this.ListarGruposDoItem(item.Num_ich);
            var gruposParaRemover = gruposAnteriores.Where(x => !itensGrupo.Any(y => y.Campo_ichg == x.Campo_ichg));
            var gruposParaAdicionar = itensGrupo.Where(x => !gruposAnteriores.Any(y => y.Campo_ichg == x.Campo_ichg));

            if (gruposParaRemover.Any())
            {
                // The IN list is built from the Num_ichg keys just read for this item, so only
                // this item's rows are removed.
                UAUConnection.Execute("DELETE FROM IntegracaoContabilHCMGrupo WHERE Num_ichg IN(" + string.Join(", ", gruposParaRemover.Select(x => x.Num_ichg)) + ")", transaction: UAUTransaction);
            }
            if (gruposParaAdicionar.Any())
            {
                InserirGruposDoItem(gruposParaAdicionar, item.Num_ich);
            }
            return true;
        }

        public void Excluir(int codItem)
        {
            // Groups are deleted first so that no group row is left pointing at a header that no
            // longer exists.
            UAUConnection.Execute("DELETE FROM IntegracaoContabilHCMGrupo WHERE NumIch_ichg = " + codItem, transaction: UAUTransaction);
            UAUConnection.Execute("DELETE FROM IntegracaoContabilHCM WHERE Num_Ich = " + codItem, transaction: UAUTransaction);
        }

        public IIntegracaoContabilHCM ObtenhaInstancia()
        {
            return new IntegracaoContabilHCM();
        }

        /// <summary>
        /// A count of zero or a negative count returns an empty list.
        /// </summary>
        public IEnumerable<IIntegracaoContabilHCMGrupo> ObtenhaInstanciasGrupo(int quantidadeInstancias)
        {
            var listaRetorno = new List<IIntegracaoContabilHCMGrupo>();
            for (int i = 0; i < quantidadeInstancias; i++)
            {
                listaRetorno.Add(new IntegracaoContabilHCMGrupo());
            }
            return listaRetorno;
        }

        /// <summary>
        /// Returns the first matching Desc_cger, or null when no row matches.
        /// </summary>
        public string ListarHistoricoPadraoSql(int Tipo, string Codigo)
        {
            const string query = @"select
                     hp.Desc_cger
                   from
                     HistoricoPadrao hp
                   where
                     hp.Codigo_cger = @Codigo
                     and hp.Tipo_cger = 0";
            return UAUConnection.Query<string>(query, new { Codigo }, transaction: UAUTransaction).FirstOrDefault();
        }

        /// <summary>
        /// Returns true when a configuration with ContaReduzida_ich = 1 is in force for the company
        /// on the date. The date is truncated to the day, so any time on the end day still matches
        /// a DtFim_ich stored at midnight.
        /// </summary>
        public bool PossuiConfiguracaoContaReduzidaSql(int idEmpresa, DateTime dataLancamento) 
        {
            const string queryConfiguracaoVigente = @"SELECT ContaReduzida_ich 
                        FROM IntegracaoContabilHCM ich
                 WHERE ich.ContaReduzida_ich = 1
                         AND ich.Empresa_ich = @empresa
                         AND @dataLancamento >= ich.DtInicio_ich
                         AND (@dataLancamento <= ich.DtFim_ich OR ich.DtFim_ich IS NULL)";

            return UAUConnection.Query<IntegracaoContabilHCM>(queryConfiguracaoVigente, 
                new { empresa = idEmpresa, dataLancamento = dataLancamento.Date }, 
                transaction: UAUTransaction).Any();
        }

        /// <summary>
        /// Maps a reduced account code to its full code in the chart of accounts tied to the
        /// company's mask for that year, and the result may hold zero, one or several pairs. Dapper
        /// fills value tuples by column position, so the SELECT must keep ContaReduzida before
        /// ContaCompleta.
        /// </summary>
        public IEnumerable<(int ContaReduzida, string ContaCompleta)> BuscaContaCompletaPorContaReduzidaSql(int idEmpresa, int anoLanc, int contaReduzida) 
        {
            const string query = @"SELECT 
                                    ContaReduz_plc AS ContaReduzida, 
                                    Conta_plc AS ContaCompleta
                                FROM PlanoContas 
                                INNER JOIN MascaraGeralEmpresa 
                                    ON PlanoContas.NumMsc_plc = MascaraGeralEmpresa.NumMsc_mge
                                    AND PlanoContas.Ano_plc = MascaraGeralEmpresa.Ano_mge
                                WHERE Empresa_mge = @idEmpresa
                                    AND Ano_mge = @anoLanc
                                    AND ContaReduz_plc = @contaReduzida";
            return UAUConnection.Query<(int ContaReduzida, string ContaCompleta)>(query, new
            {
                idEmpresa,
                anoLanc,
                contaReduzida
            }, 
            transaction: UAUTransaction);
        }
    }
}
