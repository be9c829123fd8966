/*
 * Writes LGPD audit rows to PesLogAudit and reads audit history, person data and a company's LGPD
 * responsible, all through one shared repository object. Each GravarLog overload fills a new
 * PesLogAuditInfo with AddConfiguracaoLog, sets its origin either from the call stack or from the
 * caller, and inserts it. Each Busca method builds T-SQL text with its integer arguments formatted
 * inline, loads it into _pesLog with no parameter list, and maps the rows to the caller's T with
 * GetToList<T>. Every catch block only rethrows with throw;, so exceptions reach the caller with
 * their original stack trace.
 */
using Talledex.UAU.Repositorio;
using Talledex.UAU.Seguranca.LGPD.Interfaces;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using Talledex.UAU.Seguranca.LGPD.Logs;

namespace Talledex.UAU.Seguranca.LGPD
{
    public class LogAuditoria : ILogAuditoria, IDisposable
    {
        /// <summary>
        /// Shared by every insert and query in this instance: each Busca method loads its SQL into
        /// this object and reads the rows back from the same object with GetToList&lt;T&gt;.
        /// </summary>
        private readonly PesLogAudit _pesLog = new PesLogAudit();
        /// <summary>
        /// Context list built once per instance; the integer GravarLog overloads find a context
        /// here by matching its ID.
        /// </summary>
        private readonly List<ContextoLog> _contextos = new MapaContextoLog().Contextos();

        public void GravarLog(enTipoAcao tipoAcao, int tipoContexto, int codigo)
        {
            try
            {
                PesLogAuditInfo infoAudit = new PesLogAuditInfo();
                // tipoContexto must equal the ID of an entry in _contextos; otherwise
                // FirstOrDefault returns null and AddConfiguracaoLog fails when it reads
                // contexto.TipoPessoa.
                var contextoLog = _contextos.Where(x => x.ID == tipoContexto).FirstOrDefault();

                infoAudit.AddConfiguracaoLog(tipoAcao, contextoLog, codigo);
                // Runs after AddConfiguracaoLog and fills Origem_PLog from the call stack as it
                // stands here, inside the code that called GravarLog.
                infoAudit.AddConfiguracaoOrigem();

                _pesLog.Insert(infoAudit);
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Returns the company whose Codigo_emp equals codigoControlador, together with its LGPD
        /// responsible person. The LEFT JOINs keep the company when no responsible is flagged, and
        /// ISNULL turns the missing ID, name and CPF into empty strings. If several responsibles
        /// are flagged, the query yields several rows and only the first is returned; an unknown
        /// code gives default(T).
        /// </summary>
        public T BuscarControlador<T>(int codigoControlador)
        {
            try
            {
                var sqlfindById = new StringBuilder()
                                .AppendLine("DECLARE @CodigoEmpresa AS INT")
                                .AppendLine(String.Format("SET @CodigoEmpresa = {0}", codigoControlador))
                                .AppendLine("SELECT Empresas.Codigo_emp [ControladorID]")
                                .AppendLine("      ,Empresas.Desc_emp [Nome]")
                                .AppendLine("      ,Empresas.CGC_emp [CNPJ]")
                                .AppendLine("      ,ISNULL(EmpResponsavel.CodPes_epr,'') [EncarregadoID]")
                                .AppendLine("      ,ISNULL (Pessoas.nome_pes,'') [Encarregado]")
                                .AppendLine("      ,ISNULL (Pessoas.cpf_pes, '') [CPF]")
                                .AppendLine("FROM   Empresas")
                                .AppendLine("       LEFT JOIN EmpResponsavel ON  EmpResponsavel.Empresa_epr = Empresas.Codigo_emp")
                                .AppendLine("             AND EmpResponsavel.EncarregadoLgpd_epr = 1")
                                .AppendLine("       LEFT JOIN Pessoas ON  Pessoas.cod_pes = EmpResponsavel.CodPes_epr")
                                .AppendLine("WHERE  Codigo_emp = @CodigoEmpresa");

                System.Collections.Specialized.ListDictionary paramters = null;
                _pesLog.LoadFromSqlRepository(sqlfindById.ToString(), ref paramters);

                return _pesLog.GetToList<T>()
                              .FirstOrDefault();
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Lists the audit rows of one person or prospect. The inner query unions person logs,
        /// tagged TipoPessoa 0 and joined to Pessoas, with prospect logs, tagged 1 and joined to
        /// Prospect. The outer WHERE then keeps one code of one kind: codigo 7 with tipoPessoa 1
        /// returns only prospect 7's rows, even if a person 7 exists. The INNER JOINs drop log rows
        /// without a matching person or prospect, and UNION removes duplicate rows.
        /// </summary>
        public List<T> BuscarLogsPorCodigoPessoa<T>(int codigo, int tipoPessoa)
        {
            try
            {
                var buscaLogs = new StringBuilder()
                                .AppendLine("DECLARE @CodigoPessoa AS INT ")
                                .AppendLine("DECLARE @TipoPessoa AS INT")
                                .AppendLine(String.Format("SET @CodigoPessoa = {0}", codigo))
                                .AppendLine(String.Format("SET @TipoPessoa = {0}", tipoPessoa))
                                .AppendLine("SELECT * FROM (")
                                .AppendLine("	SELECT Cod_PLog [ID]")
                                .AppendLine("		  ,CodPes_PLog [CodigoPessoa]")
                                .AppendLine("		  ,nome_pes [NomePessoa]")
                                .AppendLine("		  ,Origem_PLog [Origem]")
                                .AppendLine("		  ,CASE ")
                                .AppendLine("			WHEN Acao_PLog = 0 THEN '0 - Consulta'")
                                .AppendLine("			WHEN Acao_PLog = 1 THEN '1 - Inclusão'")
                                .AppendLine("			WHEN Acao_PLog = 2 THEN '2 - Alteração'")
                                .AppendLine("			WHEN Acao_PLog = 3 THEN '3 - Exclusão'")
                                .AppendLine("			WHEN Acao_PLog = 4 THEN '4 - Bloqueio'")
                                .AppendLine("			WHEN Acao_PLog = 5 THEN '5 - Desbloqueio'")
                                .AppendLine("		  END [Acao]")
                                .AppendLine("		  ,0 [TipoPessoa]")
                                .AppendLine("		  ,ISNULL(Cod_clgpd,0) [Contexto]")
                                .AppendLine("		  ,ISNULL(Descricao_clgpd,'') [Descricao]")
                                .AppendLine("		  ,ISNULL(Resumo_clgpd,'') [Resumo]")
                                .AppendLine("		  ,ISNULL(Nome_colgpd,'') [ObrigacaoFiscal]")
                                .AppendLine("		  ,DtCad_PLog [DataCadastro]")
                                .AppendLine("		  ,UsrCad_PLog [Usuario]")
                                .AppendLine("	FROM   PesLogAudit")
                                .AppendLine("		   INNER JOIN Pessoas ON Pessoas.cod_pes = PesLogAudit.CodPes_PLog")
                                .AppendLine("		   LEFT JOIN ContextoLGPD ON  ContextoLGPD.Cod_clgpd = PesLogAudit.CodClgpd_Plog")
                                .AppendLine("		   LEFT JOIN dbo.ConfigObrigacaoLGPD ON  dbo.ConfigObrigacaoLGPD.Cod_colgpd = ContextoLGPD.CodColgpd_clgpd")
                                .AppendLine("	UNION ")
                                .AppendLine("	SELECT Cod_PLog [ID]")
                                .AppendLine("		  ,CodProspect_PLog [CodigoPessoa]")
                                .AppendLine("		  ,Prospect.Nome_ppt [NomePessoa]")
                                .AppendLine("		  ,Origem_PLog [Origem]")
                                .AppendLine("		  ,CASE ")
                                .AppendLine("			WHEN Acao_PLog = 0 THEN '0 - Consulta'")
                                .AppendLine("			WHEN Acao_PLog = 1 THEN '1 - Inclusão'")
                                .AppendLine("			WHEN Acao_PLog = 2 THEN '2 - Alteração'")
                                .AppendLine("			WHEN Acao_PLog = 3 THEN '3 - Exclusão'")
                                .AppendLine("			WHEN Acao_PLog = 4 THEN '4 - Bloqueio'")
                                .AppendLine("			WHEN Acao_PLog = 5 THEN '5 - Desbloqueio'")
                                .AppendLine("		  END [Acao]")
                                .AppendLine("		  ,1 [TipoPessoa]")
                                .AppendLine("		  ,ISNULL(Cod_clgpd,0) [Contexto]")
                                .AppendLine("		  ,ISNULL(Descricao_clgpd,'') [Descricao]")
                                .AppendLine("		  ,ISNULL(Resumo_clgpd,'') [Resumo]")
                                .AppendLine("		  ,ISNULL(Nome_colgpd,'') [ObrigacaoFiscal]")
                                .AppendLine("		  ,DtCad_PLog [DataCadastro]")
                                .AppendLine("		  ,UsrCad_PLog [Usuario]")
                                .AppendLine("	FROM   PesLogAudit")
                                .AppendLine("		   INNER JOIN Prospect ON Prospect.Num_ppt = PesLogAudit.CodProspect_PLog")
                                .AppendLine("		   LEFT JOIN ContextoLGPD ON  ContextoLGPD.Cod_clgpd = PesLogAudit.CodClgpd_Plog")
                                .AppendLine("		   LEFT JOIN dbo.ConfigObrigacaoLGPD ON  dbo.ConfigObrigacaoLGPD.Cod_colgpd = ContextoLGPD.CodColgpd_clgpd")
                                .AppendLine(") AS TABPESSOA")
                                .AppendLine("WHERE TABPESSOA.CodigoPessoa = @CodigoPessoa")
                                .AppendLine("  AND TABPESSOA.TipoPessoa = @TipoPessoa  ");

                System.Collections.Specialized.ListDictionary paramters = null;
                _pesLog.LoadFromSqlRepository(buscaLogs.ToString(), ref paramters);

                return _pesLog.GetToList<T>();
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Releases nothing: _pesLog and _contextos are left as they are, and the only call
        /// suppresses finalization.
        /// </summary>
        public void Dispose()
        {
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Same steps as the integer overload, but the context object is passed in, so no lookup in
        /// _contextos happens; contexto must not be null.
        /// </summary>
        public void GravarLog(enTipoAcao tipoAcao, ContextoLog contexto, int codigo)
        {
            try
            {
                PesLogAuditInfo infoAudit = new PesLogAuditInfo();

                infoAudit.AddConfiguracaoLog(tipoAcao, contexto, codigo);
                infoAudit.AddConfiguracaoOrigem();

                _pesLog.Insert(infoAudit);
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Variant that records the caller-supplied origem instead of reading the call stack
        /// through AddConfiguracaoOrigem.
        /// </summary>
        public void GravarLog(enTipoAcao tipoAcao, int tipoContexto, int codigo, string origem)
        {
            try
            {
                PesLogAuditInfo infoAudit = new PesLogAuditInfo();
                var contextoLog = _contextos.Where(x => x.ID == tipoContexto).FirstOrDefault();

                infoAudit.AddConfiguracaoLog(tipoAcao, contextoLog, codigo);
                infoAudit.Origem_PLog = origem;

                _pesLog.Insert(infoAudit);
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Fetches one person (tipo 0, from Pessoas) or one prospect (tipo 1, from Prospect) by
        /// code. Both branches select the same code, and the outer WHERE keeps the requested kind,
        /// so codigo 7 with tipo 0 returns person 7 even when prospect 7 also exists. Any other
        /// tipo, or an unknown code, gives default(T).
        /// </summary>
        public T BuscarPessoa<T>(int codigo, int tipo)
        {
            try
            {
                var sqlfindById = new StringBuilder()
                                .AppendLine("DECLARE @Codigo AS INT")
                                .AppendLine("DECLARE @TipoPessoa AS INT")
                                .AppendLine(String.Format("SET @Codigo = {0} ", codigo))
                                .AppendLine(String.Format("SET @TipoPessoa = {0} ", tipo))
                                .AppendLine("SELECT * FROM (")
                                .AppendLine("	SELECT cod_pes [ID], nome_pes [Nome], cpf_pes [CPF], 0 [TipoPessoa] FROM Pessoas WHERE cod_pes = @Codigo")
                                .AppendLine("	UNION ALL ")
                                .AppendLine("	SELECT Num_ppt [ID], Nome_ppt [Nome], CPF_ppt [CPF], 1 [TipoPessoa] FROM Prospect WHERE Num_ppt = @Codigo")
                                .AppendLine(") TABPESSOA")
                                .AppendLine("WHERE TipoPessoa = @TipoPessoa");

                System.Collections.Specialized.ListDictionary paramters = null;
                _pesLog.LoadFromSqlRepository(sqlfindById.ToString(), ref paramters);

                return _pesLog.GetToList<T>().FirstOrDefault();
            }
            catch (Exception)
            {
                throw;
            }
        }
    }
}
