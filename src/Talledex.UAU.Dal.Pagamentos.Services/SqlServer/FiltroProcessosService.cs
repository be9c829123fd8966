/*
 * Runs the read queries for banks, electronic payment forms, electronic payment types and saved
 * per-user screen layouts, and inserts screen layouts. Every query goes through Dapper on the
 * connection and transaction of UauSqlServiceBase. The bank query takes the user from
 * ContextoSeguranca rather than from a parameter, while the other lookups use only their
 * arguments.
 */
using Dapper;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Entity;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;
using System.Collections.Generic;
using System.Data;
using System.Linq;

namespace Talledex.UAU.Dal.Pagamentos.Services.SqlServer
{
    [SqlServerName]
    public class FiltroProcessosService : UauSqlServiceBase, IFiltroProcessosService
    {
        public FiltroProcessosService(IDbTransaction transaction) : base(transaction)
        { }

        public long InsertConfigLayoutTela(IConfigLayoutTela obj)
        {
            // The cast yields null when obj is a different IConfigLayoutTela implementation, and
            // that null is what reaches Insert.
            return base.Insert<ConfigLayoutTela>(obj as ConfigLayoutTela);
        }

        /// <summary>
        /// Retorna o objeto com a lista de de bancos.
        /// </summary>
        public IEnumerable<IBancos> ConsultarBancos()
        {
            // Keeps a bank when at least one of its CCorrente accounts has AtInat_banco 0 and no
            // BancoContaUsuarios row links that company, bank and account to the user. A user with
            // no such rows sees every bank that has such an account. DISTINCT collapses banks
            // matched by several accounts, and NOLOCK lets the subquery read uncommitted rows.
            string strSQL = @"SELECT * FROM 
                                (SELECT DISTINCT Bancos.* FROM 
                                    Bancos 
                                    INNER JOIN CCorrente 
                                        ON Bancos.Numero_banco = CCorrente.Numero_banco 
                                        AND CCorrente.AtInat_banco = 0 
                                        WHERE 
                                            (NOT EXISTS 
                                                (SELECT BancoContaUsuarios.Banco_BcoCont 
                                                    FROM BancoContaUsuarios WITH(NOLOCK) 
                                                        WHERE Usuario_BcoCont = @Usuario
                                                        AND CCorrente.Empresa_banco = BancoContaUsuarios.Empresa_BcoCont
                                                        AND CCorrente.Numero_banco = BancoContaUsuarios.Banco_BcoCont
                                                        AND CCorrente.Conta_banco = BancoContaUsuarios.Conta_BcoCont)) 
                                ) AS Bancos";

            // Usuario comes from ContextoSeguranca.UsuarioUAU, so the result depends on the
            // logged-in user rather than on an argument.
            return UAUConnection.Query<Bancos>(
                strSQL,
                new { Empresa = ContextoSeguranca.EmpresaAtiva, Usuario = ContextoSeguranca.UsuarioUAU },
                base.UAUTransaction);
        }

        /// <summary>
        /// Retorna o objeto com a lista de formas de pagamentos.
        /// </summary>
        public IEnumerable<IFormaPagamentoEletronico> ConsultarFormaPagamentoEletronico(int banco)
        {
            string strSQL =
                "SELECT * FROM FormaPagamentoEletronico WHERE FormaPagamentoEletronico.NumBanco_fpe IN (@Banco)";

            return UAUConnection.Query<FormaPagamentoEletronico>(strSQL, new { Banco = banco }, base.UAUTransaction);
        }

        /// <summary>
        /// Retorna o objeto com a lista de de tipos de pagamentos.
        /// </summary>
        public IEnumerable<ITipoPagamentoEletronico> ConsultarTipoPagamentoEletronico(string formasPagamento)
        {
            var formas = new List<int>();
            // A comma list such as "3, 7,x," becomes [3, 7]. Items are trimmed, non-numeric or
            // empty ones are dropped, and null is treated as empty, which gives an empty list.
            foreach (var forma in (formasPagamento ?? string.Empty).Split(','))
            {
                int numero;
                if (int.TryParse(forma.Trim(), out numero))
                    formas.Add(numero);
            }

            // Dapper expands @Formas into one parameter per list item, which is why it has no
            // parentheses here, unlike @Banco above.
            string strSQL = @"SELECT * FROM TipoPagamentoEletronico 
                            WHERE TipoPagamentoEletronico.Num_tpe 
                                IN(SELECT TipoFormaPagamentoEletronico.Numtpe_tfpe FROM TipoFormaPagamentoEletronico 
                                    WHERE TipoFormaPagamentoEletronico.Numfpe_tfpe IN @Formas)";

            return UAUConnection.Query<TipoPagamentoEletronico>(strSQL, new { Formas = formas }, base.UAUTransaction);
        }

        public IConfigLayoutTela ConsultarConfigLayoutTela(string codTela, string usrAtivo)
        {
            string strSQL = @"SELECT TOP 1 * FROM ConfigLayoutTela 
                                WHERE CodTela_CfgLt = @CodigoTela 
                                AND UsrConfig_CfgLt = @UsuarioAtivo";

            // Asks Dapper for the ConfigLayoutTela class used everywhere else.
            var ret = UAUConnection.Query<ConfigLayoutTela>(strSQL, new { CodigoTela = codTela, UsuarioAtivo = usrAtivo }, base.UAUTransaction);

            // With no matching row the caller gets a new, unsaved ConfigLayoutTela instead of
            // null. TOP 1 returns at most one row, and since there is no ORDER BY, SQL Server
            // picks any one of them when several match.
            if (ret.Count() > 0)
                return ret.First();
            else
                return new ConfigLayoutTela();
        }
    }
}
