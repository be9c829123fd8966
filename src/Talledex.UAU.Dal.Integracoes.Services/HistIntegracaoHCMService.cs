/*
 * Builds and runs the SQL queries for the HistIntegracaoHCM table, mostly through Dapper.
 * ObtemPorCodigo and ListarComFiltroTela start by calling PreparaInicioExecucao, which clears the
 * shared builders and parameters, then add JOINs through AddJoin and clauses through AddCriteria.
 * GetQuery puts the base columns, the join columns, the joins and the criteria together into one
 * SELECT. The plain CRUD methods pass straight to the base class.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Text;
using Dapper;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Dto.Models;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Integracoes.Services.SqlServer
{
    [SqlServerName]
    public class HistIntegracaoHCMService : UauSqlServiceBase, IHistIntegracaoHCMService
    {
        /// <summary>
        /// These columns are always selected, and they are also the GROUP BY list in
        /// ListarComFiltroTela.
        /// </summary>
        private string[] arraySelectBase = {
        "Num_hih",
        "Tipo_hih",
        "EmpresaHCM_hih",
        "Status_hih",
        "Resultado_hih",
        "DataInicio_hih",
        "DataFim_hih",
        "UsrCad_hih"
        };

        /// <summary>
        /// Holds the extra SELECT expressions added by AddJoin for the current query only.
        /// </summary>
        private readonly List<string> arraySelectJoins = new List<string>();

        /// <summary>
        /// These builders and the parameters hold the state of one query while it is built, so each
        /// query method must reset them first.
        /// </summary>
        private StringBuilder criteria = new StringBuilder();
        private StringBuilder joins = new StringBuilder();

        private string GetQuery => $"SELECT\r\n\t{string.Join(",\r\n\t", arraySelectBase.Concat(arraySelectJoins))} \r\nFROM HistIntegracaoHCM {joins}{criteria}";

        private DynamicParameters parameters;

        public HistIntegracaoHCMService(IDbTransaction transaction)
            : base(transaction)
        { }

        public IHistIntegracaoHCM ObtemPorCodigo(int value)
        {
            PreparaInicioExecucao();

            AddCriteria("WHERE", "Num_hih", value);

            // Dapper's QueryFirst throws when no row matches, so a missing code raises an
            // exception instead of returning null.
            return UAUConnection.QueryFirst<HistIntegracaoHCM>(GetQuery, parameters, UAUTransaction);
        }
        public IHistIntegracaoHCM ObtemInstanciaItem() => new HistIntegracaoHCM();

        #region Métodos específicos do IHistIntegracaoHCMService
        public IEnumerable<IHistIntegracaoHCM> Listar() => SelectAll<HistIntegracaoHCM>();

        public IEnumerable<IHistIntegracaoHCMDto> ListarComFiltroTela(int? empresa, byte? enumTipoIntegracao, byte? enumStatus,
                                                                       DateTime dataInicio, DateTime dataFim, string usuarioLogado) {
            PreparaInicioExecucao();

            // The CASE with COUNT(DISTINCT Empresas.Desc_emp) returns the company only when a
            // history row maps to exactly one company name; otherwise it returns NULL.
            AddJoin("HistIntegracaoHCM.EmpresaHCM_hih", "IntegracaoEmpresaFilialHCM", "EmpresaHCM_iefh", "INNER",
                "CASE WHEN COUNT(Distinct Empresas.Desc_emp) = 1\r\n\t\tTHEN MAX(IntegracaoEmpresaFilialHCM.Empresa_iefh)\r\n\tELSE NULL END AS Empresa");
            
            AddJoin("IntegracaoEmpresaFilialHCM.Empresa_iefh", "Empresas", "Codigo_emp", "INNER",
                "CASE WHEN COUNT(Distinct Empresas.Desc_emp) = 1\r\n\t\tTHEN MAX(Empresas.Desc_emp)\r\n\tELSE 'Várias' END AS EmpresaDescr");

            // AddJoin takes the alias Tab from the text after " AS ", so the join reads ON
            // Empresas.Codigo_emp = Tab.emp_uo. The NULL expression stops a Tab.* column from
            // being added to the SELECT.
            AddJoin("Empresas.Codigo_emp", "(SELECT DISTINCT usr_uo, emp_uo FROM ObrUsr) AS Tab", "emp_uo", "INNER",
                @"NULL");

            // Moves the end bound to the last millisecond of its day. A dataFim of 14:30 becomes
            // 23:59:59.999 on the same day, so the whole end day is included.
            dataFim = dataFim.Date.AddDays(1).AddMilliseconds(-1);

            // The start bound is sent as the date part only, so the time of
            // dataInicio is dropped. The comparison is a strict ">".
            AddCriteria("WHERE", "DataInicio_hih", dataInicio.Date, ">");
            // A separate parameter name is needed because the start bound already uses the default
            // name @DataInicio_hih.
            AddCriteria("AND", "DataInicio_hih", dataFim, "<", "dtFim");

            if (empresa != null)
            {
                parameters.Add("empresa", empresa);
                // Written directly rather than through AddCriteria, because the table-qualified
                // column would become the parameter name.
                criteria.AppendLine("\r\n\tAND IntegracaoEmpresaFilialHCM.Empresa_iefh = @empresa ");
            }

            if (enumTipoIntegracao != null) {
                AddCriteria("AND", "Tipo_hih", enumTipoIntegracao);
            }

            if (enumStatus != null)
            {
                AddCriteria("AND", "Status_hih", enumStatus);
            }

            if (!string.IsNullOrWhiteSpace(usuarioLogado)) 
            {
                // An explicit name is needed because @Tab.usr_uo would not be a valid SQL
                // parameter.
                AddCriteria("AND", "Tab.usr_uo", usuarioLogado, paramName: "usuarioLogado");
            }

            // Grouping by every base column collapses the several company rows each history entry
            // can join to. The join columns are aggregates or constants, so they need no grouping.
            var query = $"{GetQuery}\r\nGROUP BY \r\n\t{string.Join(", ", arraySelectBase)}\r\nORDER BY DataInicio_hih DESC";

            return UAUConnection.Query<HistIntegracaoHCMDto>(query, parameters, UAUTransaction);
        }
        #endregion

        #region Métodos genéricos para evitar diretamente o Dapper (Faz o CRUD básico)
        public int Excluir(IHistIntegracaoHCM value) => Delete(value);
        /// <summary>
        /// The cast throws InvalidCastException for any IHistIntegracaoHCM that is not a
        /// HistIntegracaoHCM. Insert below has the same rule.
        /// </summary>
        public int Atualizar(IHistIntegracaoHCM value) => Update((HistIntegracaoHCM)value);
        public long Insert(IHistIntegracaoHCM value) => base.Insert((HistIntegracaoHCM)value);
        #endregion

        #region Helpers - Métodos não essenciais
        private void AddCriteria(string conjunction, string field, object value, string operation = "=", string paramName = "")
        {
            var tab = criteria.Length == 0 ? string.Empty : "\t";

            if (string.IsNullOrWhiteSpace(paramName))
            {
                paramName = field;
            }

            parameters.Add(paramName, value);
            criteria.AppendFormat("\r\n{0}{1} {2} {3} @{4}", tab, conjunction, field, operation, paramName);
        }

        /// <summary>
        /// Each call appends a JOIN and then an ON line using the alias. With no select fields it
        /// selects alias.*, and null fields are added as empty strings.
        /// </summary>
        private void AddJoin(string colunaReferencia, string tabela, string chaveTabela, string tipoJoin = "INNER", params string[] camposSelect)
        {
            var aliasTabela = tabela;

            if (tabela.Contains(" AS "))
            {
                aliasTabela = tabela.Split(new[] { " AS " }, StringSplitOptions.None).Last();
            }

            if (camposSelect.Length == 0)
            {
                arraySelectJoins.Add($"{aliasTabela}.*");
            }
            else
            {
                foreach (var item in camposSelect)
                {
                    arraySelectJoins.Add(item ?? "");
                }
            }

            joins.AppendLine($"\r\n\t{tipoJoin} JOIN {tabela}");
            joins.Append($"\t\tON {colunaReferencia} = {aliasTabela}.{chaveTabela}");
        }

        private void PreparaInicioExecucao()
        {
            arraySelectJoins.Clear();
            joins.Clear();
            criteria.Clear();
            parameters = new DynamicParameters();
        }
        #endregion
    }
}
