/*
 * Data access for SQL Server. It reads and writes integration records and their configuration
 * rows, file categories and category groups, linked-file configurations and definitions, and
 * events. Writes go through the base class Insert, Update and Delete, after the interface argument
 * is cast with `as` to its concrete entity. Reads are parameterised Dapper queries, each bound to
 * UAUTransaction so they run in the caller's transaction. Single-row lookups take the first row or
 * return null, except ConsultarIntegracao, which returns an empty Integracao. Two methods fill a
 * DataTable with ADO.NET and report a failed Fill through an out parameter instead of throwing.
 */
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Dto.Models;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Text;

namespace Talledex.UAU.Dal.Ambiente.Services.SqlServer
{
    /// <summary>
    /// The class keeps no fields of its own, so every call works only through the transaction
    /// handed to the constructor and the members the base class derives from it.
    /// </summary>
    [SqlServerName]
    class GestaoAnexosService : UauSqlServiceBase, IGestaoAnexosService
    {
        /// <summary>
        /// The transaction goes to the base class, whose UAUConnection and UAUTransaction members
        /// are passed to every query in this class.
        /// </summary>
        public GestaoAnexosService(IDbTransaction transaction) : base(transaction)
        {
        }
        public void AlterarArquivoCategoriaGrupos(IArquivoCategoriaGrupos value)
        {
            // The `as` cast gives null when the argument is some other implementation of the
            // interface, and that null is what reaches Update. The same holds for every write
            // method here, so callers should pass objects from the CreateNew factories.
            base.Update(value as ArquivoCategoriaGrupos);
        }

        public void AlterarConfiguracao(IIntegracao infoIntegracao)
        {
            Update(infoIntegracao as Integracao);
        }

        /// <summary>
        /// Only Ativo_int of the integration is written, through AtivarDesativarIntegracao; its
        /// other fields are not saved here. Each configuration row is then updated in full, and a
        /// null array skips that step.
        /// </summary>
        public void AlterarConfiguracaoConfig(IIntegracao infoIntegracao, IIntegracaoConfig[] infoConfiguracao)
        {
            AtivarDesativarIntegracao(infoIntegracao);

            if (infoConfiguracao != null)
                foreach (var info in infoConfiguracao)
                    Update(info as IntegracaoConfig);
        }

        public void AtivarDesativarIntegracao(IIntegracao infoIntegracao)
        {
            // The integration named AnexoLocal is never switched on or off by this method, so its
            // stored Ativo_int stays as it is.
            if (IntegracaoTipos.GetNome_int().AnexoLocal != infoIntegracao.Nome_int)
            {
                bool ativoIntegracao = infoIntegracao.Ativo_int ? true : false;

                // Dapper's Query buffers by default, so the UPDATE runs at once. The statement
                // yields no rows, and the empty result is discarded.
                global::Dapper.SqlMapper.Query(UAUConnection,
                "UPDATE Integracao SET Ativo_int = @Ativo_int WHERE Num_int = @Num_int",
                new
                {
                    Ativo_int = ativoIntegracao,
                    Num_int = infoIntegracao.Num_int
                },
                UAUTransaction);
            }
        }

        public IEnumerable<IArquivoCategoriaGrupos> ConsultarArquivoCategoriaGrupos()
        {
            return base.SelectAll<ArquivoCategoriaGrupos>();
        }

        public IArquivoCategoriaGrupos ConsultarArquivoCategoriaGrupos(int num_acg)
        {
            // ToArray never yields null, so in practice only an empty result leads to the null
            // return.
            var results = global::Dapper.SqlMapper.Query<ArquivoCategoriaGrupos>(UAUConnection,
                "SELECT * FROM ArquivoCategoriaGrupos WHERE Num_acg = @Num_acg",
                new { Num_acg = num_acg },
                UAUTransaction).ToArray();
            if (results == null || results.Length == 0)
                return null;

            return results[0];
        }

        public IEnumerable<IIntegracaoConfig> ConsultarConfiguracaoConfig(IIntegracao info)
        {
            // Only the integration's Num_int is read; it is matched against NumInt_intc, the
            // foreign key in IntegracaoConfig.
            return global::Dapper.SqlMapper.Query<IntegracaoConfig>(UAUConnection,
                "SELECT * FROM IntegracaoConfig WHERE NumInt_intc = @NumInt_intc",
                new { NumInt_intc = info.Num_int },
                UAUTransaction);
        }

        /// <summary>
        /// With no integration names there is no query and an empty array is returned. A null or
        /// empty configuracao_intc means no filter on configuration name.
        /// </summary>
        public IEnumerable<IIntegracaoConfigDTO> ConsultarConfiguracaoConfig(string[] nome_int, string[] configuracao_intc = null)
        {
            // Verificação do parametro nome_int, pois é obrigario
            if (nome_int == null || nome_int.Length == 0)
                return new IIntegracaoConfigDTO[0];

            StringBuilder sintaxe = new StringBuilder();
            // The columns are listed by name so that one IntegracaoConfigDTO row can carry both
            // the integration and the configuration fields. The inner join drops integrations that
            // have no configuration rows.
            sintaxe.AppendLine("SELECT Num_int, Nome_int, Descr_int, UsrCad_int, DataCad_int, UsrAlt_int, DataAlt_int, ")
                .AppendLine("Ativo_int, Num_intc, NumInt_intc, Configuracao_intc, Valor_intc, Ativo_intc FROM Integracao ")
                .AppendLine("INNER JOIN IntegracaoConfig ON IntegracaoConfig.NumInt_intc = Integracao.Num_int ")
                .AppendLine("WHERE Integracao.Nome_int IN @Nome_int");

            // Dapper expands an array bound to IN @Name into one parameter per element. For
            // example, Nome_int = {"A","B"} becomes IN (@Nome_int1, @Nome_int2).
            if (configuracao_intc != null && configuracao_intc.Length > 0)
            {
                // AppendLine put a line break after the WHERE clause, so this extra condition
                // starts on its own line and the SQL stays valid.
                sintaxe.AppendLine(" AND IntegracaoConfig.Configuracao_intc IN @Configuracao_intc");

                return global::Dapper.SqlMapper.Query<IntegracaoConfigDTO>(UAUConnection,
                    sintaxe.ToString(),
                    new
                    {
                        Nome_int = nome_int,
                        Configuracao_intc = configuracao_intc
                    },
                    UAUTransaction);
            }

            return global::Dapper.SqlMapper.Query<IntegracaoConfigDTO>(UAUConnection,
                        sintaxe.ToString(),
                        new
                        {
                            Nome_int = nome_int
                        },
                        UAUTransaction);
        }

        /// <summary>
        /// This overload filters by integration key instead of name and returns only
        /// IntegracaoConfig columns, with no join. An empty key array again returns an empty array
        /// without touching the database.
        /// </summary>
        public IEnumerable<IIntegracaoConfig> ConsultarConfiguracaoConfig(int[] num_int, string[] configuracao_intc = null)
        {
            if (num_int == null || num_int.Length == 0)
                return new IIntegracaoConfig[0];

            StringBuilder sintaxe = new StringBuilder();
            sintaxe.AppendLine("SELECT IntegracaoConfig.* FROM IntegracaoConfig WHERE NumInt_intc IN @NumInt_intc");

            if (configuracao_intc != null && configuracao_intc.Length > 0)
            {
                sintaxe.AppendLine(" AND Configuracao_intc IN @Configuracao_intc");

                return global::Dapper.SqlMapper.Query<IntegracaoConfig>(UAUConnection,
                    sintaxe.ToString(),
                    new
                    {
                        NumInt_intc = num_int,
                        Configuracao_intc = configuracao_intc
                    },
                    UAUTransaction);
            }

            return global::Dapper.SqlMapper.Query<IntegracaoConfig>(UAUConnection,
                        sintaxe.ToString(),
                        new
                        {
                            NumInt_intc = num_int
                        },
                        UAUTransaction);
        }

        public IIntegracao ConsultarIntegracao(int num_int = 0)
        {
            IEnumerable<Integracao> resultados;

            // A positive num_int looks up that key. Zero or a negative value looks up the
            // AnexoLocal integration by name instead. Both queries also require Ativo_int = true,
            // so an inactive integration counts as not found.
            if (num_int > 0)
                resultados = global::Dapper.SqlMapper.Query<Integracao>(UAUConnection,
                "SELECT * FROM Integracao WHERE Num_int = @Num_int AND Ativo_int = @Ativo_int",
                new { Num_int = num_int, Ativo_int = true },
                UAUTransaction);
            else
                resultados = global::Dapper.SqlMapper.Query<Integracao>(UAUConnection,
                "SELECT * FROM Integracao WHERE Nome_int = @Nome_int AND Ativo_int = @Ativo_int",
                new { Nome_int = IntegracaoTipos.GetNome_int().AnexoLocal, Ativo_int = true },
                UAUTransaction);

            // When nothing is found, an empty Integracao is returned instead of null, so callers
            // must check its fields (for example Num_int) rather than test for null.
            if (resultados == null || resultados.ToArray().Length == 0)
                return new Integracao();

            return resultados.FirstOrDefault();
        }

        /// <summary>
        /// Unlike the int overload, this query has no Ativo_int filter, so inactive integrations
        /// are returned too. A null or empty name looks up AnexoLocal.
        /// </summary>
        public IIntegracao ConsultarIntegracao(string nome_int = "")
        {
            IEnumerable<Integracao> resultados;
            StringBuilder sintaxe = new StringBuilder();
            sintaxe.AppendLine("SELECT * FROM Integracao WHERE Nome_int = @Nome_int");

            if (string.IsNullOrEmpty(nome_int))
                resultados = global::Dapper.SqlMapper.Query<Integracao>(UAUConnection,
                    sintaxe.ToString(),
                    new { Nome_int = IntegracaoTipos.GetNome_int().AnexoLocal },
                    UAUTransaction);
            else
                resultados = global::Dapper.SqlMapper.Query<Integracao>(UAUConnection,
                    sintaxe.ToString(),
                    new { Nome_int = nome_int },
                    UAUTransaction);

            if (resultados == null || resultados.ToArray().Length == 0)
                return new Integracao();

            return resultados.FirstOrDefault();
        }

        public IEnumerable<IIntegracao> ConsultarIntegracoes(string[] nome_int)
        {
            // An empty or null name list returns an empty array without querying.
            if (nome_int == null || nome_int.Length == 0)
                return new Integracao[0];

            return global::Dapper.SqlMapper.Query<Integracao>(UAUConnection,
                "SELECT * FROM Integracao WHERE Nome_int IN @Nome_int",
                new { Nome_int = nome_int },
                UAUTransaction);
        }

        /// <summary>
        /// These factories return the concrete entity types, which is what lets the `as` casts in
        /// the write methods succeed.
        /// </summary>
        public IIntegracao CreateNewIntegracao()
        {
            return new Integracao();
        }

        public IIntegracaoConfig CreateNewIntegracaoConfig()
        {
            return new IntegracaoConfig();
        }

        public IArquivoCategoriaGrupos CreateNewArquivoCategoriaGrupos()
        {
            return new ArquivoCategoriaGrupos();
        }

        public IArquivoCategoria CreateNewArquivoCategoria()
        {
            return new ArquivoCategoria();
        }

        public void ExcluirArquivoCategoriaGrupos(int num_acg)
        {
            // Only the key is set before Delete; every other field keeps its default.
            ArquivoCategoriaGrupos info = new ArquivoCategoriaGrupos();
            info.Num_acg = num_acg;
            Delete(info);
        }

        public void ExcluirIntegracao(int num_int)
        {
            // The entity carries the key and Ativo_int = true before it is handed to Delete; no
            // other field is set.
            Integracao info = new Integracao() { Ativo_int = true, Num_int = num_int };
            Delete(info);
        }

        public void ExcluirConfiguracaoConfig(int num_intc)
        {
            IntegracaoConfig info = new IntegracaoConfig() { Ativo_intc = true, Num_intc = num_intc };
            Delete(info);
        }

        public int InserirArquivoCategoriaGrupos(IArquivoCategoriaGrupos value)
        {
            // Whatever Insert returns is narrowed to int and handed back to the caller.
            var result = Insert(value as ArquivoCategoriaGrupos);
            return (int)result;
        }

        public void InserirConfiguracao(IIntegracao infoIntegracao)
        {
            Insert(infoIntegracao as Integracao);
        }

        public void InserirConfiguracaoConfig(IIntegracao infoIntegracao, IIntegracaoConfig[] infoConfiguracao)
        {
            // A null array inserts nothing.
            if (infoConfiguracao != null)
                foreach (var info in infoConfiguracao)
                {
                    // Each configuration is linked to the integration by copying its Num_int
                    // as-is. The integration must already hold its stored key, and the caller's
                    // objects are changed in place.
                    info.NumInt_intc = infoIntegracao.Num_int;
                    Insert(info as IntegracaoConfig);
                }
        }

        public IEnumerable<IArquivoCategoria> ConsultarArquivoCategoria()
        {
            return base.SelectAll<ArquivoCategoria>();
        }

        public IArquivoCategoria ConsultarArquivoCategoria(int num_arc)
        {
            // This follows the same first-row-or-null pattern as the group lookup by key.
            var results = global::Dapper.SqlMapper.Query<ArquivoCategoria>(UAUConnection,
                "SELECT * FROM ArquivoCategoria WHERE Num_arc = @Num_arc",
                new { Num_arc = num_arc },
                UAUTransaction).ToArray();
            if (results == null || results.Length == 0)
                return null;

            return results[0];
        }
        
        public IEnumerable<IArquivoCategoria> ConsultarArquivoCategoriaPorGrupos(int numGru_arc)
        {
            // All categories whose NumGru_arc matches the group are returned; no match gives an
            // empty sequence.
            return global::Dapper.SqlMapper.Query<ArquivoCategoria>(UAUConnection,
                "SELECT * FROM ArquivoCategoria WHERE NumGru_arc = @NumGru_arc",
                new { NumGru_arc = numGru_arc },
                UAUTransaction);
        }

        public IEnumerable<IArquivoCategoria> ConsultarVinculosGrupo(int numGru_arc)
        {
            // Only the row count matters. Each branch yields at most one row with the constant 1,
            // and UNION removes the duplicate, so the result has 1 row when the group is used by a
            // category or by a linked-file configuration (through NumAcg_avc), and 0 rows
            // otherwise.
            return global::Dapper.SqlMapper.Query<ArquivoCategoria>(UAUConnection,
                "SELECT top 1 1 as existe FROM ArquivoCategoria WHERE NumGru_arc = @NumGru_arc " +
                "union select top 1 1 as existe from ArquivoVinculadoConfig WHERE NumAcg_avc = @NumGru_arc",
                new { NumGru_arc = numGru_arc },
                UAUTransaction);
        }

        public IEnumerable<IArquivoCategoria> ConsultarArquivoCategoria(int[] num_arc)
        {
            // The array is expanded by Dapper into an IN list, one parameter per key.
            return global::Dapper.SqlMapper.Query<ArquivoCategoria>(UAUConnection,
                "SELECT * FROM ArquivoCategoria WHERE Num_arc IN @Num_arc",
                new { Num_arc = num_arc },
                UAUTransaction);
        }

        public IArquivoVinculado ConsultarArquivosVinculadosTopUm(int num_arc)
        {
            // TOP 1 with no ORDER BY returns any one matching row. This suits a check for whether
            // a category has linked files, not a choice of a particular file.
            var results = global::Dapper.SqlMapper.Query<ArquivoVinculado>(UAUConnection,
                "SELECT TOP 1 * FROM ArquivoVinculado WHERE NumArc_arq = @NumArc_arq",
                new { NumArc_arq = num_arc },
                UAUTransaction).ToArray();
            if (results == null || results.Length == 0)
                return null;

            return results[0];

        }

        public int InserirArquivoCategoria(IArquivoCategoria value)
        {
            var result = Insert(value as ArquivoCategoria);
            return (int)result;
        }

        public void AlterarArquivoCategoria(IArquivoCategoria value)
        {
            base.Update(value as ArquivoCategoria);
        }

        public void ExcluirArquivoCategoria(int num_arc)
        {
            ArquivoCategoria info = new ArquivoCategoria();
            info.Num_arc = num_arc;
            Delete(info);
        }

        public IArquivoVinculadoConfig CreateNewArquivoVinculadoConfig()
        {
            return new ArquivoVinculadoConfig();
        }

        public IArquivoVinculadoConfig ConsultarPorIdentificador_avc(string identificador_avc)
        {
            // Only the first row is returned when several configurations share the same
            // identifier.
            ArquivoVinculadoConfig[] retorno = global::Dapper.SqlMapper.Query<ArquivoVinculadoConfig>(UAUConnection,
                "SELECT * FROM ArquivoVinculadoConfig WHERE Identificador_avc = @Identificador_avc",
                new { Identificador_avc = identificador_avc },
                UAUTransaction).ToArray();
            if (retorno == null || retorno.Length == 0)
                return null;

            return retorno[0];
        }

        public IDTOArquivoVinculadoConfigGrpDesc ConsultarPorIdentificador_avcComDescricaoGrupo(string identificador_avc)
        {
            var sql = new StringBuilder();
            // The inner join adds the group name Nome_acg. A configuration whose NumAcg_avc
            // matches no group is not found, and null is returned.
            sql.AppendLine("SELECT ArquivoVinculadoConfig.*, ArquivoCategoriaGrupos.Nome_acg FROM ArquivoVinculadoConfig ")
            .AppendLine("INNER JOIN ArquivoCategoriaGrupos ON ArquivoCategoriaGrupos.Num_acg = ArquivoVinculadoConfig.NumAcg_avc ")
            .AppendLine("WHERE Identificador_avc = @Identificador_avc");

            DTOArquivoVinculadoConfigGrpDesc[] result = global::Dapper.SqlMapper.Query<DTOArquivoVinculadoConfigGrpDesc>(UAUConnection,
                sql.ToString(),
                new { Identificador_avc = identificador_avc },
                UAUTransaction).ToArray();
            if (result == null || result.Length == 0)
                return null;

            return result[0];
        }

        public void GravarArquivoVinculadoConfig(IArquivoVinculadoConfig value)
        {
            // A positive Num_avc is taken as an existing row and updated. Zero or a negative value
            // inserts a new row.
            if (value.Num_avc > 0)
                Update(value as ArquivoVinculadoConfig);
            else
                Insert(value as ArquivoVinculadoConfig);
        }

        public void ExcluirArquivoVinculadoConfig(int num_avc)
        {
            ArquivoVinculadoConfig info = new ArquivoVinculadoConfig();
            info.Num_avc = num_avc;
            Delete(info);
        }

        public bool GravarArquivoVinculadoDefinicao(IArquivoVinculadoDefinicao value)
        {
            // An update always reports true. An insert reports whether Insert's result is greater
            // than zero.
            if (value.Num_avd > 0)
            {
                Update(value as ArquivoVinculadoDefinicao);
                return true;
            }
            else
                return Insert(value as ArquivoVinculadoDefinicao) > 0;
        }

        public IArquivoVinculadoDefinicao CreateNewArquivoVinculadoDefinicao()
        {
            return new ArquivoVinculadoDefinicao();
        }

        public void ExcluirArquivoVinculadoDefinicao(IArquivoVinculadoDefinicao value)
        {
            // The whole object goes to Delete, so the caller must supply whatever fields the base
            // class uses to find the row.
            Delete(value as ArquivoVinculadoDefinicao);
        }

        /// <summary>
        /// Retorna o primeiro índice definido pela Consultar Arquivo Vinculado Definição para a String <paramref name="constGeral_avd"/>
        /// </summary>
        /// <returns>O primeiro item retornado da consulta. Caso sem informação, nulo</returns>
        public IArquivoVinculadoDefinicao ConsultarArquivoVinculadoDefinicaoPorConstante(string constGeral_avd)
        {
            var result = global::Dapper.SqlMapper.Query<ArquivoVinculadoDefinicao>(UAUConnection,
                "SELECT * FROM ArquivoVinculadoDefinicao WHERE ConstGeral_avd = @ConstGeral_avd",
                new { ConstGeral_avd = constGeral_avd },
                UAUTransaction).ToArray();
            // With several rows sharing the constant, which one comes first depends on the order
            // the server returns them in.
            if (result == null || result.Length == 0)
                return null;

            return result.ToArray()[0];
        }

        public bool ExecutarConsultaPersonalizada(string sintaxe, Dictionary<string, object> parametrosConsulta, out DataTable tabela, out Exception erros)
        {
            // The SQL text comes from the caller as given. Each dictionary key becomes a parameter
            // name and its value the parameter value, with the type inferred by AddWithValue. A
            // null dictionary throws before the try block, so only errors raised by Fill come back
            // through erros.
            erros = null;
            SqlCommand command = new SqlCommand(sintaxe, UAUConnection as SqlConnection, UAUTransaction as SqlTransaction);
            foreach (var item in parametrosConsulta.Keys)
            {
                command.Parameters.AddWithValue(item, parametrosConsulta[item]);
            }
            SqlDataAdapter dataAdapter = new SqlDataAdapter(command);
            tabela = new DataTable();

            // A failed Fill returns false with the exception in erros. The table is still an
            // empty, non-null DataTable, because it was created before the try.
            try
            {
                dataAdapter.Fill(tabela);
            }
            catch (Exception ex)
            {
                erros = ex;
                return false;
            }

            return true;
        }

        public bool ExecutarConsultaPersonalizadaSQL(string numeroConta, out DataTable tabela, out Exception erros)
        {
            var sql = new StringBuilder();
            erros = null;
            // The query lists, for one account number, the company, the bank and the billing
            // parameter rows. The aliases become the DataTable column names: codEmpresa,
            // descEmpresa, conta, codBanco, NomeBanco, codPadraoCobranca and nomePadraoCobranca.
            // The derived Empresas table keeps companies that have an ObrUsr link to an obra with
            // status_obr below 1 or equal to 3. It groups by Emp_uo and Desc_emp, so each company
            // joins once however many obras or users match. The tab characters inside the strings
            // are only whitespace to SQL Server.
            sql.AppendLine(" SELECT Empresas.Emp_uo As codEmpresa,Empresas.Desc_emp As descEmpresa,CCorrente.Conta_banco As conta, \t  " +
                " Bancos.Numero_banco As codBanco,Bancos.Nome_banco As NomeBanco,  \t   ParametroCobranca.Num_pcb As codPadraoCobranca,ParametroCobranca.Descr_pcb As nomePadraoCobranca  " +
                "FROM ParametroCobranca INNER JOIN Bancos ON Bancos.Numero_banco = ParametroCobranca.NumeroBanco_pcb  " +
                "       INNER JOIN (SELECT Emp_uo, Desc_emp                                     " +
                "FROM  (  SELECT ObrUsr.Emp_uo, ObrUsr.Obr_uo, ObrUsr.Usr_uo, Empresas.Desc_emp                                              " +
                "  FROM   Empresas INNER JOIN   ObrUsr ON  Empresas.Codigo_emp = ObrUsr.Emp_uo) AS ObrUsr                      " +
                "        INNER JOIN   Obras  ON  ObrUsr.obr_uo = Obras.cod_obr AND ObrUsr.Emp_uo = Obras.Empresa_obr " +
                "                                WHERE (Obras.status_obr < 1 OR Obras.status_obr = 3)                                     " +
                "                                GROUP BY Emp_uo, Desc_emp                                    ) AS Empresas ON Empresas.Emp_uo = ParametroCobranca.Empresa_pcb  " +
                "       INNER JOIN CCorrente ON CCorrente.Empresa_banco = ParametroCobranca.Empresa_pcb AND" +
                "                              CCorrente.Numero_banco = ParametroCobranca.NumeroBanco_pcb AND" +
                "                              CCorrente.Conta_banco = ParametroCobranca.ContaBanco_pcb" +
                "       LEFT JOIN CobrancaPadrao ON CobrancaPadrao.Banco_cbp = ParametroCobranca.NumeroBanco_pcb AND" +
                "                                   CobrancaPadrao.TipoCobranca_cbp = ParametroCobranca.TipoCobrancaCbc_pcb" +
                "       LEFT JOIN PixParametroCob ON PixParametroCob.Num_Ppc = ParametroCobranca.Num_pcb AND" +
                "                                    PixParametroCob.Conta_Ppc = ParametroCobranca.ContaBanco_pcb AND" +
                "                                    PixParametroCob.Empresa_Ppc = ParametroCobranca.Empresa_pcb" +
                "  WHERE CCorrente.Conta_banco = @numeroConta ");

            SqlCommand command = new SqlCommand(sql.ToString(), UAUConnection as SqlConnection, UAUTransaction as SqlTransaction);
            // The account number is bound as a parameter and not concatenated into the SQL.
            command.Parameters.AddWithValue("@numeroConta", numeroConta);
            SqlDataAdapter dataAdapter = new SqlDataAdapter(command);
            tabela = new DataTable();

            // Errors are handled as in ExecutarConsultaPersonalizada: false plus the exception,
            // with an empty table left in place.
            try
            {
                dataAdapter.Fill(tabela);
            }
            catch (Exception ex)
            {
                erros = ex;
                return false;
            }

            return true;
        }

        public IEventos CreateNewEventos()
        {
            return new Eventos();
        }

        public int InserirEventos(IEventos value)
        {
            // The Insert result is returned narrowed to int, as in the other Inserir methods.
            var result = Insert(value as Eventos);
            return (int)result;
        }
    }
}
