/*
 * Reads and writes links between bank accounts in the ContaVinculo table, keyed by company, bank
 * and account, using Dapper on the connection and transaction supplied by the base class. The read
 * methods list candidate accounts, the links of one account, and the company, bank and account
 * descriptions. The write methods insert a link or close an active one.
 * PodeGerarLoopRelacionamento reports whether an active link already runs in the opposite
 * direction, which a caller can check before linking.
 */
using Dapper;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Dto.Models;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Text;

namespace Talledex.UAU.Dal.ContratosVendas.Services.SqlServer
{
    [SqlServerName]
    class ContaVinculoService : UauSqlServiceBase, IContaVinculoService
    {
        /// <summary>
        /// The transaction is passed to the base class, and every query below runs inside it.
        /// </summary>
        public ContaVinculoService(IDbTransaction transaction) : base(transaction)
        {
        }

        /// <summary>
        /// Lists the active accounts of one company and bank whose number ends in a hyphen followed
        /// by exactly one character.
        /// </summary>
        public IEnumerable<IContaVinculoLookUpDTO> ConsultarContasSelect(int empresa, int banco)
        {
            var sql = new StringBuilder();
            sql.AppendLine("SELECT");
            sql.AppendLine("    Conta_banco AS NovaConta ");
            sql.AppendLine("    FROM CCorrente ");
            sql.AppendFormat("WHERE Empresa_banco = @Empresa ");
            sql.AppendFormat("AND Numero_banco = @Banco ");
            sql.AppendLine("AND AtInat_banco = 0 ");
            // In SQL LIKE, % matches any prefix and _ matches exactly one character, so '1234-5'
            // matches while '1234-56' and '12345' do not.
            sql.AppendLine("AND Conta_banco like '%-_' ");

            return UAUConnection.Query<ContaVinculoLookUpDTO>(sql.ToString(), new
            {
                Empresa = empresa,
                Banco = banco
            }, UAUTransaction);
        }

        /// <summary>
        /// Returns every link row of the given account with any status, including closed ones that
        /// carry exclusion user and date.
        /// </summary>
        public IEnumerable<IContaVinculo> ConsultarContasVinculadas(int empresa, int banco, string conta)
        {
            var sql = new StringBuilder();
            sql.AppendLine("SELECT");
            sql.AppendLine("    ContaVinculo.NovaConta_cv,");
            sql.AppendLine("    ContaVinculo.Status_cv,");
            sql.AppendLine("    ContaVinculo.UsrCad_cv,");
            sql.AppendLine("    ContaVinculo.DataCad_cv,");
            sql.AppendLine("    ContaVinculo.UsrExc_cv,");
            sql.AppendLine("    ContaVinculo.DataExc_cv");
            sql.AppendLine("FROM ContaVinculo");
            sql.AppendLine("WHERE Empresa_cv = @Empresa");
            sql.AppendLine("AND Banco_cv = @Banco");
            sql.AppendLine("AND Conta_cv = @Conta");
            return UAUConnection.Query<ContaVinculo>(sql.ToString(), new { Empresa = empresa, Banco = banco, Conta = conta }, UAUTransaction);
        }

        /// <summary>
        /// QuerySingleOrDefault returns null when no account matches and throws when the joins
        /// yield more than one row.
        /// </summary>
        public IContaVinculoDTO ConsultarDadosEmpresa(int empresa, int banco, string conta)
        {
            var sql = new StringBuilder();
            // The inner joins drop the account when its bank or company has no row in bancos or
            // Empresas, so the result is null.
            sql.AppendLine("SELECT Desc_emp, Nome_banco, Empresa_banco, CCORRENTE.Numero_banco, Conta_banco FROM CCORRENTE");
            sql.AppendLine(" INNER JOIN bancos");
            sql.AppendLine(" ON  bancos.Numero_banco = CCORRENTE.Numero_banco");
            sql.AppendLine(" INNER JOIN Empresas");
            sql.AppendLine(" ON  Empresas.Codigo_emp = CCORRENTE.Empresa_banco");
            sql.AppendLine(" WHERE  CCORRENTE.numero_banco = @Banco");
            sql.AppendLine(" AND Empresa_banco = @Empresa");
            sql.AppendLine(" AND CCORRENTE.Conta_banco = @Conta");

            return UAUConnection.QuerySingleOrDefault<ContaVinculoDTO>(sql.ToString(), new
            {
                Empresa = empresa,
                Banco = banco,
                Conta = conta
            }, UAUTransaction);
        }

        /// <summary>
        /// Delegates to the base class Insert with the given link entity.
        /// </summary>
        public void VincularNovaConta(IContaVinculo dados)
        {
            Insert(dados);
        }

        /// <summary>
        /// Only a link that is still active (Status_cv = 1) is updated, so a second call for the
        /// same link changes no row.
        /// </summary>
        public void Desvincular(IContaVinculo dados)
        {
            var sql = new StringBuilder();
            sql.AppendLine("UPDATE ContaVinculo");
            // The new status comes from the caller's entity, and this method does not set it.
            sql.AppendLine("SET Status_cv = @Status, ");
            sql.AppendLine("UsrExc_cv = @UsrExc, ");
            sql.AppendLine("DataExc_cv = @Data ");
            sql.AppendLine("WHERE Empresa_cv = @Empresa ");
            sql.AppendLine("AND Banco_cv = @Banco ");
            sql.AppendLine("AND Conta_cv = @Conta ");
            sql.AppendLine("AND NovaConta_cv = @NovaConta ");
            sql.AppendLine("AND Status_cv = 1");
            UAUConnection.Query<ContaVinculoDTO>(sql.ToString(),
                new
                {
                    Empresa = dados.Empresa_cv,
                    Banco = dados.Banco_cv,
                    Conta = dados.Conta_cv,
                    NovaConta = dados.NovaConta_cv,
                    Data = dados.DataExc_cv,
                    UsrExc = dados.UsrExc_cv,
                    Status = dados.Status_cv
                }, UAUTransaction);
        }

        /// <summary>
        /// Swaps account and new account in the filter, so linking A to B returns true when an
        /// active link from B to A exists.
        /// </summary>
        public bool PodeGerarLoopRelacionamento(IContaVinculo dados)
        {
            var sql = new StringBuilder();
            sql.AppendLine("SELECT * FROM ContaVinculo ");
            sql.AppendLine("WHERE Empresa_cv = @Empresa ");
            sql.AppendLine("AND Banco_cv = @Banco ");
            sql.AppendLine("AND Conta_cv = @NovaConta ");
            sql.AppendLine("AND NovaConta_cv = @Conta ");
            sql.AppendLine("AND Status_cv = 1 ");

            var dto = UAUConnection.Query<ContaVinculoDTO>(sql.ToString(),
                new
                {
                    Empresa = dados.Empresa_cv,
                    Banco = dados.Banco_cv,
                    Conta = dados.Conta_cv,
                    NovaConta = dados.NovaConta_cv
                }, UAUTransaction).ToArray();
            // Any matching row, whether one or several, counts as a possible loop.
            if (dto == null || dto.Length == 0)
            {
                return false;
            }
            else
            {
                return true;
            }
        }
    }
}
