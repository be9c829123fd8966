/*
 * Data access for bank integration settings on SQL Server: integration records with their
 * key/value configuration rows, configuration per company and bank, lookups of companies, banks,
 * states and users, and a log of sends. Each SQL statement written here goes through Dapper on
 * UAUConnection with this.UAUTransaction, so it runs inside the caller's transaction. The Create*
 * methods hand out empty entities that callers fill and pass back to the Gravar* methods. Saving
 * an integration needs GravarIntegracao first, because its returned number is the key that
 * GravarIntegracaoConfig writes into every configuration row.
 */
using Dapper;

using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Entity.Models;

using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;

using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;

using Integracao = Talledex.UAU.Dal.Entity.Models.Integracao;
using Empresas = Talledex.UAU.Dal.Entity.Models.Empresas;
using IntegracaoConfig = Talledex.UAU.Dal.Entity.Models.IntegracaoConfig;
using IntegracaoEmpresaBanco = Talledex.UAU.Dal.Entity.Models.IntegracaoEmpresaBanco;
using IntegracaoEmpresaBancoConfig = Talledex.UAU.Dal.Entity.Models.IntegracaoEmpresaBancoConfig;
using Bancos = Talledex.UAU.Dal.Entity.Models.Bancos;
using EmpresaPorCodigoDto = Talledex.UAU.Dal.Dto.Models.EmpresaPorCodigoDto;
using CadastroUF = Talledex.UAU.Dal.Entity.Models.CadastroUF;
using Subsitutos = Talledex.UAU.Dal.Entity.Models.Subsitutos;
using Usuarios = Talledex.UAU.Dal.Entity.Models.Usuarios;
using Talledex.UAU.Helpers.Sistema;
using EnviosIntegracoes = Talledex.UAU.Dal.Entity.Models.EnviosIntegracoes;

namespace Talledex.UAU.Dal.Integracoes.Services.SqlServer
{
    [SqlServerName]
    internal class BancosConsentimentoService : UauSqlServiceBase, IBancosConsentimentoService
    {
        /// <summary>
        /// The transaction goes to the base class, which exposes the connection and transaction
        /// that every query below uses.
        /// </summary>
        public BancosConsentimentoService(IDbTransaction transaction) : base(transaction)
        {
        }

        public IIntegracao CreateNewIIntegracao()
        {
            return new Integracao();
        }

        public IEnumerable<IIntegracaoConfig> CreateNewListIntegracaoConfig()
        {
            return new List<IntegracaoConfig>();
        }

        /// <summary>
        /// Both name and description must match exactly, so an integration with the right name but
        /// a different description is not returned and the sequence is empty.
        /// </summary>
        public IEnumerable<IIntegracao> ConsultarIntegracao(string nome_int, string descr_int)
        {
            string sql = @"SELECT * FROM Integracao WHERE Nome_int = @Nome_int AND Descr_int = @Descr_int";
            dynamic parameters = new { Nome_int = nome_int, Descr_int = descr_int };

            return UAUConnection.Query<Integracao>(sql, (object)parameters, this.UAUTransaction);
        }

        /// <summary>
        /// The DISTINCT subquery collapses several ObrUsr rows for the same user and company into
        /// one, so each company appears once even when the user has many links to it. Companies
        /// with code 0 or below are left out, and the results come back in ascending code order.
        /// </summary>
        public IEnumerable<IEmpresas> ConsultarEmpresas(string usuarioLogado)
        {
            string sql = "SELECT codigo_emp, desc_emp FROM Empresas INNER JOIN (SELECT DISTINCT usr_uo, emp_uo FROM ObrUsr) AS Tab ON Tab.emp_uo = Empresas.codigo_emp WHERE  Tab.usr_uo = @usuarioLogado  AND Empresas.codigo_emp > 0 ORDER BY Empresas.codigo_emp";

            dynamic parameters = new { usuarioLogado = usuarioLogado};
            
            return UAUConnection.Query<Empresas>(sql, (object)parameters, this.UAUTransaction);
        }

        /// <summary>
        /// Returns every configuration row of the integration, including the key rows that
        /// CarregarChavesRSA filters for.
        /// </summary>
        public IEnumerable<IIntegracaoConfig> ConsultarConfiguracaoConsentimento(int num_int)
        {
            string sql = @"SELECT * FROM IntegracaoConfig WHERE NumInt_intc = @Num_int";
            dynamic parameters = new { Num_int = num_int };

            return UAUConnection.Query<IntegracaoConfig>(sql, (object)parameters, this.UAUTransaction);
        }
        
        public IIntegracaoConfig CreateNewIntegracaoConfig()
        {
            return new IntegracaoConfig();
        }
        
        public IIntegracaoEmpresaBanco CreateNewIntegracaoEmpresaBanco()
        {
            return new IntegracaoEmpresaBanco();
        }
        
        public IIntegracaoEmpresaBancoConfig CreateNewIntegracaoEmpresaBancoConfig()
        {
            return new IntegracaoEmpresaBancoConfig();
        }

        /// <summary>
        /// A positive Num_int means the record already exists. In that case it is updated with the
        /// current local time and the security-context user stamped as last change, and its own
        /// number is returned. Any other value inserts the record, and the long that Insert returns
        /// is narrowed to int. For example, Num_int 7 updates row 7 and returns 7, while Num_int 0
        /// inserts a new row and returns the new number.
        /// </summary>
        public int GravarIntegracao(IIntegracao integracao)
        {
            if(integracao.Num_int > 0)
            {
                integracao.DataAlt_int = DateTime.Now;
                integracao.UsrAlt_int = UAUInfra.ContextoSeguranca.UsuarioUAU;
                Update<IIntegracao>(integracao);

                return integracao.Num_int;
            }

            return (int)Insert<IIntegracao>(integracao);
        }

        /// <summary>
        /// Each row gets its foreign key set before the insert-or-update choice, so new and
        /// existing rows both end up attached to num_int. Rows with Num_intc above zero are updated
        /// and all others inserted. An empty array writes nothing, and a null array throws at
        /// Length.
        /// </summary>
        public void GravarIntegracaoConfig(int num_int, IIntegracaoConfig[] configuracao)
        {
            for (int i = 0; i < configuracao.Length; i++)
            {
                configuracao[i].NumInt_intc = num_int;
                if (configuracao[i].Num_intc > 0)
                {                    
                    Update<IIntegracaoConfig>(configuracao[i]);
                }
                else
                {
                    Insert<IIntegracaoConfig>(configuracao[i]);
                }

            }
        }

        /// <summary>
        /// The as cast gives null for any implementation of the interface other than
        /// IntegracaoConfig. This always inserts and never updates, so calling it twice for the
        /// same key adds a second row.
        /// </summary>
        public long GravarChavesRSA(IIntegracaoConfig dados)
        {
            return base.Insert(dados as IntegracaoConfig);
        }

        /// <summary>
        /// Only rows whose Configuracao_intc is exactly one of the two key labels are returned. The
        /// sequence holds at most the rows stored for that integration, and it is empty when none
        /// exist.
        /// </summary>
        public IEnumerable<IIntegracaoConfig> CarregarChavesRSA(int numeroIntegrracao)
        {
            string sql = @"SELECT * FROM IntegracaoConfig 
                                WHERE IntegracaoConfig.Configuracao_intc IN ('Public key','Private key') 
                                AND IntegracaoConfig.NumInt_intc = @NumeroIntegracao";

            dynamic parameters = new { NumeroIntegracao = numeroIntegrracao };

            return UAUConnection.Query<IntegracaoConfig>(sql, (object)parameters, this.UAUTransaction);
        }

        /// <summary>
        /// The name is matched with LIKE, so any % or _ the caller includes acts as a wildcard.
        /// First() throws InvalidOperationException when nothing matches. When several rows match,
        /// the number of whichever row the database returns first is used, because the query has no
        /// ORDER BY.
        /// </summary>
        public int ConsultarNumeroIntegracao(string nomeIntegacao)
        {
            string sql = @"SELECT * FROM Integracao
                            WHERE Nome_int LIKE @NomeIntegracao";

            dynamic parameters = new { NomeIntegracao = nomeIntegacao };

            return UAUConnection.Query<Integracao>(sql, (object)parameters, this.UAUTransaction).First().Num_int;
        }

        public IEnumerable<IEmpresaPorCodigoDto> ConsultarDadosBasicosEmpresasPorFiltro(int empresa)
        {
            {
                string sql = @"Select Codigo_emp, Desc_emp, Cidade_emp, UF_emp FROM Empresas WHERE  Codigo_emp = @empresa";

                dynamic parameters = new { empresa = empresa };

                return UAUConnection.Query<EmpresaPorCodigoDto>(sql, (object)parameters, this.UAUTransaction);
            }
        }

        public IEnumerable<IBancos> ConsultarNomeBanco(int numeroBanco)
        {
            string sql = @"Select Nome_banco FROM bancos WHERE  Numero_banco = @numeroBanco";

            dynamic parameters = new { numeroBanco = numeroBanco };

            return UAUConnection.Query<Bancos>(sql, (object)parameters, this.UAUTransaction);
        }

        /// <summary>
        /// Each key is trimmed of surrounding spaces and each value is kept as stored.
        /// Dictionary.Add throws ArgumentException if two rows share a key after trimming, for
        /// example "Token " and "Token". Only configuration rows joined to the company-and-bank
        /// record are read, and an empty dictionary comes back when there are none.
        /// </summary>
        public Dictionary<string,string> ConsultarIntegracaoEmpresaBancoConfig(int empresa, int banco)
        {
            string sql = @"SELECT IntegracaoEmpresaBancoConfig.* FROM IntegracaoEmpresaBanco 
                     INNER JOIN IntegracaoEmpresaBancoConfig ON Num_ieb = NumIeb_iebc 
                     WHERE Empresa_ieb = @empresa AND Banco_ieb = @banco";

            dynamic parameters = new { empresa = empresa, banco = banco };

            IEnumerable<IntegracaoEmpresaBancoConfig> integracaoEmpresaBancoConfig = UAUConnection.Query<IntegracaoEmpresaBancoConfig>(sql, (object)parameters, this.UAUTransaction);

            Dictionary<string, string> dados = new Dictionary<string, string>();
            foreach(IntegracaoEmpresaBancoConfig dado in integracaoEmpresaBancoConfig)
            {               
                dados.Add(dado.Configuracao_iebc.Trim(), dado.Valor_iebc);
            }

            return dados;
        }

        public string ConsultarChavePrivada()
        {
            // The integration is picked by a name pattern fixed in the query. First() throws when
            // no such integration has a private-key row.
            string sql = @"SELECT Valor_intc FROM Integracao INNER JOIN IntegracaoConfig ON Num_int = NumInt_intc WHERE Nome_int LIKE '%Itau Boleto%' AND Configuracao_intc = 'Private key'";

            return UAUConnection.Query<IntegracaoConfig>(sql, null, this.UAUTransaction).First().Valor_intc;
        }

        public string ConsultaCadastroUF(string descUF, string codigoNacao)
        {
            string sql = @"SELECT Nome_uf FROM CadastroUF WHERE Desc_uf = @descUF AND CodNacao_uf = @codigoNacao";
            // First() throws when no state matches both the description and the nation code.
            return UAUConnection.Query<CadastroUF>(sql, new { descUF = descUF, codigoNacao = codigoNacao}, this.UAUTransaction).First().Nome_uf;
        }

        /// <summary>
        /// This always inserts, and the value returned is whatever base.Insert returns for the new
        /// row.
        /// </summary>
        public long GravarIntegracaoEmpresaBanco(IIntegracaoEmpresaBanco dados)
        {
            return base.Insert(dados as IntegracaoEmpresaBanco);
        }

        public void GravarIntegracaoEmpresaBancoConfig(IIntegracaoEmpresaBancoConfig dados)
        {
            base.Insert(dados as IntegracaoEmpresaBancoConfig);
        }

        /// <summary>
        /// Because of the inner join, a company-and-bank record with no configuration rows yields
        /// no result, and First() then throws InvalidOperationException. Rows do not repeat the
        /// date per configuration row, because TOP 1 takes a single row.
        /// </summary>
        public DateTime ConsultarDataAtualizacao(int empresa, int banco)
        {
            string sql = @"SELECT top 1 IntegracaoEmpresaBanco.DataAtualizacao_ieb FROM IntegracaoEmpresaBanco 
                     INNER JOIN IntegracaoEmpresaBancoConfig ON Num_ieb = NumIeb_iebc 
                     WHERE Empresa_ieb = @empresa AND Banco_ieb = @banco";

            dynamic parameters = new { empresa = empresa, banco = banco };

            return UAUConnection.Query<IntegracaoEmpresaBanco>(sql, (object)parameters, this.UAUTransaction).First().DataAtualizacao_ieb;
  
        }
        /// <summary>
        /// Only configuration rows belonging to records that match both company and bank are
        /// deleted. Dapper's buffered Query runs the statement at once, and its result is ignored.
        /// </summary>
        public void ExcluirIntegracaoEmpresaBancoConfig(int empresa, int banco)
        {
            string sql = @"delete IntegracaoEmpresaBancoConfig
                     FROM  IntegracaoEmpresaBanco
                     INNER JOIN IntegracaoEmpresaBancoConfig ON Num_ieb = NumIeb_iebc 
                     WHERE Empresa_ieb = @empresa AND Banco_ieb = @banco";

            dynamic parameters = new { empresa = empresa, banco = banco };

            UAUConnection.Query<IntegracaoEmpresaBancoConfig>(sql, (object)parameters, this.UAUTransaction);
        }

        /// <summary>
        /// The inner join limits the delete to company-and-bank records that still have at least
        /// one configuration row at the moment the statement runs.
        /// </summary>
        public void ExcluirIntegracaoEmpresaBanco(int empresa, int banco)
        {
            string sql = @"delete IntegracaoEmpresaBanco
                     FROM  IntegracaoEmpresaBanco
                     INNER JOIN IntegracaoEmpresaBancoConfig ON Num_ieb = NumIeb_iebc 
                     WHERE Empresa_ieb = @empresa AND Banco_ieb = @banco";

            dynamic parameters = new { empresa = empresa, banco = banco };

            UAUConnection.Query<IntegracaoEmpresaBancoConfig>(sql, (object)parameters, this.UAUTransaction);
        }

        /// <summary>
        /// The local clock is read once, and that value is written to every matching record.
        /// Records without configuration rows are not touched because of the inner join.
        /// </summary>
        public void AtualizarIntegracaoEmpresaBanco(int empresa, int banco)
        {
            var date = DateTime.Now;
            string sql = @"update IntegracaoEmpresaBanco set DataAtualizacao_ieb = @data
                     FROM  IntegracaoEmpresaBanco
                     INNER JOIN IntegracaoEmpresaBancoConfig ON Num_ieb = NumIeb_iebc 
                     WHERE Empresa_ieb = @empresa AND Banco_ieb = @banco";
            dynamic parameters = new { empresa = empresa, banco = banco, data = date };


            UAUConnection.Query<IntegracaoEmpresaBancoConfig>(sql, (object)parameters, this.UAUTransaction);
        }

        /// <summary>
        /// Only the row whose key equals configuracao exactly is changed. Keys are compared as
        /// stored, not trimmed the way ConsultarIntegracaoEmpresaBancoConfig trims them. If nothing
        /// matches, no row is updated and nothing is inserted.
        /// </summary>
        public void AtualizarIntegracaoEmpresaBancoConfig(int empresa, int banco, string configuracao, string valor)
        {
            string sql = @"update IntegracaoEmpresaBancoConfig set Valor_iebc = @valor
                     FROM  IntegracaoEmpresaBanco
                     INNER JOIN IntegracaoEmpresaBancoConfig ON Num_ieb = NumIeb_iebc 
                     WHERE Empresa_ieb = @empresa AND Banco_ieb = @banco and Configuracao_iebc = @configuracao";

            dynamic parameters = new { empresa = empresa, banco = banco, valor = valor, configuracao = configuracao};

            UAUConnection.Query<IntegracaoEmpresaBancoConfig>(sql, (object)parameters, this.UAUTransaction);
        }

        /// <summary>
        /// Only name and e-mail are selected, so the other properties of each returned Usuarios
        /// object keep their default values.
        /// </summary>
        public IEnumerable<IUsuarios> BuscarDadosUsuarioLogado(string usuarioUAU)
        {
            string sql = @"select Nome_usr, Email_usr FROM Usuarios WHERE  Login_usr = @usuarioUAU";
            dynamic parameters = new { usuarioUAU = usuarioUAU};

            return UAUConnection.Query<Usuarios>(sql, (object)parameters, this.UAUTransaction);
        }

        public void GravarEnviosIntegracoes(IEnviosIntegracoes dados)
        {
            base.Insert(dados as EnviosIntegracoes);
        }        

        public IEnviosIntegracoes CreateNewEnviosIntegracoes()
        {
            return new EnviosIntegracoes();
        }
    }


}
