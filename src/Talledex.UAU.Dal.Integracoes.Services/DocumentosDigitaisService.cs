/*
 * Reads and writes integration records (Integracao), their configuration rows (IntegracaoConfig)
 * and per-service advanced options (IntegracaoOpcoesAvancadas). Queries run through Dapper on the
 * base class connection, and writes go through the base Insert and Update. Every query passes
 * UAUTransaction, so reads and writes take part in the transaction supplied to the constructor.
 * When saving an integration with its configuration, the parent row is written first so that its
 * key can be copied onto each configuration row. Bulk deactivation first parses a quoted,
 * comma-separated name list into an array, which Dapper expands into the SQL IN list.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Text;
using Dapper;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Sistema;

namespace Talledex.UAU.Dal.Integracoes.Services.SqlServer
{
    /// <summary>
    /// Classe para manipulação de dados de integração com a tabela Documentos Digitais
    /// </summary>
    [SqlServerName]
    internal class DocumentosDigitaisService : UauSqlServiceBase, IDocumentosDigitaisService
    {
        #region Construtores
        /// <summary>
        /// The transaction is handed to the base class, which exposes the UAUConnection and
        /// UAUTransaction used by every method here.
        /// </summary>
        public DocumentosDigitaisService(IDbTransaction transaction)
            : base(transaction)
        {
        }

        #endregion

        /// <summary>
        /// Returns the configuration rows of the active integration with this name, joining
        /// IntegracaoConfig.NumInt_intc to Integracao.Num_int.
        /// </summary>
        public IEnumerable<IIntegracaoConfig> ConsultarConfiguracao(string nome_int)
        {
            IEnumerable<IIntegracaoConfig> results = null;

            var x = "SELECT IntegracaoConfig.* FROM IntegracaoConfig INNER JOIN Integracao         ON Integracao.Num_int = IntegracaoConfig.NumInt_intc WHERE Integracao.Nome_int = @Nome_int AND Integracao.Ativo_int = @Ativo_int";
            results = base.UAUConnection.Query<IntegracaoConfig>(x, new { Nome_int = nome_int, Ativo_int = true }, transaction: UAUTransaction, buffered: true);

            // The fallback means callers receive an empty sequence instead of null.
            return results ?? new IIntegracaoConfig[] { };
        }
        public IEnumerable<IIntegracaoOpcoesAvancadas> ConsultarOpcoesAvancadas(string servico)
        {
            IEnumerable<IIntegracaoOpcoesAvancadas> results = null;

            var x = @"SELECT * FROM IntegracaoOpcoesAvancadas 
                            WHERE IntegracaoOpcoesAvancadas.Servico_ioa = @Servico";
            results = base.UAUConnection.Query<IntegracaoOpcoesAvancadas>(x, new { Servico = servico }, transaction: UAUTransaction, buffered: true);

            return results ?? new IIntegracaoOpcoesAvancadas[] { };
        }

        /// <summary>
        /// Deletes every option of the service, then inserts the given ones. It returns true only
        /// when the delete and all inserts finish without an exception. On failure it returns false
        /// and does not roll back, so undoing the delete is left to the caller's transaction.
        /// </summary>
        public bool RecriarOpcoesAvancadas(string servico, IEnumerable<IIntegracaoOpcoesAvancadas> opcoes)
        {
            bool results = false;
            try
            {
                var x = @"DELETE FROM IntegracaoOpcoesAvancadas 
                                WHERE IntegracaoOpcoesAvancadas.Servico_ioa = @Servico";
                base.UAUConnection.Query(x, new { Servico = servico }, UAUTransaction, true);

                // A null opcoes throws here after the delete has run; the catch turns that into
                // false.
                foreach (var item in opcoes)
                {
                    // Items must be the concrete IntegracaoOpcoesAvancadas, because the as cast
                    // yields null for any other implementation.
                    Insert<IntegracaoOpcoesAvancadas>(item as IntegracaoOpcoesAvancadas);
                }



                results = true;
            }
            catch (Exception)
            {
                results = false;
            }
            return results;
        }

        /// <summary>
        /// These factories let callers build option objects without referencing the concrete
        /// internal type.
        /// </summary>
        public IEnumerable<IIntegracaoOpcoesAvancadas> CreateNewListIntegracaoOpcoesAvancadas()
        {
            return new List<IntegracaoOpcoesAvancadas>();
        }

        public IIntegracaoOpcoesAvancadas CreateNewIntegracaoOpcoesAvancadas()
        {
            return new IntegracaoOpcoesAvancadas();
        }

        public void DesativarIntegracoesAtivas(string integracoes)
        {
            var x = @"UPDATE Integracao 
                            SET Ativo_int = 0 , UsrAlt_int = 'ROOT', DataAlt_int = GETDATE() 
                            WHERE Num_int IN (SELECT Num_int FROM Integracao WHERE Nome_int IN @Nome_int AND Ativo_int = 1)";
            base.UAUConnection.Query(x, new { Nome_int = LerNomesIntegracoes(integracoes) }, transaction: UAUTransaction);
        }

        /// <summary>
        /// Parses a list of single-quoted names with an optional N prefix, separated by commas.
        /// Example: "N'Ab', 'O''x'" returns ["Ab", "O'x"]. Null or empty input gives n = 0 and
        /// returns an empty array. A trailing comma, as in "'A',", ends the loop and returns ["A"].
        /// </summary>
        private static string[] LerNomesIntegracoes(string integracoes)
        {
            var nomes = new List<string>();
            var atual = new StringBuilder();
            int n = integracoes?.Length ?? 0;
            int i = 0;
            while (i < n)
            {
                while (i < n && char.IsWhiteSpace(integracoes[i])) i++;
                // An N or n prefix before the quote is skipped, as in an SQL Server Unicode
                // literal.
                if (i < n && (integracoes[i] == 'N' || integracoes[i] == 'n')) i++;
                // Each name must start with a quote; anything else, including a lone prefix at the
                // end, throws.
                if (i >= n || integracoes[i] != '\'')
                    throw new ArgumentException("Lista de integrações inválida.", nameof(integracoes));
                i++;
                atual.Clear();
                while (true)
                {
                    // Reaching the end of the input before the closing quote means the literal is
                    // unterminated.
                    if (i >= n)
                        throw new ArgumentException("Lista de integrações inválida.", nameof(integracoes));
                    if (integracoes[i] == '\'')
                    {
                        // Two quotes in a row stand for one literal quote inside the name and do
                        // not close it.
                        if (i + 1 < n && integracoes[i + 1] == '\'') { atual.Append('\''); i += 2; continue; }
                        i++;
                        break;
                    }
                    atual.Append(integracoes[i]);
                    i++;
                }
                nomes.Add(atual.ToString());
                while (i < n && char.IsWhiteSpace(integracoes[i])) i++;
                // After a name, only a comma or the end of the input may follow.
                if (i < n)
                {
                    if (integracoes[i] != ',')
                        throw new ArgumentException("Lista de integrações inválida.", nameof(integracoes));
                    i++;
                }
            }
            return nomes.ToArray();
        }

        /// <summary>
        /// Looks up every row with this name regardless of Ativo_int and updates each one with the
        /// current user and the application's local time.
        /// </summary>
        public void DesativarIntegracao(string nome_int)
        {
            IEnumerable<IIntegracao> results = this.ConsultarIntegracao(new string[] { nome_int });

            if (results != null)
            {
                foreach (IIntegracao integracao in results)
                {

                    integracao.Ativo_int = false;
                    integracao.DataAlt_int = DateTime.Now;
                    integracao.UsrAlt_int = UAUInfra.ContextoSeguranca.UsuarioUAU;
                    Update<IIntegracao>(integracao);
                }
            }
        }

        /// <summary>
        /// A Num_int greater than zero marks an existing row. Otherwise the id returned by Insert
        /// is cast to int and stored, and this must happen before the configuration rows are keyed.
        /// </summary>
        public void GravarIntegracaoConfiguracao(IIntegracao integracao, IIntegracaoConfig[] configuracao)
        {
            if (integracao.Num_int > 0)
                this.Update(integracao);
            else
                integracao.Num_int = (int)this.Insert(integracao);

            if (configuracao == null || configuracao.Length == 0)
                return;

            // Links each configuration row to the parent, including a parent that was just
            // inserted.
            for (int i = 0; i < configuracao.Length; i++)
            {
                configuracao[i].NumInt_intc = integracao.Num_int;
            }

            this.GravarConfiguracao(configuracao);
        }

        /// <summary>
        /// Uses the same insert-or-update rule as the parent. Writing the new Num_intc back means a
        /// repeated call updates these rows instead of inserting them again.
        /// </summary>
        public void GravarConfiguracao(IIntegracaoConfig[] configuracao)
        {
            if (configuracao == null || configuracao.Length == 0)
                return;

            for (int i = 0; i < configuracao.Length; i++)
            {
                if (configuracao[i].Num_intc > 0)
                    Update(configuracao[i]);
                else
                    configuracao[i].Num_intc = (int)Insert(configuracao[i]);
            }
        }

        /// <summary>
        /// Returns all configuration rows of the integration, active or not.
        /// </summary>
        public IEnumerable<IIntegracaoConfig> ConsultarConfiguracao(int numInt_intc)
        {
            return base.UAUConnection.Query<IntegracaoConfig>(@"SELECT * FROM IntegracaoConfig WHERE NumInt_intc = @numInt_intc", new { numInt_intc },
                transaction: UAUTransaction, buffered: true);
        }

        /// <summary>
        /// Always inserts without checking for existing rows. The typed foreach casts each element,
        /// so an element of another implementation throws InvalidCastException.
        /// </summary>
        public void IntegracaoOpcoesAvancadas(IIntegracaoOpcoesAvancadas[] configs)
        {
            if (configs == null || configs.Length == 0)
                return;

            foreach (IntegracaoOpcoesAvancadas item in configs)
            {
                base.Insert(item);
            }
        }

        /// <summary>
        /// Num_intc is left unset, so GravarConfiguracao inserts this row.
        /// </summary>
        public IIntegracaoConfig IntegracaoConfigCreateNew(int numInt_intc, string configuracao_intc, string valor_intc)
        {
            return new IntegracaoConfig() { Ativo_intc = true, Configuracao_intc = configuracao_intc, NumInt_intc = numInt_intc, Valor_intc = valor_intc };
        }

        /// <summary>
        /// Builds an active integration stamped with the current local time and user, with no
        /// alteration data yet.
        /// </summary>
        public IIntegracao IntegracaoCreateNew(string nome_int, string descr_int)
        {
            return new Integracao() { Ativo_int = true, DataAlt_int = null, DataCad_int = DateTime.Now, Descr_int = descr_int, Nome_int = nome_int, UsrAlt_int = null, UsrCad_int = UAUInfra.ContextoSeguranca.UsuarioUAU };
        }

        /// <summary>
        /// Retorna apenas as integrações ativas
        /// </summary>
        public IEnumerable<IIntegracao> ConsultarDocumentosDigitalAtivo()
        {
            return base.UAUConnection.Query<Integracao>(@"SELECT * FROM Integracao WHERE Ativo_int = @Ativo_int",
                new { Ativo_int = true }, transaction: UAUTransaction, buffered: true);
        }

        /// <summary>
        /// Applies no Ativo_int filter, so inactive rows are returned too.
        /// </summary>
        public IEnumerable<IIntegracao> ConsultarIntegracao(string[] nome_int)
        {
            return base.UAUConnection.Query<Integracao>(@"SELECT * FROM Integracao WHERE Nome_int IN @Nome_int",
                new { Nome_int = nome_int }, transaction: UAUTransaction, buffered: true);
        }

        /// <summary>
        /// Returns only an active row; if several match, the first one Dapper returns is used, or
        /// null when none match.
        /// </summary>
        public IIntegracao ConsultarIntegracao(string nome_int)
        {
            var results = base.UAUConnection.Query<Integracao>(@"SELECT * FROM Integracao WHERE Nome_int = @Nome_int AND Ativo_int = @Ativo_int",
                 new { Nome_int = nome_int, Ativo_int = true }, transaction: UAUTransaction, buffered: true);

            return results.FirstOrDefault();
        }

        public long InserirIntegracao(IIntegracao value)
        {
            // The as cast passes null to Insert when the value is not the concrete Integracao.
            return base.Insert(value as Integracao);
        }

        public void AlterarIntegracao(IIntegracao value)
        {
            base.Update(value as Integracao);
        }

        /// <summary>
        /// Includes inactive rows and returns the one with the latest DataCad_int, or null when
        /// none exists.
        /// </summary>
        public IIntegracao ConsultarUltimaIntegracaoCadastrada(string nome_int)
        {
            var results = base.UAUConnection.Query<Integracao>(@"SELECT * FROM Integracao WHERE Nome_int = @Nome_int ORDER BY DataCad_int DESC",
                new { Nome_int = nome_int }, transaction: UAUTransaction, buffered: true);

            return results.FirstOrDefault();
        }

        public void AlterarIntegracaoConfig(IIntegracaoConfig value)
        {
            // As with the other writers, the value must be the concrete IntegracaoConfig.
            base.Update(value as IntegracaoConfig);
        }
    }
}
