/*
 * Maintains rows in IntegracaoEmpresaFilialHCM that link a company code to an EmpresaHCM_iefh and
 * FilialHCM_iefh pair, using parameterized Dapper statements on the transaction held by the base
 * class. Gravar inserts, AtualizarItem rewrites by Num_iefh and DeleteIntegracaoEmpresaFilialHCM
 * removes one row. ExisteItem and GetIntegracaoEmpresaFilialHCM look a row up by the HCM company
 * and branch pair. Two Verifica methods count rows in other tables that refer to a company or a
 * mapping, and Listar and BuscarEmpresas can restrict results to companies linked to a user in
 * ObrUsr.
 */
using Dapper;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Core.oracle.Contracts;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Entity.Filters;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Dal.Interfaces.Filters;
using Talledex.UAU.Dal.Util;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Text;

namespace Talledex.UAU.Dal.Integracoes.Services.SqlServer
{
    [SqlServerName]
    class IntegracaoEmpresaFilialHCMService : UauSqlServiceBase, IIntegracaoEmpresaFilialHCMService
    {
        public IntegracaoEmpresaFilialHCMService(IDbTransaction transaction) : base(transaction)
        {
        }
        public IEnumerable<IIntegracaoEmpresaFilialHCM> ObtenhaIntegracaoEmpresaFilialHCMPorCodigo(IEnumerable<int> codigoDoItem)
        {
            string querySelect = "SELECT Num_iefh,\r\n                        Empresa_iefh,\r\n                        EmpresaHCM_iefh,\r\n                        FilialHCM_iefh,\r\n                        UsrAlteracao_iefh,\r\n                        dtAlteracao_iefh\r\n                    FROM [IntegracaoEmpresaFilialHCM]\r\n                Where Num_iefh IN @codigoDoItem";
            var ret = UAUConnection.Query<IntegracaoEmpresaFilialHCM>(querySelect, new { codigoDoItem }, UAUTransaction);
            return ret;
        }
        /// <summary>
        /// Returns the number of rows deleted, which is 0 when no row has that Num_iefh.
        /// </summary>
        public int DeleteIntegracaoEmpresaFilialHCM(int codigoDePara)
        {
            string queryDelete = "DELETE FROM IntegracaoEmpresaFilialHCM WHERE Num_iefh = @Num_iefh;";
            return UAUConnection.Execute(queryDelete, new { Num_iefh = codigoDePara }, UAUTransaction);
        }
        /// <summary>
        /// Num_iefh is not sent, so the database supplies the key. DtAlteracao_iefh comes from the
        /// object rather than the server clock.
        /// </summary>
        public void Gravar(IIntegracaoEmpresaFilialHCM objeto)
        {
            string queryDeletePergunta = "INSERT INTO [dbo].[IntegracaoEmpresaFilialHCM]\r\n                           ([Empresa_iefh]\r\n                           ,[EmpresaHCM_iefh]\r\n                           ,[FilialHCM_iefh]\r\n                           ,[UsrAlteracao_iefh]\r\n                           ,[DtAlteracao_iefh])\r\n                     VALUES\r\n                           (@Empresa_iefh\r\n                           ,@EmpresaHCM_iefh\r\n                           ,@FilialHCM_iefh\r\n                           ,@UsrAlteracao_iefh\r\n                           ,@DtAlteracao_iefh)";
            UAUConnection.Execute(queryDeletePergunta, new
            {
                Empresa_iefh = objeto.Empresa_iefh,
                EmpresaHCM_iefh = objeto.EmpresaHCM_iefh,
                FilialHCM_iefh = objeto.FilialHCM_iefh,
                UsrAlteracao_iefh = objeto.UsrAlteracao_iefh,
                DtAlteracao_iefh = objeto.DtAlteracao_iefh
            }, UAUTransaction);
        }
        /// <summary>
        /// Every column is overwritten from the object, and when no row has that Num_iefh nothing
        /// changes and no error is raised.
        /// </summary>
        public void AtualizarItem(IIntegracaoEmpresaFilialHCM objeto)
        {
            string query = "UPDATE [IntegracaoEmpresaFilialHCM]\r\n                           SET [Empresa_iefh] = @Empresa_iefh\r\n                              ,[EmpresaHCM_iefh] = @EmpresaHCM_iefh\r\n                              ,[FilialHCM_iefh] = @FilialHCM_iefh\r\n                              ,[UsrAlteracao_iefh] = @UsrAlteracao_iefh\r\n                              ,[DtAlteracao_iefh] = @DtAlteracao_iefh\r\n                         WHERE Num_iefh = @Num_iefh";
            UAUConnection.Execute(query, new
            {
                Num_iefh = objeto.Num_iefh,
                Empresa_iefh = objeto.Empresa_iefh,
                EmpresaHCM_iefh = objeto.EmpresaHCM_iefh,
                FilialHCM_iefh = objeto.FilialHCM_iefh,
                UsrAlteracao_iefh = objeto.UsrAlteracao_iefh,
                DtAlteracao_iefh = objeto.DtAlteracao_iefh
            }, UAUTransaction);
        }
        /// <summary>
        /// The INNER JOIN on Empresas drops mappings whose company is missing. A null or empty
        /// usuarioLogado adds no user filter and returns all mappings, while any other value keeps
        /// only companies linked to that user in ObrUsr.
        /// </summary>
        public IEnumerable<IIntegracaoEmpresaFilialHCM> Listar(string usuarioLogado)
        {
            string query = "SELECT Num_iefh,\r\n                        Empresa_iefh,\r\n\t                    emp.Desc_emp as DescricaoEmpresa,\r\n                        EmpresaHCM_iefh,\r\n                        FilialHCM_iefh,\r\n                        UsrAlteracao_iefh,\r\n                        dtAlteracao_iefh\r\n                    FROM [IntegracaoEmpresaFilialHCM]\r\n\t                INNER JOIN Empresas emp ON emp.Codigo_emp = Empresa_iefh";
            if (!string.IsNullOrEmpty(usuarioLogado))
            {
                query += @"
INNER JOIN (SELECT DISTINCT usr_uo, emp_uo FROM ObrUsr) AS Tab ON Tab.emp_uo = emp.codigo_emp WHERE Tab.usr_uo = @UsuarioLogado";
            }

            return UAUConnection.Query<IntegracaoEmpresaFilialHCM>(query, new { UsuarioLogado = usuarioLogado }, UAUTransaction);
        }
        /// <summary>
        /// Looks up the Num_iefh of the first row with this HCM company and branch pair, where
        /// FirstOrDefault gives 0 when there is none. The result is true only when a row was found
        /// and it is not itemId. Example: row 7 holds the pair, so editing item 7 gives false,
        /// while itemId null gives true because 7 != null.
        /// </summary>
        public bool ExisteItem(int empresa, int filial, int? itemId = null)
        {
            string queryExiste = "select integ.Num_iefh  from IntegracaoEmpresaFilialHCM integ where integ.EmpresaHCM_iefh = @EmpresaHCM_iefh and integ.FilialHCM_iefh = @FilialHCM_iefh";
            var integracao = UAUConnection.Query<int>(queryExiste, new
            {
                EmpresaHCM_iefh = empresa,
                FilialHCM_iefh = filial,
            },
            UAUTransaction).FirstOrDefault();
            return integracao != 0 && integracao != itemId;
        }

        /// <summary>
        /// Returns the Num_iefh of the first row with the pair, or 0 when none exists.
        /// </summary>
        public int GetIntegracaoEmpresaFilialHCM(int empresa, int filial)
        {
            string queryExiste = "select integ.Num_iefh  from IntegracaoEmpresaFilialHCM integ where integ.EmpresaHCM_iefh = @EmpresaHCM_iefh and integ.FilialHCM_iefh = @FilialHCM_iefh";
            var integracao = UAUConnection.Query<int>(queryExiste, new
            {
                EmpresaHCM_iefh = empresa,
                FilialHCM_iefh = filial,
            },
            UAUTransaction).FirstOrDefault();

            return integracao;
        }
        /// <summary>
        /// Counts InsumosVinculoHCM rows whose Empresa_ivh equals empresa, and any count above zero
        /// gives true.
        /// </summary>
        public bool VerificaSeExistePlanejamentoObra(int empresa)
        {
            string queryExiste = "select Count(1) from InsumosVinculoHCM ivh  where ivh.Empresa_ivh  = @EmpresaHCM_iefh";
            var integracao = UAUConnection.Query<int>(queryExiste, new
            {
                EmpresaHCM_iefh = empresa
            },
            UAUTransaction).FirstOrDefault();
            return integracao != 0;
        }
        /// <summary>
        /// Counts PendenciaFinanceiraHCM rows that reference this mapping through NumIefh_pfh, and
        /// any count above zero gives true.
        /// </summary>
        public bool VerificaExistePendenciasDoItem(int Num_iefh)
        {
            string queryExiste = "select Count(1) from PendenciaFinanceiraHCM ivh where ivh.NumIefh_pfh  = @Num_iefh";
            var integracao = UAUConnection.Query<int>(queryExiste, new
            {
                Num_iefh = Num_iefh
            },
            UAUTransaction).FirstOrDefault();
            return integracao != 0;
        }
        public IIntegracaoEmpresaFilialHCM ObtenhaInstancia()
        {
            return new IntegracaoEmpresaFilialHCM();
        }
        /// <summary>
        /// Returns companies linked to usuario in ObrUsr with codigo_emp above zero, ordered by
        /// code. When buscarEmpresaAtiva is set, only rows with AtInat_emp = 0 are kept, and a null
        /// usuario matches no rows.
        /// </summary>
        public IEnumerable<IEmpresas> BuscarEmpresas(string usuario, bool buscarEmpresaAtiva = false)
        {
            var queryBuscarEmpresas = new StringBuilder();
            queryBuscarEmpresas.AppendLine("SELECT codigo_emp, desc_emp, CGC_emp");
            queryBuscarEmpresas.AppendLine("FROM Empresas");
            queryBuscarEmpresas.AppendLine("INNER JOIN (SELECT DISTINCT usr_uo, emp_uo FROM ObrUsr) AS Tab ON Tab.emp_uo = Empresas.codigo_emp");
            queryBuscarEmpresas.AppendLine("WHERE Tab.usr_uo = @UsuarioLogado");
            queryBuscarEmpresas.AppendLine("AND Empresas.codigo_emp > 0");
            if (buscarEmpresaAtiva)
            {
                queryBuscarEmpresas.AppendLine("AND Empresas.AtInat_emp = 0");
            }
            queryBuscarEmpresas.AppendLine("ORDER BY Empresas.codigo_emp");

            var queryString = queryBuscarEmpresas.ToString();
            return UAUConnection.Query<Empresas>(queryString,
                new { UsuarioLogado = usuario }, UAUTransaction);
        }
    }
}
