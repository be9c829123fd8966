/*
 * Reads and writes the InsumosVinculoHCM table on SQL Server through Dapper, and answers related
 * lookups over CompIns, Obras, InsumosGeral and the HCM payment tables. Each row in that table
 * links an HCM CIF code to a planning input code, with optional company, work, position and date
 * range. Every query and command runs on UAUConnection and passes UAUTransaction. The update path
 * calls BuscarEmpresaComObra before writing. The payment check builds its filters through
 * AdicionarParametroSeValido, using a date column that DeterminarCampoData picks from the TipoData
 * enum.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Dapper;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Integracoes.Services.SqlServer
{
    [SqlServerName]
    internal class PlanejamentoDeObraSql : UauSqlServiceBase, IPlanejamentoDeObraService
    {
        /// <summary>
        /// Only hands the transaction to the base class; the class keeps no state of its own.
        /// </summary>
        public PlanejamentoDeObraSql(IDbTransaction transaction) : base(transaction)
        {
        }

        /// <summary>
        /// Returns the composition rows of one input in one company and work for the month
        /// containing mesInsumo, with the planned service quantity attached when a matching
        /// PlanServ row exists.
        /// </summary>
        public IEnumerable<ICompIns> ObtenhaInsumoDoPlanejamento(int empresa, string obra,
            string insumo, DateTime mesInsumo)
        {
            // Moves the date back to day 1 of the same month and drops the time part, because
            // Mes_cins is matched by equality. For example, the 17th at 14:00 becomes the 1st at
            // midnight of that month.
            var primeiroDiaDoMes = mesInsumo.Date.AddDays(-mesInsumo.Day + 1);
            // The inner join to Insumos drops composition rows whose input is not registered for
            // the same company and work. PlanInsumo and PlanServ are left joins, so rows without
            // them are kept and Qdade_pls comes back null. ISNULL treats a missing PlanInsumo row
            // as active, so only rows flagged inactive are excluded.
            return UAUConnection.Query<CompIns>(@"SELECT CompIns.Empresa_cins,
                            CompIns.Obra_cins,
                            CompIns.Ins_cins,
                            CompIns.Prod_cins, 
                            CompIns.Contrato_cins,
                            CompIns.Item_cins, 
                            CompIns.Comp_cins,
                            CompIns.Preco_cins, 
                            CompIns.Coef_cins,
                            PlanServ.Qdade_pls,
                            Insumos.G1G2_ins AS TipoInsumo,
                            Compins.Mes_cins
                        FROM CompIns 
                        INNER JOIN Insumos 
                            ON CompIns.Empresa_cins = Insumos.Empresa_ins 
                            AND CompIns.Obra_cins = Insumos.Obra_ins 
                            AND CompIns.Ins_cins = Insumos.Cod_ins
                        LEFT JOIN PlanInsumo 
                            ON CompIns.Empresa_cins = PlanInsumo.Empresa_pi 
                            AND CompIns.Obra_cins = PlanInsumo.Obra_pi 
                            AND CompIns.Prod_cins = PlanInsumo.Prod_pi 
                            AND CompIns.Contrato_cins = PlanInsumo.Contrato_pi 
                            AND CompIns.Item_cins = PlanInsumo.Item_pi 
                            AND CompIns.Comp_cins = PlanInsumo.Serv_pi 
                            AND CompIns.Ins_cins = PlanInsumo.CodIns_pi
                        LEFT JOIN PlanServ
                            ON empresa_pls = Empresa_cins
                            AND Obra_pls = Obra_cins
                            AND Item_pls = Item_cins
                            AND Serv_pls = Comp_cins
                            AND Prod_pls = Prod_cins
                            AND Contrato_pls = Contrato_cins
                            AND Mes_pls = Mes_cins
                        WHERE Empresa_cins = @NumEmp
                            AND Obra_cins = @Obra
                            AND Ins_cins = @Insumo
                            AND ISNULL(PlanInsumo.AtInat_pi, 0) = 0
                            AND Compins.Mes_cins = @MesInsumo
                    ", new { NumEmp = empresa, Obra = obra, Insumo = insumo, MesInsumo = primeiroDiaDoMes },
                transaction: UAUTransaction);
        }

        /// <summary>
        /// Finds the links for a CIF code, optionally narrowed by company, work and position. Each
        /// optional filter also accepts rows where that column is null, so a link with no company
        /// still matches any requested company.
        /// </summary>
        public IEnumerable<IInsumosVinculoHCM> BuscarPlanejamentoPorItensDaPendencia(string cif,
            int? empresa = null, string obra = null, string cargo = null)
        {
            var query = @"SELECT 
                        ivh.Num_ivh, 
                        ivh.CodCifHCM_ivh AS CodCifHCM_ivh,
                        ivh.CodInsPL_ivh AS CodInsPL_ivh,
                        ivh.DtInicio_ivh AS DtInicio_ivh, 
                        ivh.DtFim_ivh AS DtFim_ivh, 
                        ivh.Empresa_ivh AS Empresa_ivh,
                        ivh.EstCargoHCM_ivh AS EstCargoHCM_ivh,
                        ivh.CodCargoHCM_ivh AS CodCargoHCM_ivh,
                        ivh.ReplanejarAutomatico_ivh AS ReplanejarAutomatico_ivh,
                        ivh.MesPlanejado_ivh AS MesPlanejado_ivh,
                        ivh.Obra_ivh AS Obra_ivh, 
                        ivh.UsrAlteracao_ivh AS UsrAlteracao_ivh, 
                        ivh.DtAlteracao_ivh AS DtAlteracao_ivh
                    FROM 
                        InsumosVinculoHCM ivh
                    WHERE
                        ivh.CodCifHCM_ivh = @cif 
                    ";
            // A filter is appended only when its argument is given. With all three omitted, every
            // link for the CIF is returned.
            if (empresa.HasValue)
                query += " AND (Empresa_ivh = @empresa OR Empresa_ivh IS NULL)";
            if (obra != null)
                query += " AND (Obra_ivh = @obra OR Obra_ivh IS NULL)";
            if (cargo != null)
                query += " AND (CodCargoHCM_ivh = @cargo OR CodCargoHCM_ivh IS NULL)";   

           return UAUConnection.Query<InsumosVinculoHCM>(query, new { cif, empresa, obra, cargo }, transaction: UAUTransaction);
        }

        /// <summary>
        /// Lists all links with company and work descriptions. A link with a company is kept only
        /// when usuarioLogado appears in ObrUsr for that company, and links with a null company are
        /// always kept.
        /// </summary>
        public IEnumerable<IInsumosVinculoHCM> BuscarPlanejamentoDeObra(string usuarioLogado)
        {
            var query = @"SELECT 
                        ivh.Num_ivh, 
                        ivh.CodCifHCM_ivh AS CodCifHCM_ivh,
                        ivh.CodInsPL_ivh AS CodInsPL_ivh,
                        ivh.DtInicio_ivh AS DtInicio_ivh, 
                        ivh.DtFim_ivh AS DtFim_ivh, 
                        ivh.Empresa_ivh AS Empresa_ivh,
                        ivh.EstCargoHCM_ivh AS EstCargoHCM_ivh,
                        ivh.CodCargoHCM_ivh AS CodCargoHCM_ivh,
                        ivh.ReplanejarAutomatico_ivh AS ReplanejarAutomatico_ivh,
                        ivh.MesPlanejado_ivh AS MesPlanejado_ivh,
                        ivh.Obra_ivh AS Obra_ivh, 
                        ivh.UsrAlteracao_ivh AS UsrAlteracao_ivh, 
                        ivh.DtAlteracao_ivh AS DtAlteracao_ivh,
                        emp.Desc_emp AS DescricaoEmpresa,
                        obr.descr_obr AS DescricaoObra
                    FROM 
                        InsumosVinculoHCM ivh
                    LEFT JOIN 
                        Empresas emp ON emp.Codigo_emp = ivh.Empresa_ivh 
                    LEFT JOIN 
                        Obras obr ON obr.cod_obr = ivh.Obra_ivh and emp.Codigo_emp = obr.Empresa_obr

                    LEFT JOIN 
                        (SELECT DISTINCT usr_uo, emp_uo FROM ObrUsr) AS Tab ON Tab.emp_uo = emp.Codigo_emp

                         WHERE  (ivh.Empresa_ivh IS NULL OR Tab.usr_uo = @usuarioLogadoSql)
                    ";
            // The DISTINCT subquery yields one row per user and company, so after the user filter
            // each link appears once. For a null company the join finds no Tab row, and the row
            // survives through the first branch of the WHERE.
            return UAUConnection.Query<InsumosVinculoHCM>(query, new { usuarioLogadoSql = usuarioLogado },
                transaction: UAUTransaction).AsList();
        }
        /// <summary>
        /// Returns every link that shares the new item's CIF code, whatever its company, work or
        /// dates. Only CodCifHCM_ivh is read from novoInsumo.
        /// </summary>
        public IEnumerable<IInsumosVinculoHCM> BuscarPlanejamentoObraParaValidacao(IInsumosVinculoHCM novoInsumo) 
        {
            var query = @"SELECT 
                        ivh.Num_ivh, 
                        ivh.CodCifHCM_ivh,
                        ivh.CodInsPL_ivh,
                        ivh.DtInicio_ivh, 
                        ivh.DtFim_ivh, 
                        ivh.Empresa_ivh,
                        ivh.EstCargoHCM_ivh,
                        ivh.CodCargoHCM_ivh,
                        ivh.ReplanejarAutomatico_ivh,
                        ivh.MesPlanejado_ivh,
                        ivh.Obra_ivh, 
                        ivh.UsrAlteracao_ivh, 
                        ivh.DtAlteracao_ivh
                   FROM InsumosVinculoHCM ivh
                   WHERE CodCifHCM_ivh = @CodCifHCM_ivh";
            return UAUConnection.Query<InsumosVinculoHCM>(query, new { novoInsumo.CodCifHCM_ivh },
                transaction: UAUTransaction).AsList();
        }   
        /// <summary>
        /// Returns the number of rows deleted, which is 0 when no link has that Num_ivh.
        /// </summary>
        public int DeletePlanejamentoDeObra(int IdInsumosVinculoHCM)
        {
            return UAUConnection.Execute("DELETE FROM InsumosVinculoHCM WHERE [Num_ivh] = @Num_ivh",
                new { Num_ivh = IdInsumosVinculoHCM }, transaction: UAUTransaction);
        }
        /// <summary>
        /// Overwrites every column of the link identified by value.Num_ivh. It stamps usuarioLogado
        /// and the current local time as the change author and time, and returns the affected row
        /// count.
        /// </summary>
        public int AlterarPlanejamentoDeObra<T>(T value, string usuarioLogado) where T : class, IInsumosVinculoHCM
        {
            // Keeps the work code only when it exists in Obras under the given company. Otherwise
            // the row is saved with a null work, including when the company itself is null.
            var obraEncontrada = BuscarEmpresaComObra(value.Empresa_ivh, value.Obra_ivh) ? value.Obra_ivh : null;
            return UAUConnection.Execute(@"UPDATE [dbo].[InsumosVinculoHCM]
                    SET [CodCifHCM_ivh] = @CodCifHCM_ivh
                    ,[CodInsPL_ivh] = @CodInsPL_ivh
                    ,[DtInicio_ivh] = @DtInicio_ivh
                    ,[DtFim_ivh] = @DtFim_ivh
                    ,[Empresa_ivh] = @Empresa_ivh
                    ,[Obra_ivh] = @ObraParaUpdate
                    ,[UsrAlteracao_ivh] = @UsrAlteracao_ivh
                    ,[DtAlteracao_ivh] = @DtAlteracao_ivh
                    ,[EstCargoHCM_ivh] = @EstCargoHCM_ivh
                    ,[CodCargoHCM_ivh] = @CodCargoHCM_ivh
                    ,[MesPlanejado_ivh] = @MesPlanejado_ivh
                    ,[ReplanejarAutomatico_ivh] = @ReplanejarAutomatico_ivh
                 WHERE [Num_ivh] = @Num_ivh",
            new
            {
                value.Num_ivh,
                value.CodCifHCM_ivh,
                value.CodInsPL_ivh,
                value.DtInicio_ivh,
                value.DtFim_ivh,
                value.Empresa_ivh,
                ObraParaUpdate = obraEncontrada,
                UsrAlteracao_ivh = usuarioLogado,
                DtAlteracao_ivh = DateTime.Now,
                value.EstCargoHCM_ivh,
                value.CodCargoHCM_ivh,
                value.MesPlanejado_ivh,
                value.ReplanejarAutomatico_ivh
            }, transaction: UAUTransaction);
        }

        /// <summary>
        /// Inserts a new link and returns its generated Num_ivh, read back through the OUTPUT
        /// clause. Unlike the update, Obra_ivh is written as given, without the Obras check.
        /// </summary>
        public int GravarPlanejamentoDeObra<T>(T value, string usuarioLogado) where T : class, IInsumosVinculoHCM
        {
            var sql = @"
                    INSERT INTO [dbo].[InsumosVinculoHCM]
                        ([CodCifHCM_ivh]
                        ,[CodInsPL_ivh]
                        ,[DtInicio_ivh]
                        ,[DtFim_ivh]
                        ,[Empresa_ivh]
                        ,[Obra_ivh]
                        ,[UsrAlteracao_ivh]
                        ,[DtAlteracao_ivh]
                        ,[EstCargoHCM_ivh]
                        ,[CodCargoHCM_ivh]
                        ,[MesPlanejado_ivh]
                        ,[ReplanejarAutomatico_ivh])
                    OUTPUT INSERTED.Num_ivh
                    VALUES
                        (@CodCifHCM_ivh
                        ,@CodInsPL_ivh
                        ,@DtInicio_ivh
                        ,@DtFim_ivh
                        ,@Empresa_ivh
                        ,@Obra_ivh
                        ,@UsrAlteracao_ivh
                        ,@DtAlteracao_ivh
                        ,@EstCargoHCM_ivh
                        ,@CodCargoHCM_ivh
                        ,@MesPlanejado_ivh
                        ,@ReplanejarAutomatico_ivh)";
            // ExecuteScalar reads the single OUTPUT column of the inserted row.
            var IdInsumosVinculoHCM = UAUConnection.ExecuteScalar<int>(sql, new {
                value.CodCifHCM_ivh,
                value.CodInsPL_ivh,
                value.DtInicio_ivh,
                value.DtFim_ivh,
                value.Empresa_ivh,
                value.Obra_ivh,
                UsrAlteracao_ivh = usuarioLogado,
                DtAlteracao_ivh = DateTime.Now,
                value.EstCargoHCM_ivh,
                value.CodCargoHCM_ivh,
                value.MesPlanejado_ivh,
                value.ReplanejarAutomatico_ivh
            }, transaction: UAUTransaction);
            return IdInsumosVinculoHCM;
        }

        /// <summary>
        /// Returns code and description of every general input whose AtInat_ins is 0.
        /// </summary>
        public IEnumerable<IInsumosGeral> BuscarInsumosGeralObraHcm(string usuarioLogado)
        {
            var query = @"    SELECT
                            ig.Cod_ins, 
                            ig.Descr_ins   
                         FROM InsumosGeral ig 
                         WHERE AtInat_ins = 0 
                    ";
            return UAUConnection.Query<InsumosGeral>(query, transaction: UAUTransaction).AsList();
        }
        /// <summary>
        /// Returns code and description of the works of one company. A null idEmpresa compares as
        /// SQL NULL and so yields an empty list.
        /// </summary>
        public IEnumerable<IObras> BuscarObrasPorEmpresa(string usuarioLogado, short? idEmpresa)
        {
            var query = @"SELECT
                     o.cod_obr, 
                     o.descr_obr 
                   from Obras o  
                   WHERE o.Empresa_obr = @idEmpresa
                    ";
            return UAUConnection.Query<Obras>(query, new { idEmpresa }, transaction: UAUTransaction).AsList();
        }

        /// <summary>
        /// Public entry to the payment-process check below.
        /// </summary>
        public bool VerificaSePossuiProcessoDePagamento<T>(T item) where T : class, IInsumosVinculoHCM
        {
           return BuscarProcessoDePagamento(item);
        }
        /// <summary>
        /// Returns true when some payment process matches the link's CIF, company, work and date
        /// range. It first searches through pending items in PendenciaFinanceiraHCM and, only if
        /// nothing is found, through their apportionments in PendenciaFinanceiraHCMRateio.
        /// </summary>
        private bool BuscarProcessoDePagamento(IInsumosVinculoHCM item)
        {
            // The date the range is tested against depends on MesPlanejado_ivh, read as a TipoData
            // value.
            var dateField = DeterminarCampoData(item.MesPlanejado_ivh);
            // Apportionment columns carry the suffix _pfhr instead of _pfh, so VncTit_pfh becomes
            // VncTit_pfhr for the second query.
            var dateFieldver2 = dateField.Replace("_pfh", "_pfhr");

            var whereClausePfh = new List<string>();
            var parametersPfh = new DynamicParameters();

            // Each call adds a clause and its parameter together. A zero CIF, a null or zero
            // company, an empty work or a missing end date leaves that filter out.
            AdicionarParametroSeValido(item, parametersPfh, whereClausePfh, nameof(item.CodCifHCM_ivh), item.CodCifHCM_ivh > 0, "pfh.CodCif_pfh = @CodCifHCM_ivh");
            AdicionarParametroSeValido(item, parametersPfh, whereClausePfh, nameof(item.Empresa_ivh), (item.Empresa_ivh ?? 0) > 0, "pfhp.EmpresaProc_pfhp = @Empresa_ivh");
            AdicionarParametroSeValido(item, parametersPfh, whereClausePfh, nameof(item.Obra_ivh), !string.IsNullOrEmpty(item.Obra_ivh), "pfhp.ObraProc_pfhp = @Obra_ivh");
            // The start-date clause is passed with a true condition, so it is always present, and
            // the WHERE list is never empty here.
            AdicionarParametroSeValido(item, parametersPfh, whereClausePfh, nameof(item.DtInicio_ivh), true, $"pfh.{dateField} >= @DtInicio_ivh");
            AdicionarParametroSeValido(item, parametersPfh, whereClausePfh, nameof(item.DtFim_ivh), item.DtFim_ivh.HasValue, $"pfh.{dateField} <= @DtFim_ivh");

            // Joins the collected clauses with AND into one WHERE; any process number found ends
            // the search.
            if (whereClausePfh.Any())
            {
                var queryPfh = @"
                        SELECT pfhp.NumProc_pfhp 
                        FROM PendenciaFinanceiraHCMPagamento pfhp
                        LEFT JOIN PendenciaFinanceiraHCM pfh ON pfhp.NumPfh_pfhp = pfh.Num_pfh
                        WHERE " + string.Join(" AND ", whereClausePfh);

                // QueryFirstOrDefault gives null when no row matches. A null or empty result
                // counts as no process.
                if (!string.IsNullOrEmpty(UAUConnection.QueryFirstOrDefault<string>(queryPfh, parametersPfh, transaction: UAUTransaction)))
                {
                    return true;
                }
            }

            // Fresh lists and parameters for the second query, since the clauses refer to the pfhr
            // alias rather than pfh.
            var whereClausePfhr = new List<string>();
            var parametersPfhr = new DynamicParameters();

            AdicionarParametroSeValido(item, parametersPfhr, whereClausePfhr, nameof(item.CodCifHCM_ivh), item.CodCifHCM_ivh > 0, "pfhr.CodCif_pfhr = @CodCifHCM_ivh");
            AdicionarParametroSeValido(item, parametersPfhr, whereClausePfhr, nameof(item.Empresa_ivh), (item.Empresa_ivh ?? 0) > 0, "pfhp.EmpresaProc_pfhp = @Empresa_ivh");
            AdicionarParametroSeValido(item, parametersPfhr, whereClausePfhr, nameof(item.Obra_ivh), !string.IsNullOrEmpty(item.Obra_ivh), "pfhp.ObraProc_pfhp = @Obra_ivh");
            AdicionarParametroSeValido(item, parametersPfhr, whereClausePfhr, nameof(item.DtInicio_ivh), true, $"pfhr.{dateFieldver2} >= @DtInicio_ivh");
            AdicionarParametroSeValido(item, parametersPfhr, whereClausePfhr, nameof(item.DtFim_ivh), item.DtFim_ivh.HasValue, $"pfhr.{dateFieldver2} <= @DtFim_ivh");

            // Same conditions as the first phase, but matched against the apportionment table
            // through NumPfhr_pfhp.
            if (whereClausePfhr.Any())
            {

                var queryPfhr = @"
                        SELECT pfhp.NumProc_pfhp 
                        FROM PendenciaFinanceiraHCMPagamento pfhp
                        LEFT JOIN PendenciaFinanceiraHCMRateio pfhr ON pfhp.NumPfhr_pfhp = pfhr.Num_pfhr
                        WHERE " + string.Join(" AND ", whereClausePfhr);

                return !string.IsNullOrEmpty(UAUConnection.QueryFirstOrDefault<string>(queryPfhr, parametersPfhr, transaction: UAUTransaction));
            }

            return false;
        }
        /// <summary>
        /// Appends clause and a parameter named "@" plus paramName, but only when condition holds.
        /// The value is read by reflection from the property of that name on the item's runtime
        /// type, so paramName must equal both a property name and the placeholder used in clause.
        /// </summary>
        private static void AdicionarParametroSeValido(
             IInsumosVinculoHCM item,
             DynamicParameters parameters,
             List<string> whereClauses,
             string paramName,
             bool condition,
             string clause)
        {
            if (condition)
            {
                whereClauses.Add(clause);
                // If the runtime type has no such property, the null-conditional call yields a
                // null parameter value.
                parameters.Add("@" + paramName, item.GetType().GetProperty(paramName)?.GetValue(item));
            }
        }
        
        /// <summary>
        /// Maps a TipoData value to a PendenciaFinanceiraHCM date column. Values 0 through 5 have a
        /// column each, and any other value returns the text DataNaoSuportada.
        /// </summary>
        private static string DeterminarCampoData(int tipoData)
        {
            return tipoData switch
            {
                (int)TipoData.DataDeVencimento => "VncTit_pfh",
                (int)TipoData.DataInicioPeriodoAquisitivoFerias => "IniPer_pfh",
                (int)TipoData.DataInicioFerias => "IniFer_pfh",
                (int)TipoData.DataDemissao => "DatDem_pfh",
                (int)TipoData.DataEntrada => "DatEnt_pfh",
                (int)TipoData.DataEmissao => "DatEmi_pfh",
                _ => "DataNaoSuportada"
            };
        }

       
        /// <summary>
        /// Counts Obras rows with that company and work code and returns whether there is at least
        /// one. A null company or work compares as SQL NULL, so the result is false.
        /// </summary>
        public bool BuscarEmpresaComObra(short? IdEmpresa, string codObra)
        {
            const string query =  "SELECT COUNT(1) from Obras o  where o.Empresa_obr = @IdEmpresaObra AND o.cod_obr = @cod_obr";
            return UAUConnection.QueryFirstOrDefault<int>(query, new {IdEmpresaObra = IdEmpresa, cod_obr = codObra}, transaction: UAUTransaction) >0 ;
        }

        /// <summary>
        /// Returns a comma-separated list of the given work codes that do not exist in Obras for
        /// the company. It returns an empty string when all exist or the list is empty.
        /// </summary>
        public string BuscarObraForaDaBase(short empresa_iefh, IEnumerable<string> enumerable)
        {

            // Returns early because an empty list would otherwise be expanded by Dapper into an
            // empty IN.
            if (!enumerable.Any())
            {
                return string.Empty;
            }

            var exists = UAUConnection.Query<string>("SELECT cod_obr from Obras o where o.Empresa_obr = @IdEmpresaObra AND o.cod_obr IN @cod_obr", new { IdEmpresaObra = empresa_iefh, cod_obr = enumerable }, transaction: UAUTransaction)
                .AsList();
            // Compares counts first as a shortcut. With duplicate input codes the counts differ,
            // for example two copies of an existing code give 1 against 2, and the code then falls
            // through to the filter.
            if (exists.Count() == enumerable.Count())
                return string.Empty;

            // Keeps each input code with no exact match among the found codes, in input order. In
            // the duplicate example, nothing is left, so the result is still an empty string.
            return string.Join(", ", enumerable.Where(x => !exists.Any(y => y == x)));

        }

        /// <summary>
        /// Its numeric values are the ones MesPlanejado_ivh holds and DeterminarCampoData switches
        /// on.
        /// </summary>
        public enum TipoData
        {
            DataDeVencimento = 0,
            DataInicioPeriodoAquisitivoFerias = 1,
            DataInicioFerias = 2,
            DataDemissao = 3,
            DataEntrada = 4,
            DataEmissao = 5,
        }
    }
}
