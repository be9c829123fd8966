/*
 * Serves the LGPD personal-data operations for persons (Pessoas) and prospects: it checks the
 * block flag, builds full detail DTOs, lists records, writes JSON reports and moves protected
 * field values in and out of PesHash rows. Encryption and decryption share one path. Tables are
 * picked from DicionarioTabelasLgpd by reflection and filtered by the kind of record involved.
 * They are loaded in parallel into a shared list of LgpdUauItem, and then one thread transaction
 * sets the block flag, writes or deletes the PesHash rows, changes the table fields and records
 * the audit log. Classification lookups go to LGPDClassificacaoPessoas and audit entries go to
 * LogAuditoria, both held per instance.
 */
using Talledex.UAU.Seguranca.LGPD.DTOs;
using Talledex.UAU.Seguranca.LGPD.Estrutura;
using Talledex.UAU.Seguranca.LGPD.Interfaces;
using Talledex.UAU.Seguranca.LGPD.Logs;
using Talledex.UAU.Repositorio;
using Talledex.UAU.DAL;
using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using System.Text;
using System.IO;
using UAU.DAL;
using UAU.Interfaces.Infra;
using System.Linq;
using System.Collections.Specialized;
using System.ComponentModel;

namespace Talledex.UAU.Seguranca.LGPD
{
    /// <summary>
    /// Public facade behind ILgpdUau; each instance owns its own classification helper and audit
    /// logger, so nothing here is static or shared between instances.
    /// </summary>
    public class LgpdUau : ApiBase, ILgpdUau
    {
        /// <summary>
        /// Audit writer shared by RegistrarLog and GravarJson; every block, unblock and report
        /// export goes through this one instance.
        /// </summary>
        private readonly ILogAuditoria _logAuditoria = new LogAuditoria();

        /// <summary>
        /// Classification helper set once in the constructor and used by the listing methods and by
        /// both detail queries to resolve a record's classification.
        /// </summary>
        private LGPDClassificacaoPessoas _GerenciamentoClassificacao { get; }

        public LgpdUau() : base("")
        {
            this._GerenciamentoClassificacao = new LGPDClassificacaoPessoas();
        }

        /// <summary>
        /// Consulta se a pessoa ou prxospect possui dados bloquiados.
        /// Bastafa a pessoa ou o prospect possuir um adoto encrpitografado para ser identificado que esta encriptografada.
        /// </summary>
        /// <param name="pessoa">O codigo da pessoa</param>
        /// <param name="prospect">O codigo do Propsecxt</param>
        /// <returns>True caso positivo False caso contrario</returns>

        public bool ExisteCriptografiaAtiva(int? pessoa, int? prospect)
        {
            // Starting at false means a call with both codes null returns false without touching
            // the database.
            bool result = false;

            if (pessoa != null)
            {
                Pessoas pessoas = new Pessoas();
                pessoas.Where.Cod_pes.Value = pessoa;
                // The filter matches only rows whose flag equals EmCriptografia, so a person with
                // any other flag value counts as not blocked.
                pessoas.Where.BloqueioLgpd_Pes.Value = (int)EnStatusSinalizadorDaNecessidadeDeCriptografia.EmCriptografia;

                pessoas.Query.Load();

                result = pessoas.RowCount > 0;
            }

            // The prospect is queried only when the person was not found blocked; for example, if
            // person 10 is flagged, the method returns true without loading prospect data.
            if (prospect != null && !result)
            {
                Repositorio.Prospect prospectRepo = new Repositorio.Prospect();
                prospectRepo.Where.Num_ppt.Value = prospect;
                prospectRepo.Where.BloqueioLgpd_ppt.Value = (int)EnStatusSinalizadorDaNecessidadeDeCriptografia.EmCriptografia;
                prospectRepo.Query.Load();

                result = prospectRepo.RowCount > 0;
            }

            return result;
        }

        /// <summary>
        /// Listar Pessoas e Prospects com as respectivas classificacoes LGPD
        /// </summary>
        public List<DTOClassificacaoPessoa> ConsultarPessoasClassificadas()
        {
            // Pure delegation; the listing and its classification rules live in
            // LGPDClassificacaoPessoas.
            return this._GerenciamentoClassificacao.ConsultarPessoasClassificadas();
        }

        public List<DTOPesoClassificacao> ClassificacaoPorPeso()
        {
            return this._GerenciamentoClassificacao.ClassificacaoPorPeso();
        }

        /// <summary>
        /// Metodo para consultar os dados da Pessoa.
        /// </summary>
        /// <param name="pessoa">Codigo da pessoa.</param>
        /// <param name="empresa">Codigo da empresa do controlador.</param>
        /// <returns>O DTO DTOPessoa utilizado no modal de Consulta Pessoa.</returns>
        public DTOPessoa ConsultarDadosPessoa(int pessoa, int empresa)
        {
            // A fresh dictionary per call gives each table its own repository, loaded by the
            // person code.
            DicionarioTabelasLgpd tabelas = new DicionarioTabelasLgpd();
            DTOPessoa result = new DTOPessoa();

            tabelas.TabelaPessoas.CarregarRepositorio(pessoa);
            // The first GetToItem call builds the DTO and replaces the empty instance from above;
            // each later single-row table receives the object built so far and its return value
            // replaces result, so the Pessoas table must stay first.
            result = tabelas.TabelaPessoas.Persistencia.GetToItem<DTOPessoa>();

            tabelas.TabelaPesFis.CarregarRepositorio(pessoa);
            result = tabelas.TabelaPesFis.Persistencia.GetToItem<DTOPessoa>(result);

            tabelas.TabelaPesJur.CarregarRepositorio(pessoa);
            result = tabelas.TabelaPesJur.Persistencia.GetToItem<DTOPessoa>(result);

            tabelas.TabelaPessoasRNE.CarregarRepositorio(pessoa);
            result = tabelas.TabelaPessoasRNE.Persistencia.GetToItem<DTOPessoa>(result);

            tabelas.TabelaPesFisDeficiencia.CarregarRepositorio(pessoa);
            result = tabelas.TabelaPesFisDeficiencia.Persistencia.GetToItem<DTOPessoa>(result);

            tabelas.TabelaPesBanco.CarregarRepositorio(pessoa);
            // One-to-many tables fill the collection properties as separate lists instead of being
            // merged into the single DTO.
            result.Bancos = tabelas.TabelaPesBanco.Persistencia.GetToList<DTOBancos>();

            tabelas.TabelaPesBem.CarregarRepositorio(pessoa);
            result.Bens = tabelas.TabelaPesBem.Persistencia.GetToList<DTOBens>();

            tabelas.TabelaDependente.CarregarRepositorio(pessoa);
            result.Dependentes = tabelas.TabelaDependente.Persistencia.GetToList<DTODependentes>();

            tabelas.TabelaPessoasDoc.CarregarRepositorio(pessoa);
            result.Documentos = tabelas.TabelaPessoasDoc.Persistencia.GetToList<DTODocumentos>();

            tabelas.TabelaPesEndereco.CarregarRepositorio(pessoa);
            result.Enderecos = tabelas.TabelaPesEndereco.Persistencia.GetToList<DTOEndereco>();

            tabelas.TabelaPesTel.CarregarRepositorio(pessoa);
            result.Telefones = tabelas.TabelaPesTel.Persistencia.GetToList<DTOTelefones>();

            // The classification enum value becomes its DescriptionAttribute text;
            // ConsultarObrigacoes parses this exact text, so Classificacao must be set before
            // Obrigacoes.
            result.Classificacao = this._GerenciamentoClassificacao.BuscarAClassificacaoPessoa(pessoa, enTipoCadastro.Pessoa).GetAttribute<DescriptionAttribute>().Description;

            result.Obrigacoes = this.ConsultarObrigacoes(result.Classificacao);

            // When the company code matches no row, the controller comes back as an empty new
            // DTOControlador instead of null.
            result.Controlador = ConsultarControlador<DTOControlador>(empresa);

            return result;
        }

        /// <summary>
        /// Metodo para consultar os dados do Prospect.
        /// </summary>
        /// <param name="pessoa">Codigo do prospect.</param>
        /// <param name="empresa">Codigo da empresa do controlador.</param>
        /// <returns>O DTO DTOProspect com os dados do prospect.</returns>
        public DTOProspect ConsultarDadosProspect(int pessoa, int empresa)
        {
            // Same flow as ConsultarDadosPessoa, but the parameter named pessoa carries the
            // prospect number used to load every prospect table.
            DicionarioTabelasLgpd tabelas = new DicionarioTabelasLgpd();
            DTOProspect result = new DTOProspect();

            tabelas.TabelaProspect.CarregarRepositorio(pessoa);
            result = tabelas.TabelaProspect.Persistencia.GetToItem<DTOProspect>();

            tabelas.TabelaProspectFis.CarregarRepositorio(pessoa);
            result = tabelas.TabelaProspectFis.Persistencia.GetToItem<DTOProspect>(result);

            tabelas.TabelaProspectDependente.CarregarRepositorio(pessoa);
            result.Dependentes = tabelas.TabelaProspectDependente.Persistencia.GetToList<DTOProspectDependentes>();

            tabelas.TabelaProspectDoc.CarregarRepositorio(pessoa);
            result.Documentos = tabelas.TabelaProspectDoc.Persistencia.GetToList<DTOProspectDocumentos>();

            tabelas.TabelaProspectEndereco.CarregarRepositorio(pessoa);
            result.Enderecos = tabelas.TabelaProspectEndereco.Persistencia.GetToList<DTOProspectEndereco>();

            tabelas.TabelaProspectTel.CarregarRepositorio(pessoa);
            result.Telefones = tabelas.TabelaProspectTel.Persistencia.GetToList<DTOProspectTelefones>();

            // The classification is resolved with enTipoCadastro.Prospect, so the same number is
            // not read as a person code.
            result.Classificacao = this._GerenciamentoClassificacao.BuscarAClassificacaoPessoa(pessoa, enTipoCadastro.Prospect).GetAttribute<DescriptionAttribute>().Description;

            result.Obrigacoes = this.ConsultarObrigacoes(result.Classificacao);

            result.Controlador = ConsultarControlador<DTOControlador>(empresa);

            return result;
        }

        /// <summary>
        /// Metodo para criptografar os dados de uma pessoa.
        /// Criptografa apenas os dados que estejam conforme a configuracao do LGPD.
        /// </summary>
        /// <param name="pessoa">O codigo da pessoa.</param>
        /// <param name="prospect">O codigo do prospect.</param>
        /// <returns>True caso positivo False caso negativo</returns>

        public bool EncriptografarDadosPessoa(int? pessoa, int? prospect)
        {
            DicionarioTabelasLgpd dicionario = new DicionarioTabelasLgpd();
            List<LgpdUauItem> dados = new List<LgpdUauItem>();

            // Throws when both codes are null; otherwise the result decides which tables take part
            // and which block flags are set.
            int personagem = RetornaTipoPersonagem(pessoa, prospect);

            // Resolves a property of the dictionary by name through reflection; every name
            // returned by PropriedadesLGPD must be a public property holding an ITabelaLgpd, or
            // GetProperty yields null and the call throws.
            Func<string, ITabelaLgpd> RetonaTabela = x => (ITabelaLgpd)dicionario.GetType().GetProperty(x).GetValue(dicionario);

            // Keeps only the tables whose TipoPessoa matches the record kind, or all of them for
            // ambos; with only a person code, for example, only person tables are processed.
            List<ITabelaLgpd> Tabelas = dicionario.PropriedadesLGPD()
                .Select(x => RetonaTabela(x))
                .Where(t => (int)t.TipoPessoa == personagem || personagem == (int)EnTipoPersonagem.ambos)
                .ToList();

            // The manager is taken before the try block so the catch can roll back, but the
            // transaction is opened only after the parallel reads finish.
            TransactionMgr transacao = TransactionMgr.ThreadTransactionMgr();
            try
            {
                // Tables are loaded and prepared concurrently; each one loads by the person or the
                // prospect code depending on its own TipoPessoa, and a null code becomes 0 through
                // GetValueOrDefault.
                Parallel.ForEach(Tabelas.Distinct(), tabela =>
                {
                    if ((int)tabela.TipoPessoa == (int)EnTipoPersonagem.Pessoa)
                    {
                        tabela.CarregarRepositorio(pessoa.GetValueOrDefault());
                    }
                    else
                    {
                        tabela.CarregarRepositorio(prospect.GetValueOrDefault());
                    }

                    List<PesHashInfoLgpd> valores = tabela.MontarDadosCriptografia();
                    // Tables that yield no values are left out, so they get no PesHash rows and no
                    // field changes.
                    if (valores.Count > 0)
                    {
                        LgpdUauItem Item = new LgpdUauItem()
                        {
                            Tabela = tabela,
                            Valores = valores
                        };

                        // The lock is needed because List<T> is not thread-safe for concurrent Add
                        // calls; as a result the order of items in dados varies between runs.
                        lock (dados)
                        {
                            dados.Add(Item);
                        }
                    }
                });

                // From here the flag update, the hash inserts, the field clearing and the audit
                // log all commit or roll back as one unit.
                transacao.BeginTransaction();

                // The flag is set to EmCriptografia, the value ExisteCriptografiaAtiva looks for;
                // the default branch covers ambos and flags both records.
                switch (personagem)
                {
                    //Pessoa
                    case (int)EnTipoPersonagem.Pessoa:
                        BloquearDesbloquearPessoa(pessoa.GetValueOrDefault(), true);
                        break;
                    //Prospect
                    case (int)EnTipoPersonagem.Prospect:
                        BloquearDesbloquearProspect(prospect.GetValueOrDefault(), true);
                        break;

                    default:
                        BloquearDesbloquearPessoa(pessoa.GetValueOrDefault(), true);
                        BloquearDesbloquearProspect(prospect.GetValueOrDefault(), true);
                        break;
                }

                foreach (LgpdUauItem item in dados)
                {
                    foreach (PesHashInfoLgpd valor in item.Valores)
                    {
                        PesHash hashRepo = new PesHash();
                        // The PesHash row for each value is inserted before its source fields are
                        // cleared, so the stored values exist before the originals disappear.
                        hashRepo.Insert(valor.GetInfoBase());
                    }

                    // After its hash rows are written, the table nulls the fields described by its
                    // values.
                    item.Tabela.GravarNuloNosCamposTabela(item.Valores);
                }

                // Logs one entry for each positive code, inside the same transaction.
                RegistrarLog(enTipoAcao.Bloqueio, pessoa, prospect);

                transacao.CommitTransaction();
            }
            catch (Exception erro)
            {
                // Undoes every write made since BeginTransaction and rethrows, so callers see an
                // exception rather than a false result.
                transacao.RollbackTransaction();
                throw erro;
            }

            // Reached only on success; the method never returns false, since failures surface as
            // exceptions.
            return true;
        }

        /// <summary>
        /// Metodo para Descriptografar os dados de uma pessoa.
        /// Descriptografa apenas os dados que estejam conforme a configuracao do LGPD.
        /// </summary>
        /// <param name="pessoa">O codigo da pessoa.</param>
        /// <param name="prospect">O codigo do prospect.</param>
        /// <returns>True caso positivo False caso negativo</returns>
        public bool DescriptografarDadosPessoa(int? pessoa, int? prospect)
        {
            DicionarioTabelasLgpd dicionario = new DicionarioTabelasLgpd();
            List<LgpdUauItem> dados = new List<LgpdUauItem>();

            int personagem = RetornaTipoPersonagem(pessoa, prospect);

            Func<string, ITabelaLgpd> RetonaTabela = x => (ITabelaLgpd)dicionario.GetType().GetProperty(x).GetValue(dicionario);

            List<ITabelaLgpd> Tabelas = dicionario.PropriedadesLGPD()
                .Select(x => RetonaTabela(x))
                .Where(t => (int)t.TipoPessoa == personagem || personagem == (int)EnTipoPersonagem.ambos)
                .ToList();

            TransactionMgr transacao = TransactionMgr.ThreadTransactionMgr();
            try
            {
                // Mirrors the encryption loop, but each table builds its restore values with
                // VoltarDadosCriptografia.
                Parallel.ForEach(Tabelas.Distinct(), tabela =>
                {
                    if ((int)tabela.TipoPessoa == (int)EnTipoPersonagem.Pessoa)
                    {
                        tabela.CarregarRepositorio(pessoa.GetValueOrDefault());
                    }
                    else
                    {
                        tabela.CarregarRepositorio(prospect.GetValueOrDefault());
                    }

                    List<PesHashInfoLgpd> valores = tabela.VoltarDadosCriptografia();

                    if (valores.Count > 0)
                    {
                        LgpdUauItem Item = new LgpdUauItem()
                        {
                            Tabela = tabela,
                            Valores = valores
                        };

                        lock (dados)
                        {
                            dados.Add(Item);
                        }
                    }

                });

                // The transaction spans the flag reset, the hash deletes, the field restores and
                // the log, as in encryption.
                transacao.BeginTransaction();

                switch (personagem)
                {
                    //Pessoa
                    case (int)EnTipoPersonagem.Pessoa:
                        // Unblocking writes DesbloqueadoTotalmente, so ExisteCriptografiaAtiva
                        // stops matching this record.
                        BloquearDesbloquearPessoa(pessoa.GetValueOrDefault(), false);
                        break;
                    //Prospect
                    case (int)EnTipoPersonagem.Prospect:
                        BloquearDesbloquearProspect(prospect.GetValueOrDefault(), false);
                        break;

                    default:
                        BloquearDesbloquearPessoa(pessoa.GetValueOrDefault(), false);
                        BloquearDesbloquearProspect(prospect.GetValueOrDefault(), false);
                        break;
                }

                foreach (LgpdUauItem item in dados)
                {
                    foreach (PesHashInfoLgpd valor in item.Valores)
                    {
                        PesHash hashRepo = new PesHash();
                        PesHashInfo info = valor.GetInfoBase();
                        // Each PesHash row is deleted by its Cod_PHash key, taken from the same
                        // info base that encryption inserted.
                        hashRepo.Delete(info.Cod_PHash);
                    }

                    // The table writes the saved values back into its fields once their hash rows
                    // are deleted.
                    item.Tabela.GravarValorRetornoCamposTabela(item.Valores);
                }

                // Logs with the Desbloqueio contexts for each positive code.
                RegistrarLog(enTipoAcao.Desbloqueio, pessoa, prospect);

                transacao.CommitTransaction();
            }
            catch (Exception erro)
            {
                transacao.RollbackTransaction();
                throw erro;
            }

            return true;
        }

        /// <summary>
        /// Decides the record kind. With lifted int? operators, a null code divided by 1 stays null
        /// and null &gt; 0 is false, so each test means "present and positive". Examples: (5,7)
        /// gives ambos, (null,7) gives Prospect, (5,null) gives Pessoa, and (0,0) also gives
        /// Pessoa.
        /// </summary>
        private int RetornaTipoPersonagem(int? pessoa, int? prospect)
        {
            if (pessoa == null && prospect == null)
            {
                // Reached only when both codes are null; a zero or negative code passes this
                // check.
                throw new Exception("Propesct e pessoa não pode ser nulo na mesma requisição");
            }

            if (pessoa / 1 > 0 && prospect / 1 > 0)
            {
                return (int)EnTipoPersonagem.ambos;
            }
            else
            {
                if (prospect / 1 > 0)
                {
                    return (int)EnTipoPersonagem.Prospect;
                }
                return (int)EnTipoPersonagem.Pessoa;
            }
        }

        /// <summary>
        /// Sets the person's block flag with a text UPDATE that has the table name from QuerySource
        /// and the values formatted straight in, so no parameters are passed. Blocking writes
        /// EmCriptografia and unblocking writes DesbloqueadoTotalmente.
        /// </summary>
        private void BloquearDesbloquearPessoa(int Cod_pes, bool bloquear)
        {
            StringBuilder sql = new StringBuilder();

            Pessoas pessoas = new Pessoas();
            int OperadorBloqueio = (bloquear) ? (int)EnStatusSinalizadorDaNecessidadeDeCriptografia.EmCriptografia : (int)EnStatusSinalizadorDaNecessidadeDeCriptografia.DesbloqueadoTotalmente;

            sql.AppendFormat("UPDATE {0} SET {1} = {2} WHERE {3} = {4}", pessoas.QuerySource, "BloqueioLgpd_Pes", OperadorBloqueio, "Cod_pes", Cod_pes);

            ListDictionary Parametros = null;
            int result = 0;
            pessoas.ExecuteSql(
                    sql.ToString(),
                    ref Parametros,
                    UAUADODB.CommandTypeEnum.adCmdText,
                    ref result
                );
        }

        /// <summary>
        /// Same as BloquearDesbloquearPessoa, but it updates BloqueioLgpd_ppt on the prospect
        /// table, keyed by Num_ppt.
        /// </summary>
        private void BloquearDesbloquearProspect(int Num_ppt, bool bloquear)
        {
            StringBuilder sql = new StringBuilder();

            Repositorio.Prospect prospectRepo = new Repositorio.Prospect();
            int OperadorBloqueio = (bloquear) ? (int)EnStatusSinalizadorDaNecessidadeDeCriptografia.EmCriptografia : (int)EnStatusSinalizadorDaNecessidadeDeCriptografia.DesbloqueadoTotalmente;

            sql.AppendFormat("UPDATE {0} SET {1} = {2} WHERE {3} = {4}", prospectRepo.QuerySource, "BloqueioLgpd_ppt", OperadorBloqueio, "Num_ppt", Num_ppt);

            ListDictionary Parametros = null;
            int result = 0;
            prospectRepo.ExecuteSql(
                    sql.ToString(),
                    ref Parametros,
                    UAUADODB.CommandTypeEnum.adCmdText,
                    ref result
                );
        }

        /// <summary>
        /// Metodo para consultar os dados da empresa / controlador
        /// </summary>
        /// <typeparam name="T">O DTO configurado</typeparam>
        /// <param name="empresa">Codigo da empresa</param>
        /// <returns>O DTO no X formato</returns>
        private T ConsultarControlador<T>(int empresa)
        {
            Empresas empresasRepo = new Empresas();
            empresasRepo.LoadByPrimaryKey((short)empresa);

            if (empresasRepo.RowCount > 0)
            {
                // Maps the loaded company row onto T when one exists.
                return (T)empresasRepo.GetToItem<T>(default(T));
            }
            else
            {
                // With no company row, a default T is built through Activator, which needs a
                // public parameterless constructor and fails at run time without one.
                return Activator.CreateInstance<T>();
            }
        }

        /// <summary>
        /// Lists every company, with its columns aliased to Codigo, NomeEmpresa and Cnpj, the names
        /// the mapping to T relies on.
        /// </summary>
        public List<T> ConsultarControladoresBasico<T>()
        {
            SqlClientEntity sql = new SqlClientEntity();

            StringBuilder query = new StringBuilder().AppendLine("SELECT ")
                                                      .AppendLine("\tCodigo_emp [Codigo]")
                                                      .AppendLine("\t,Desc_emp [NomeEmpresa]")
                                                      .AppendLine("\t,CGC_emp [Cnpj] ")
                                                      .AppendLine("FROM Empresas");
            ListDictionary parametros = null;
            sql.LoadFromSqlRepository(
                                        query.ToString(),
                                        ref parametros
                                     );

            return sql.GetToList<T>();
        }
        /// <summary>
        /// Lists persons with a fixed Tipo and TipoPessoa 0. Because of the LEFT JOIN, a person
        /// with no prospect gets CodigoProspect -1, and a person linked to several prospects
        /// appears once for each of them.
        /// </summary>
        public List<T> ConsultarPessoas<T>()
        {
            SqlClientEntity sql = new SqlClientEntity();

            StringBuilder query = new StringBuilder().AppendLine("SELECT cod_pes [Codigo]")
                                                      .AppendLine("      ,nome_pes [Nome]")
                                                      .AppendLine("      ,'0 - Pessoa' [Tipo]")
                                                      .AppendLine("      ,0 [TipoPessoa]")
                                                      .AppendLine("      ,cod_pes [CodigoPessoa]")
                                                      .AppendLine("      ,ISNULL(Num_ppt,-1) [CodigoProspect]")
                                                      .AppendLine("FROM   Pessoas")
                                                      .AppendLine("       LEFT JOIN Prospect ON  Prospect.CodPes_ppt = Pessoas.cod_pes");
            ListDictionary parametros = null;
            sql.LoadFromSqlRepository(
                                        query.ToString(),
                                        ref parametros
                                     );

            return sql.GetToList<T>();
        }

        /// <summary>
        /// Lists prospects with TipoPessoa 1; a prospect not linked to any person gets CodigoPessoa
        /// -1.
        /// </summary>
        public List<T> ConsultarProspects<T>()
        {
            SqlClientEntity sql = new SqlClientEntity();

            StringBuilder query = new StringBuilder().AppendLine("SELECT Num_ppt [Codigo]")
                                                      .AppendLine("      ,Nome_ppt [Nome]")
                                                      .AppendLine("      ,'1 - Prospect' [Tipo]")
                                                      .AppendLine("      ,1 [TipoPessoa]")
                                                      .AppendLine("      ,ISNULL(CodPes_ppt,-1) [CodigoPessoa]")
                                                      .AppendLine("      ,Num_ppt [CodigoProspect]")
                                                      .AppendLine("FROM   Prospect");

            ListDictionary parametros = null;
            sql.LoadFromSqlRepository(
                                        query.ToString(),
                                        ref parametros
                                     );

            return sql.GetToList<T>();
        }

        #region Logs

        /// <summary>
        /// Writes one audit entry for each code that is non-null and positive, so an ambos request
        /// logs twice; actions other than Bloqueio and Desbloqueio log nothing.
        /// </summary>
        private void RegistrarLog(enTipoAcao acao, int? pessoa, int? prospect)
        {
            switch (acao)
            {
                case enTipoAcao.Bloqueio:
                    if (pessoa != null && pessoa > 0)
                    {
                        this._logAuditoria.GravarLog(acao, ContextoLog.BloqueioPessoas, pessoa.Value);
                    }

                    if (prospect != null && prospect > 0)
                    {
                        this._logAuditoria.GravarLog(acao, ContextoLog.BloqueioProspects, prospect.Value);

                    }
                    break;
                case enTipoAcao.Desbloqueio:
                    if (pessoa != null && pessoa > 0)
                    {
                        this._logAuditoria.GravarLog(acao, ContextoLog.DesbloqueioPessoas, pessoa.Value);
                    }

                    if (prospect != null && prospect > 0)
                    {
                        this._logAuditoria.GravarLog(acao, ContextoLog.DesbloqueioProspects, prospect.Value);

                    }
                    break;
                default:
                    break;
            }
        }

        #endregion

        #region Metodos internos


        /// <summary>
        /// Builds an IN list from the classification text. Each part split on '/' contributes its
        /// first three characters, with quotes doubled, and the trailing comma is removed; for
        /// example "ABC x/DEF y" becomes 'ABC','DEF'. A part shorter than three characters makes
        /// Substring throw.
        /// </summary>
        private List<DTOObrigacao> ConsultarObrigacoes(string classificacao)
        {
            string classificacoes = string.Empty;

            foreach (string item in classificacao.Split('/'))
            {
                classificacoes += $"'{item.Substring(0, 3).Replace("'", "''")}',";
            }

            classificacoes = classificacoes.Remove(classificacoes.Length - 1, 1);

            SqlClientEntity sql = new SqlClientEntity();

            // DISTINCT returns each obligation once even when several matching classifications
            // point to it.
            StringBuilder query = new StringBuilder().AppendLine("SELECT DISTINCT ConfigObrigacaoLGPD.*")
                                                     .AppendLine("FROM   ConfigObrigacaoLGPD")
                                                     .AppendLine("       INNER JOIN ConfigLGPD ON  ConfigLGPD.CodObrigacao_clgpd = ConfigObrigacaoLGPD.Cod_colgpd")
                                                     .AppendLine($"WHERE  Classificacao_clgpd IN ({classificacoes})");

            ListDictionary parametros = null;
            sql.LoadFromSqlRepository(
                                        query.ToString(),
                                        ref parametros
                                     );

            return sql.GetToList<DTOObrigacao>();
        }

        /// <summary>
        /// Reads the columns that do not allow NULL for the given tables from INFORMATION_SCHEMA;
        /// names are quoted with apostrophes doubled, and string.Join turns a null entry into an
        /// empty name.
        /// </summary>
        private List<DTOSchemaTable> RetornaCamposObrigatorios(string[] tabelas)
        {
            SqlClientEntity sql = new SqlClientEntity();

            StringBuilder query = new StringBuilder().AppendLine("SELECT TABLE_NAME [Tabela]")
                                                     .AppendLine("       ,COLUMN_NAME [Campo]")
                                                     .AppendLine("       ,IS_NULLABLE [PermiteNulo]")
                                                     .AppendLine("  FROM INFORMATION_SCHEMA.COLUMNS")
                                                     .AppendLine(" WHERE IS_NULLABLE = 'NO'")
                                                     .AppendLine($"  AND TABLE_NAME IN ('{string.Join("','", tabelas.Select(t => t?.Replace("'", "''")))}')");

            ListDictionary parametros = null;
            sql.LoadFromSqlRepository(
                                        query.ToString(),
                                        ref parametros
                                     );

            return sql.GetToList<DTOSchemaTable>();
        }

        #endregion

        #region Json

        /// <summary>
        /// Saves the serialized object to disk first and logs the Consulta only afterwards, so a
        /// failed write leaves no audit entry; the catch only rethrows.
        /// </summary>
        public bool GravarJson(string ArquivoSalvosNome, string extensao, string ArquivosSalvosCaminho, object DadosPessoa, int RelatorioDadosPessoas, int CodigoPessoa)
        {
            try
            {
                Salvar(ArquivoSalvosNome, extensao, ArquivosSalvosCaminho, JsonSerializar(DadosPessoa));

                this._logAuditoria.GravarLog(enTipoAcao.Consulta, RelatorioDadosPessoas, CodigoPessoa);

                return true;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// Creates the folder when it is missing, adds a trailing backslash if needed and writes
        /// name.extension, replacing any existing file. For example, "C:\dados", "p1" and "json"
        /// give "C:\dados\p1.json".
        /// </summary>
        private void Salvar(string nomeArquivo, string extensao, string caminho, string conteudo)
        {
            try
            {
                //Criar caminho
                if (!Directory.Exists(caminho))
                {
                    Directory.CreateDirectory(caminho);
                }

                if (caminho.Substring(caminho.Length - 1) != "\\")
                {
                    caminho = caminho + "\\";
                }

                File.WriteAllText(caminho + nomeArquivo + "." + extensao, conteudo);

            }
            catch (Exception)
            {

                throw;
            }
        }
        #endregion
    }
}
