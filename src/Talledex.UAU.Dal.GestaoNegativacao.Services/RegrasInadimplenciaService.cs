/*
 * Reads and writes the RegrasInadimplencia and RegrasInadimplenciaConfig tables, the SPCSerasa
 * records and the ControleSPCSerasa pool on SQL Server through Dapper, and every Dapper call uses
 * base.UAUConnection with the caller's UAUTransaction. Simple queries return active reference
 * lists and the companies and projects a user can reach. Rule and config writes cast to the
 * concrete entities that the Create factories build, then call the base Insert, Update and Delete.
 * The larger queries are assembled in StringBuilders: ConsultarParcelasAReceber lists overdue open
 * installments tagged 'I', the ConsultarParcelasSPCSerasa family lists registered records tagged
 * 'E', and ConsultarParcelasPendentesNoControle reads pool entries through two private SQL
 * builders. AplicarFiltroDeDatas supplies the shared date conditions, while
 * LimpezaInconsistenciasSql and NormalizacaoPoolSql only return SQL text without running it.
 */
using Dapper;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Dto.Models;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Execucao;
using System;
using System.Collections.Generic;
using System.Data;
using System.Text;

namespace Talledex.UAU.Dal.GestaoNegativacao.Services.SqlServer
{

    /// <summary>
    /// The base class UauSqlServiceBase supplies UAUConnection, UAUTransaction and the Insert,
    /// Update and Delete methods used throughout this class.
    /// </summary>
    [SqlServerName]
    internal class RegrasInadimplenciaService : UauSqlServiceBase, IRegrasInadimplenciaService
    {

        /// <summary>
        /// The transaction is handed to the base class, and each query below passes
        /// base.UAUTransaction, so all statements run inside the caller's transaction; nothing in
        /// this class commits or rolls it back.
        /// </summary>
        public RegrasInadimplenciaService(IDbTransaction transaction) : base(transaction) { }

        public IRegrasInadimplencia CreateNewInadimplencia()
        {
            // Returns the concrete RegrasInadimplencia behind the interface. GravarInadimplencia,
            // AlterarInadimplencia and DeleteRegrasInadimplencia cast back with as, so objects
            // built here pass that cast, while other implementations become null.
            return new RegrasInadimplencia();
        }

        public IRegrasInadimplenciaConfig CreateNewInadimplenciaConfig()
        {
            // The same pairing holds for configs: the RegrasInadimplenciaConfig built here is the
            // type that GravarInadimplenciaConfig, AlterarInadimplenciaConfig and
            // DeleteRegrasInadimplenciaConfig expect after their as casts.
            return new RegrasInadimplenciaConfig();
        }

        public ISPCSerasa ConsultarNegativacaoPorId(int id)
        {
            // Looks up one bureau record by its Num_spc key. With no match, QueryFirstOrDefault
            // gives null, and with several matches it takes the first one without throwing.
            return base.UAUConnection.QueryFirstOrDefault<SPCSerasa>(
                "SELECT * FROM SPCSerasa WHERE Num_spc = @Id"
                , new { Id = id }
                , base.UAUTransaction);

        }

        public IEnumerable<ICategoriasDeProduto> ConsultarCategoriasDeProduto()
        {
            // AtInat_cger = 0 keeps only active categories. Only the code and description are
            // read, so the other properties of each CategoriasDeProduto stay at their defaults.
            var sql = @"SELECT Codigo_cger, Desc_cger FROM CategoriasDeProduto WHERE AtInat_cger = 0";

            return base.UAUConnection.Query<CategoriasDeProduto>(sql
                , null
                , base.UAUTransaction);
        }

        public IEnumerable<ICategPessoas> ConsultarCategPessoas()
        {
            // Uses the same active filter as the product categories query, further limited to rows
            // with Tipo_cGer = 3.
            var sql = @"SELECT Codigo_cger, Desc_cger FROM CategPessoas WHERE AtInat_cger = 0 AND Tipo_cGer = 3";

            return base.UAUConnection.Query<CategPessoas>(sql
                , null
                , base.UAUTransaction);
        }

        /// <summary>
        /// Returns the companies the given user reaches through ObrUsr, one row per company,
        /// ordered by code.
        /// </summary>
        public IEnumerable<IEmpresas> ConsultarEmpresas(string usuario)
        {
            StringBuilder sql = new StringBuilder();
            // The derived table reduces ObrUsr to distinct user/company pairs, so a user linked to
            // several projects of one company still gets that company only once.
            sql.AppendLine("SELECT codigo_emp, desc_emp");
            sql.AppendLine("FROM Empresas");
            sql.AppendLine("INNER JOIN (SELECT DISTINCT usr_uo, emp_uo FROM ObrUsr) AS Tab");
            sql.AppendLine("ON Tab.emp_uo = Empresas.codigo_emp");
            sql.AppendLine("WHERE  Tab.usr_uo = @usuarioLogado");
            // Company codes of zero or below are left out of the list.
            sql.AppendLine("AND Empresas.codigo_emp > 0");
            sql.AppendLine("ORDER BY Empresas.codigo_emp");

            // The user name is bound as @usuarioLogado. A user with no ObrUsr rows gets an empty
            // list, not null.
            return base.UAUConnection.Query<Empresas>(sql.ToString()
                , new { usuarioLogado = usuario }
                , base.UAUTransaction);
        }

        public IEnumerable<IEmpresaDto> ConsultarEmpresasObras(string usuario)
        {
            StringBuilder sql = new StringBuilder();
            // cod_obr is aliased obra_emp so that Dapper fills the EmpresaDto project property by
            // column name. The result has one row per company and project pair the user can reach.
            sql.AppendLine("SELECT codigo_emp, desc_emp, cod_obr AS obra_emp, descr_obr");
            sql.AppendLine("FROM Empresas");
            sql.AppendLine("INNER JOIN (SELECT DISTINCT usr_uo, emp_uo, obr_uo FROM ObrUsr) AS Tab");
            sql.AppendLine("ON Tab.emp_uo = Empresas.codigo_emp");
            // The Obras join requires the project to exist under the same company, so ObrUsr
            // entries that point at projects missing from Obras drop out.
            sql.AppendLine("INNER JOIN Obras ON Obras.Empresa_obr = Tab.emp_uo AND Obras.cod_obr = Tab.obr_uo");
            sql.AppendLine("WHERE  Tab.usr_uo = @usuarioLogado");
            sql.AppendLine("AND Empresas.codigo_emp > 0");
            sql.AppendLine("ORDER BY Empresas.codigo_emp");

            return base.UAUConnection.Query<EmpresaDto>(sql.ToString()
                , new { usuarioLogado = usuario }
                , base.UAUTransaction);
        }

        /// <summary>
        /// Uses QuerySingleOrDefault, so more than one config row for the same rule throws instead
        /// of returning one.
        /// </summary>
        public IRegrasInadimplenciaConfig ConsultarRegraConfiguracaoInadimplencia(long idRin_ric)
        {
            // The catch only rethrows with the original stack, so any Dapper or SQL error reaches
            // the caller unchanged; the same try/catch pattern recurs in the methods below.
            try
            {
                // NOLOCK lets this read see uncommitted rows of other transactions. When no config
                // exists for the rule, the result is null.
                return base.UAUConnection.QuerySingleOrDefault<RegrasInadimplenciaConfig>(@"SELECT * FROM RegrasInadimplenciaConfig WITH(NOLOCK) WHERE idRin_ric = @idRin_ric"
                    , new { idRin_ric }
                    , base.UAUTransaction);
            }
            catch
            {
                throw;
            }
        }

        public IRegrasInadimplencia ConsultarRegraInadimplencia(long id_rin)
        {
            try
            {
                // This also uses QuerySingleOrDefault: it returns null when id_rin is not found
                // and throws when two rows share that id.
                return base.UAUConnection.QuerySingleOrDefault<RegrasInadimplencia>(@"SELECT * FROM RegrasInadimplencia WITH(NOLOCK) WHERE id_rin = @id_rin"
                    , new { id_rin }
                    , base.UAUTransaction);
            }
            catch
            {
                throw;
            }
        }

        public IEnumerable<IParametroCobranca> ConsultarParametroCobranca()
        {
            StringBuilder sql = new StringBuilder();
            // Only active collection parameters (AtInat_pcb = 0) are listed. The list covers every
            // company, because Empresa_pcb is returned but not filtered.
            sql.AppendLine("SELECT Empresa_pcb, Num_pcb, Anexos_pcb, Descr_pcb, NumeroBanco_pcb,");
            sql.AppendLine("ContaBanco_pcb, AtInat_pcb, BancoCbc_pcb, TipoCobrancaCbc_pcb, CarteiraCbc_pcb");
            sql.AppendLine("FROM ParametroCobranca WHERE AtInat_pcb = 0");

            return base.UAUConnection.Query<ParametroCobranca>(sql.ToString()
                , null, base.UAUTransaction);
        }

        public IEnumerable<IPessoas> ConsultarPessoas()
        {
            // Returns active people only. The four columns read are code, name, type and cpf_pes,
            // and any other Pessoas property stays at its default.
            var sql = @"SELECT cod_pes, nome_pes, tipo_pes, cpf_pes FROM Pessoas WHERE AtInat_pes = 0";

            return base.UAUConnection.Query<Pessoas>(sql
                , null
                , base.UAUTransaction);
        }

        public IEnumerable<IProdutos> ConsultarProdutos()
        {
            // PrdSrv columns map by name onto Produtos, and products whose AtInat_psc is not 0 are
            // skipped.
            var sql = @"SELECT NumProd_psc, Descricao_psc, Unidade_psc FROM PrdSrv WHERE AtInat_psc = 0";

            return base.UAUConnection.Query<Produtos>(sql
                , null
                , base.UAUTransaction);
        }

        public IEnumerable<IStatusCobranca> ConsultarStatusCobranca()
        {
            // Here the filter column is Status_stc rather than an AtInat column, and only rows
            // where it is 0 are returned.
            var sql = @"SELECT Codigo_stc, Desc_stc FROM StatusCobranca WHERE Status_stc = 0";

            return base.UAUConnection.Query<StatusCobranca>(sql
                , null
                , base.UAUTransaction);
        }

        public IEnumerable<IParcelas> ConsultarTiposParcelas()
        {
            // Returns active installment types from the same Parcelas table that the installment
            // queries below inner join on Tipo_par.
            var sql = @"SELECT Tipo_par, Descricao_par, AtInat_par, DataCad_par, TipoPara_par FROM Parcelas WHERE AtInat_par = 0";

            return base.UAUConnection.Query<Parcelas>(sql
                , null
                , base.UAUTransaction);
        }

        public IEnumerable<IVendas> ConsultarVendas()
        {
            StringBuilder sql = new StringBuilder();
            // There is no WHERE clause, so every sale in Vendas is returned whatever Status_Ven
            // holds. Rows that exist only in VendasRecebidas are not included.
            sql.AppendLine("SELECT Empresa_ven, Obra_Ven, Num_Ven, Contrato_Ven, Vendedor_Ven, Cliente_Ven, Data_Ven, Status_Ven");
            sql.AppendLine("FROM Vendas");

            return base.UAUConnection.Query<Vendas>(sql.ToString()
                , null
                , base.UAUTransaction);
        }

        /// <summary>
        /// Returns every pool entry for the installment, whatever its status, so the result can
        /// hold both an inclusion and a removal entry.
        /// </summary>
        public IEnumerable<IControleSPCSerasa> ConsultarParcelaEmProcessamento(short empresa, string obra, int venda, int numParc, int numParcGer, string tipo)
        {
            StringBuilder sql = new StringBuilder();
            sql.AppendLine("SELECT *");
            sql.AppendLine("FROM ControleSPCSerasa");
            sql.AppendLine("WHERE Empresa_cspc = @Empresa");
            sql.AppendLine("  AND Obra_cspc = @Obra");
            sql.AppendLine("\t AND NumVen_cspc = @Venda");
            sql.AppendLine("\t AND NumParc_cspc = @NumParc");
            sql.AppendLine("\t AND NumParcGer_cspc = @NumParcGer");
            sql.AppendLine("\t AND TipoPar_cspc = @Tipo");

            // Dapper binds each anonymous property to the @ placeholder of the same name, so
            // renaming only one side breaks the query.
            return base.UAUConnection.Query<ControleSPCSerasa>(sql.ToString()
                , new { Empresa = empresa, Obra = obra, Venda = venda, NumParc = numParc, NumParcGer = numParcGer, Tipo = tipo }
                , base.UAUTransaction);
        }

        public int GravarInadimplenciaConfig(IRegrasInadimplenciaConfig configuracao)
        {
            try
            {
                // The cast gives null for an interface implementation other than
                // RegrasInadimplenciaConfig. The returned key is converted to int, so the identity
                // value must fit in 32 bits.
                return (int)base.Insert<RegrasInadimplenciaConfig>(configuracao as RegrasInadimplenciaConfig);
            }
            catch
            {
                throw;
            }
        }

        public void AlterarInadimplenciaConfig(IRegrasInadimplenciaConfig configuracao)
        {
            try
            {
                // As with the insert, only a RegrasInadimplenciaConfig instance survives the as
                // cast, and Update receives null for any other implementation.
                base.Update<RegrasInadimplenciaConfig>(configuracao as RegrasInadimplenciaConfig);
            }
            catch
            {
                throw;
            }
        }

        public int GravarInadimplencia(IRegrasInadimplencia regra)
        {
            try
            {
                // This is the same conversion as in GravarInadimplenciaConfig: the key from
                // base.Insert is cast to int, and the argument must be the concrete
                // RegrasInadimplencia for the as cast to give an object.
                return (int)base.Insert<RegrasInadimplencia>(regra as RegrasInadimplencia);
            }
            catch
            {
                throw;
            }
        }

        public void AlterarInadimplencia(IRegrasInadimplencia regra)
        {
            try
            {
                // Update receives null unless regra is a RegrasInadimplencia.
                base.Update<RegrasInadimplencia>(regra as RegrasInadimplencia);
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// integradora -1 means any integrator, and a status of 2 or higher means any active state.
        /// Both values are written into the SQL as literals, which is only possible because they
        /// are numeric types.
        /// </summary>
        public IEnumerable<IRegrasInadimplencia> ConsultarRegrasInadimplencia(byte tipoRegra, sbyte integradora, byte status)
        {
            StringBuilder sql = new StringBuilder();
            // Only six columns are read, so TipoRegra_rin and the other RegrasInadimplencia
            // properties stay at their defaults in the returned objects.
            sql.AppendLine("SELECT Id_rin, DescRegraInad_rin, NumInt_rin, UsrCad_rin, DtCad_rin, Ativo_rin");
            sql.AppendLine("FROM RegrasInadimplencia");
            sql.AppendLine("WHERE TipoRegra_rin = @TipoRegra");
            // Any negative integradora skips this line, not only -1, while 0 to 127 filter on
            // NumInt_rin. Example: tipoRegra 0, integradora 3 and status 1 give TipoRegra_rin =
            // @TipoRegra AND NumInt_rin = 3 AND Ativo_rin = 1.
            if (integradora > -1)
            {
                sql.AppendLine($"AND NumInt_rin = {integradora}");
            }
            // Status 0 or 1 filters on Ativo_rin. With integradora -1 and status 2, only the
            // TipoRegra condition remains.
            if (status < 2)
            {
                sql.AppendLine($"AND Ativo_rin = {status}");
            }

            return base.UAUConnection.Query<RegrasInadimplencia>(sql.ToString()
                , new { TipoRegra = tipoRegra }
                , base.UAUTransaction);
        }

        /// <summary>
        /// Any failure is returned as false, and the exception details are dropped.
        /// </summary>
        public bool DeleteRegrasInadimplencia(IRegrasInadimplencia regras)
        {
            try
            {
                // The as cast gives null for any other implementation of IRegrasInadimplencia.
                // Whatever base.Delete then throws is also reported as false.
                base.Delete<RegrasInadimplencia>(regras as RegrasInadimplencia);
            }
            catch (Exception)
            {
                return false;
            }

            return true;
        }

        public bool DeleteRegrasInadimplenciaConfig(IRegrasInadimplenciaConfig regrasConfig)
        {
            try
            {
                // This follows the same contract as DeleteRegrasInadimplencia: it returns true
                // when Delete returns and false on any exception.
                base.Delete<RegrasInadimplenciaConfig>(regrasConfig as RegrasInadimplenciaConfig);
            }
            catch (Exception)
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// Both filtros and any value under ChaveEmpObra must be non-null, because both are
        /// dereferenced, and AplicarFiltroDeDatas reads the date keys. The stages must keep their
        /// order: the key and index statements need the temp table the first stage creates, and the
        /// final SELECT joins it.
        /// </summary>
        public IEnumerable<IParcelaEmAtrasoDTO> ConsultarParcelasAReceber(Dictionary<string, object> filtros)
        {
            try
            {
                StringBuilder sql = new StringBuilder();
                // Stage one copies the calculated installment values into a temp table. When
                // ValParcela_crc is null, the base value Valor_Prc from ContasReceber is used
                // instead.
                sql.AppendLine("SELECT Empresa_crc, Obra_crc, NumVend_crc, NumParc_crc, NumParcGer_crc, Tipo_crc, ISNULL(ValParcela_crc, Valor_Prc) AS ValParcela_crc");
                // SELECT INTO creates #ParcelaCalculada, so this statement fails if a table of
                // that name already exists in the session.
                sql.AppendLine("INTO #ParcelaCalculada");
                sql.AppendLine("FROM ContasReceberCalc");
                sql.AppendLine("LEFT JOIN ContasReceber");
                sql.AppendLine("	ON ContasReceber.Empresa_prc = ContasReceberCalc.Empresa_crc");
                sql.AppendLine("	AND ContasReceber.Obra_prc = ContasReceberCalc.Obra_crc");
                sql.AppendLine("	AND ContasReceber.NumVend_prc = ContasReceberCalc.NumVend_crc");
                sql.AppendLine("	AND ContasReceber.NumParc_prc = ContasReceberCalc.NumParc_crc");
                sql.AppendLine("	AND ContasReceber.NumParcGer_prc = ContasReceberCalc.NumParcGer_crc");
                sql.AppendLine("	AND ContasReceber.Tipo_prc = ContasReceberCalc.Tipo_crc");
                // The same company/project filter and date filter are applied here and again in
                // the final query. This keeps the temp table small, and the final query still sees
                // the same rows.
                if (filtros.ContainsKey("ChaveEmpObra") && !string.IsNullOrEmpty(filtros["ChaveEmpObra"].ToString()))
                {
                    // The key is placed into the SQL text with single quotes doubled; changing
                    // this to plain concatenation would break on any key that contains a quote.
                    sql.AppendLine($"INNER JOIN fn_ListEmpObr('{filtros["ChaveEmpObra"].ToString().Replace("'", "''")}', ',') AS EmpObra");
                    // fn_ListEmpObr is called with ',' as its separator, and its Empresa and Obra
                    // columns are matched to the receivable, so only the listed company/project
                    // pairs survive.
                    sql.AppendLine("   ON Empresa = ContasReceber.Empresa_prc");
                    sql.AppendLine("   AND Obra   = ContasReceber.Obra_Prc");
                }
                // This date filter refers to Data_prc from ContasReceber through the LEFT JOIN.
                // Because of that, calculated rows with no matching receivable drop out, since
                // their Data_prc is null.
                sql.AppendLine(AplicarFiltroDeDatas(filtros));
                // No parameters are passed, because the company/project key and the date bounds
                // are already written into the SQL text.
                base.UAUConnection.Execute(sql.ToString(), null, UAUTransaction);

                // Clear reuses the builder, so each Execute receives only its own statement.
                sql.Clear();
                // The primary key requires the six-column installment key to be unique in
                // #ParcelaCalculada. If ContasReceberCalc holds duplicates, this ALTER fails and
                // the whole query throws.
                sql.AppendLine("ALTER TABLE #ParcelaCalculada");
                sql.AppendLine("   ADD CONSTRAINT PK_ParcelaCalculada");
                sql.AppendLine("   PRIMARY KEY CLUSTERED (Empresa_crc, Obra_crc, NumVend_crc, NumParc_crc, NumParcGer_crc, Tipo_crc)");
               
                base.UAUConnection.Execute(sql.ToString(), null, UAUTransaction);

                sql.Clear();
                // The four statements run one after another on the same connection and transaction
                // so the session temp table is still there for the final SELECT; running them
                // separately or on another connection would lose it.
                sql.AppendLine("CREATE NONCLUSTERED INDEX IX_ParcelaCalculada_EmpObra");
                sql.AppendLine("   ON #ParcelaCalculada (Empresa_crc, Obra_crc, NumVend_crc, NumParc_crc, NumParcGer_crc, Tipo_crc);");

                base.UAUConnection.Execute(sql.ToString(), null, UAUTransaction);

                sql.Clear();
                // DISTINCT collapses only identical rows. Joins that differ in a selected column,
                // such as several items or categories, still produce separate rows for one
                // installment.
                sql.AppendLine("SELECT DISTINCT");
                // ValParcela_crc is read from the temp table, which already replaced a null with
                // Valor_Prc, and this outer ISNULL falls back to Valor_Prc once more.
                sql.AppendLine("NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Empresa_prc, Obra_Prc, NumVend_prc, Data_Prc, Valor_Prc, ISNULL(ValParcela_crc, Valor_Prc) AS ValParcela_crc,");
                sql.AppendLine("DataPror_Prc, JurosParc_Prc, ComoParc_Prc, IdxReaj_Prc, AmortParc_Prc, BegEndParc_Prc, DtIdxParc_Prc, DtJurParc_Prc,");
                sql.AppendLine("TotParc_Prc, DtParc_Prc, ValorResiduo_Prc, GrupoIdx_Prc, GrupoParc_Prc, ValorTaxaBol_prc,");
                sql.AppendLine("CobrarMulta_prc, CobrarJurosAtr_prc, CobrarTxAdm_prc, CobrarImposto_prc, CobrarCorrecao_prc, CobrarCPMF_prc,");
                sql.AppendLine("ValDescontoCusta_prc, ValDescontoImposto_prc, DtJurosComJuros_Prc, DataIniPeriodoAluguel_prc, NumPcb_prc, DataSegJuros_prc,");
                sql.AppendLine("PorcSegJuros_prc, CarenciaAtraso_prc, CarenciaAtrasoCorrecao_prc, CobrarJurosProRata_prc, CobrarJurosProRataPrimeiroMes_prc, NumMdrPreferencial_prc,");
                // Every row comes back tagged as an inclusion ('I'), with NovoIdContrato_spc set
                // to 1.
                sql.AppendLine("Cliente_CVen, Tipo_Cven, 'I' AS Acao, 1 AS NovoIdContrato_spc,");
                // A missing birth date becomes today, so DataNascimento is never null.
                sql.AppendLine("Nome_pes, ISNULL(dtnasc_pes, GETDATE()) AS DataNascimento,");
                // DiasDeAtraso is measured against the server date: with Data_Prc ten days before
                // today it is 10. DATEDIFF counts day boundaries, not elapsed hours.
                sql.AppendLine("DATEDIFF(DAY, Data_Prc, GETDATE()) AS DiasDeAtraso, Data_Ven, ISNULL(StatusCobranca_Ven, '') AS StatusCobranca_Ven,");
                sql.AppendLine("Desc_emp, Descr_obr, Produto_Itv,");
                // CategPessoa has no ISNULL here, so a client without a PesCateg row gives null,
                // while CategProduto falls back to 0.
                sql.AppendLine("PesCateg.CodCat_cp AS CategPessoa, ISNULL(PrdSrvCat.CodCat_cp, 0) AS CategProduto,");
                // These flags come from a LEFT JOIN without ISNULL and can be null, unlike in the
                // removal queries, which default them to 0.
                sql.AppendLine("PesSGQ.Funcionario_Pes, PesSGQ.Cliente_pes, PesSGQ.Fornecedor_pes");

                // Only ContasReceber is read. Installments that exist only in Recebidas, which the
                // removal queries union in, never appear here.
                sql.AppendLine("FROM ContasReceber");
                if (filtros.ContainsKey("ChaveEmpObra") && !string.IsNullOrEmpty(filtros["ChaveEmpObra"].ToString()))
                {
                    sql.AppendLine($"INNER JOIN fn_ListEmpObr('{filtros["ChaveEmpObra"].ToString().Replace("'", "''")}', ',') AS EmpObra");
                    sql.AppendLine("   ON Empresa = ContasReceber.Empresa_prc");
                    sql.AppendLine("   AND Obra   = ContasReceber.Obra_Prc");
                } 
                // The inner join to the temp table keeps only installments that got a row in stage
                // one, so a receivable without a ContasReceberCalc row drops out.
                sql.AppendLine("INNER JOIN #ParcelaCalculada");
                sql.AppendLine("	ON #ParcelaCalculada.Empresa_crc = ContasReceber.Empresa_prc");
                sql.AppendLine("	AND #ParcelaCalculada.Obra_crc = ContasReceber.Obra_prc");
                sql.AppendLine("	AND #ParcelaCalculada.NumVend_crc = ContasReceber.NumVend_prc");
                sql.AppendLine("	AND #ParcelaCalculada.NumParc_crc = ContasReceber.NumParc_Prc");
                sql.AppendLine("	AND #ParcelaCalculada.NumParcGer_crc = ContasReceber.NumParcGer_Prc");
                sql.AppendLine("	AND #ParcelaCalculada.Tipo_crc = ContasReceber.Tipo_Prc");

                // This joins only active pool entries (Status_cspc = 1). Together with the Id_cspc
                // IS NULL test below, it leaves out installments that are already waiting for
                // inclusion.
                sql.AppendLine("LEFT JOIN ControleSPCSerasa WITH(NOLOCK)");
                sql.AppendLine("	 ON  ControleSPCSerasa.Empresa_cspc    = ContasReceber.Empresa_prc");
                sql.AppendLine("	 AND ControleSPCSerasa.Obra_cspc       = ContasReceber.Obra_prc");
                sql.AppendLine("	 AND ControleSPCSerasa.NumVen_cspc     = ContasReceber.NumVend_prc");
                sql.AppendLine("	 AND ControleSPCSerasa.NumParc_cspc    = ContasReceber.NumParc_Prc");
                sql.AppendLine("	 AND ControleSPCSerasa.NumParcGer_cspc = ContasReceber.NumParcGer_Prc");
                sql.AppendLine("	 AND ControleSPCSerasa.TipoPar_cspc    = ContasReceber.Tipo_Prc");
                sql.AppendLine("	 AND ControleSPCSerasa.Status_cspc     = 1");

                // Each inner join from here down to ItensVenda drops an installment whose company,
                // project, sale, client link, person or item is missing.
                sql.AppendLine("INNER JOIN Empresas");
                sql.AppendLine("   ON Codigo_emp = ContasReceber.Empresa_prc");
                
                sql.AppendLine("INNER JOIN Obras");
                sql.AppendLine("   ON Empresa_obr = ContasReceber.Empresa_prc");
                sql.AppendLine("   AND cod_obr    = ContasReceber.Obra_Prc");
                
                sql.AppendLine("INNER JOIN Vendas");
                sql.AppendLine("   ON Empresa_ven = ContasReceber.Empresa_prc");
                sql.AppendLine("   AND Obra_ven   = ContasReceber.Obra_Prc");
                sql.AppendLine("   AND Num_ven    = ContasReceber.NumVend_prc");

                // A sale with several linked clients yields one row per client, each with its own
                // Cliente_CVen and name.
                sql.AppendLine("INNER JOIN VendaClientes");
                sql.AppendLine("   ON Empresa_cven = Vendas.Empresa_ven");
                sql.AppendLine("   AND Obra_Cven   = Vendas.Obra_ven");
                sql.AppendLine("   AND Num_cven    = Vendas.Num_ven");
                
                sql.AppendLine("INNER JOIN Pessoas");
                sql.AppendLine("   ON Cod_pes = VendaClientes.Cliente_CVen");
                
                // A sale with several items yields one row per item. Because Produto_Itv differs
                // between those rows, DISTINCT keeps them all.
                sql.AppendLine("INNER JOIN ItensVenda");
                sql.AppendLine("   ON Empresa_itv  = Vendas.Empresa_ven");
                sql.AppendLine("   AND Obra_Itv    = Vendas.Obra_ven");
                sql.AppendLine("   AND NumVend_Itv = Vendas.Num_ven");

                // No Parcelas column is selected, so this join only drops installments whose type
                // has no Parcelas row.
                sql.AppendLine("INNER JOIN Parcelas");
                sql.AppendLine("    ON Parcelas.Tipo_par = ContasReceber.Tipo_prc");

                // A product with several PrdSrvCat rows, or a client with several PesCateg rows,
                // gives one output row per category.
                sql.AppendLine("LEFT JOIN PrdSrvCat");
                sql.AppendLine("   ON PrdSrvCat.CodProd_cp = ItensVenda.Produto_Itv");
                
                sql.AppendLine("LEFT JOIN PesCateg");
                sql.AppendLine("   ON CodPes_cp = VendaClientes.Cliente_CVen");
                
                // PesSGQ is matched on both the client and the company of the link, so a person's
                // flags can differ from one company to another.
                sql.AppendLine("LEFT JOIN PesSGQ");
                sql.AppendLine("   ON PesSGQ.CodPessoas_pes = VendaClientes.Cliente_CVen");
                sql.AppendLine("   AND PesSGQ.Emp_pes = VendaClientes.Empresa_cven");

                // Installments that already have an SPCSerasa record with Status_spc = 0 are left
                // out, so the same installment is not sent twice.
                sql.AppendLine("WHERE NOT EXISTS (");
                sql.AppendLine("                      SELECT Status_spc, EnviadoPara_spc");
                sql.AppendLine("                      FROM SPCSerasa");
                sql.AppendLine("                      WHERE SPCSerasa.Empresa_spc = ContasReceber.Empresa_prc");
                sql.AppendLine("                          AND SPCSerasa.Obra_spc = ContasReceber.Obra_Prc");
                sql.AppendLine("                          AND SPCSerasa.NumVen_spc = ContasReceber.NumVend_prc");
                sql.AppendLine("                          AND SPCSerasa.NumParc_spc = ContasReceber.NumParc_Prc");
                sql.AppendLine("                          AND SPCSerasa.NumParcGer_spc = ContasReceber.NumParcGer_Prc");
                sql.AppendLine("                          AND SPCSerasa.TipoPar_spc = ContasReceber.Tipo_Prc");
                sql.AppendLine("                          AND SPCSerasa.Status_spc = 0)");
                // Sales with a VendaHist maintenance record of type 7 to 11 are left out
                // completely.
                sql.AppendLine("AND NOT EXISTS (");
                sql.AppendLine("                      SELECT TipoMnt_vhist");
                sql.AppendLine("                      FROM VendaHist");
                sql.AppendLine("                      WHERE TipoMnt_vhist IN (7, 8, 9, 10, 11)");
                sql.AppendLine("                          AND Empresa_vhist = ContasReceber.Empresa_prc");
                sql.AppendLine("                          AND Obra_vhist    = ContasReceber.Obra_Prc");
                sql.AppendLine("                          AND NumVend_vhist = ContasReceber.NumVend_prc)");
                // Only VendaClientes rows with Tipo_Cven 0 or 2 are kept, so other client link
                // types never produce a row.
                sql.AppendLine("AND VendaClientes.Tipo_Cven IN (0, 2)");
                sql.AppendLine("AND ControleSPCSerasa.Id_cspc IS NULL");
                sql.AppendLine(AplicarFiltroDeDatas(filtros));
                // With Dapper's default buffering, all rows are read before the method returns.
                return base.UAUConnection.Query<ParcelaEmAtrasoDTO>(sql.ToString(), null, base.UAUTransaction);
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Lists installments still registered with the bureau (Status_spc = 0) that are not yet in
        /// the pool for removal, as exclusion candidates tagged 'E'.
        /// </summary>
        public IEnumerable<IParcelaEmAtrasoDTO> ConsultarParcelasSPCSerasa(string chaveEmpObra)
        {
            try
            {
                StringBuilder sql = new StringBuilder();
                // Columns are renamed to the _prc names used by ConsultarParcelasAReceber, so both
                // lists fill ParcelaEmAtrasoDTO through the same property names.
                sql.AppendLine("SELECT DISTINCT Empresa_spc AS Empresa_prc, Obra_spc AS Obra_Prc, NumVen_spc AS NumVend_prc,");
                sql.AppendLine("NumParc_spc AS NumParc_Prc, NumParcGer_spc as NumParcGer_Prc, TipoPar_spc AS Tipo_Prc, Cliente_CVen, Tipo_CVen,");
                sql.AppendLine("DataVenc_spc AS Data_Prc, ValParc_spc AS Valor_Prc, DATEDIFF(DAY, DataVenc_spc, GETDATE()) AS DiasDeAtraso, DataCad_spc, UsrCad_spc,");
                // NumPcb_prc comes from the LEFT JOINed ReceberRecebida table and becomes 0 when
                // neither an open nor a paid row matches.
                sql.AppendLine("ISNULL(NumPcb_prc, 0) AS NumPcb_prc, Desc_emp, Descr_obr, CodPes_spc AS Cliente_prc, Nome_pes,");
                sql.AppendLine("ISNULL(dtnasc_pes, GETDATE()) AS DataNascimento,");
                // 'E' tags every row as a removal candidate, and NovoIdContrato_spc is read from
                // the record instead of being fixed as in the inclusion query.
                sql.AppendLine("DataBaixa_spc, UsrBaixa_spc, EnviadoPara_spc, 'E' AS Acao, NovoIdContrato_spc,");
                sql.AppendLine("Data_Ven, Num_spc, Status_spc, ISNULL(StatusCobranca_Ven, '') AS StatusCobranca_Ven, ReceberRecebida, ValorRecebido, PorcRecebida, EhParte,");
                // When no category row exists, CategPessoa defaults to an empty string and
                // CategProduto to 0.
                sql.AppendLine("Produto_Itv, ISNULL(PesCateg.CodCat_cp, '') AS CategPessoa, ISNULL(PrdSrvCat.CodCat_cp, 0) AS CategProduto,");
                sql.AppendLine("ISNULL(Funcionario_Pes, 0) AS Funcionario_Pes, ISNULL(Cliente_pes, 0) AS Cliente_pes, ISNULL(Fornecedor_pes, 0) AS Fornecedor_pes");

                // The record tables and the sale, receivable and item unions are read
                // WITH(NOLOCK), while the lookup tables joined later are not.
                sql.AppendLine("FROM SPCSerasa WITH(NOLOCK)");
                sql.AppendLine("LEFT JOIN ControleSPCSerasa WITH(NOLOCK)");
                sql.AppendLine("	 ON  ControleSPCSerasa.Empresa_cspc    = SPCSerasa.Empresa_spc");
                sql.AppendLine("	 AND ControleSPCSerasa.Obra_cspc       = SPCSerasa.Obra_spc");
                sql.AppendLine("	 AND ControleSPCSerasa.NumVen_cspc     = SPCSerasa.NumVen_spc");
                sql.AppendLine("	 AND ControleSPCSerasa.NumParc_cspc    = SPCSerasa.NumParc_spc");
                sql.AppendLine("	 AND ControleSPCSerasa.NumParcGer_cspc = SPCSerasa.NumParcGer_spc");
                sql.AppendLine("	 AND ControleSPCSerasa.TipoPar_cspc    = SPCSerasa.TipoPar_spc");
                sql.AppendLine("	 AND ControleSPCSerasa.Status_cspc     = 0");
                // The UNIONs combine each active table with its matching "received" table, so a
                // sale that has been fully settled and moved still resolves. UNION also removes
                // exact duplicate rows.
                sql.AppendLine("INNER JOIN (");
                sql.AppendLine("                SELECT Empresa_cven, Obra_CVen, Num_CVen, Cliente_CVen, Tipo_Cven");
                sql.AppendLine("                FROM VendaClientes WITH(NOLOCK)");
                sql.AppendLine("                UNION");
                sql.AppendLine("                SELECT Empresa_vrc, Obra_Vrc, Num_Vrc, Cliente_Vrc, Tipo_Vrc");
                sql.AppendLine("                FROM VendaRecClientes WITH(NOLOCK)");
                sql.AppendLine(") AS VendaClientes");
                sql.AppendLine("    ON  VendaClientes.Empresa_cven = SPCSerasa.Empresa_spc");
                sql.AppendLine("    AND VendaClientes.Obra_CVen    = SPCSerasa.Obra_spc");
                sql.AppendLine("    AND VendaClientes.Num_CVen     = SPCSerasa.NumVen_spc");
                // Matching Cliente_CVen to CodPes_spc ties each record to the one client it
                // belongs to, so the other clients of the sale do not multiply the row.
                sql.AppendLine("    AND VendaClientes.Cliente_CVen = SPCSerasa.CodPes_spc");

                sql.AppendLine("INNER JOIN (");
                sql.AppendLine("                SELECT Empresa_ven, Obra_Ven, Num_Ven, Data_Ven, Cliente_Ven, StatusCobranca_Ven");
                sql.AppendLine("                FROM Vendas WITH(NOLOCK)");
                sql.AppendLine("                UNION");
                sql.AppendLine("                SELECT Empresa_vrec, Obra_VRec, Num_VRec, Data_VRec, Cliente_VRec, StatusCobranca_VRec");
                sql.AppendLine("                FROM VendasRecebidas WITH(NOLOCK)");
                sql.AppendLine(") AS Vendas");
                sql.AppendLine("   ON  Vendas.Empresa_ven = SPCSerasa.Empresa_spc");
                sql.AppendLine("   AND Vendas.Obra_Ven    = SPCSerasa.Obra_spc");
                sql.AppendLine("   AND Vendas.Num_Ven     = SPCSerasa.NumVen_spc");

                sql.AppendLine("LEFT JOIN (");
                // Each row is tagged 0 for an open receivable or 1 for a paid one. For paid ones,
                // ValorRecebido uses ValorConf_Rec when it is non-zero and otherwise Valor_Rec.
                // Example: ValorConf 0 and Valor 150 gives 150.
                sql.AppendLine("              SELECT Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, NumParcGer_Prc, Tipo_Prc, 0 AS ReceberRecebida,");
                // Open receivables get zeros for all the received fields and the tag 0.
                sql.AppendLine("              0 AS ValorRecebido, 0 AS PorcRecebida, 0 AS EhParte, NumPcb_prc");
                sql.AppendLine("              FROM ContasReceber WITH(NOLOCK)");
                sql.AppendLine("              UNION");
                sql.AppendLine("              SELECT Empresa_rec, Obra_Rec, NumVend_Rec, NumParc_Rec, NumParcGer_Rec, Tipo_Rec, 1,");
                sql.AppendLine("              CASE ISNULL(ValorConf_Rec, 0)");
                sql.AppendLine("              WHEN 0");
                sql.AppendLine("              THEN ISNULL(Valor_Rec, 0)");
                sql.AppendLine("              ELSE ISNULL(ValorConf_Rec, 0)");
                sql.AppendLine("              END ValorRecebido,");
                // UNION takes its column names from the first SELECT, so the 1, PorcentVl_Rec,
                // EParte_Rec and NumPcb_rec values come out as ReceberRecebida, PorcRecebida,
                // EhParte and NumPcb_prc.
                sql.AppendLine("              PorcentVl_Rec, EParte_Rec, NumPcb_rec");
                sql.AppendLine("              FROM Recebidas WITH(NOLOCK)");
                sql.AppendLine(") AS ReceberRecebida");
                sql.AppendLine("    ON  ReceberRecebida.Empresa_prc    = SPCSerasa.Empresa_spc");
                sql.AppendLine("    AND ReceberRecebida.Obra_Prc       = SPCSerasa.Obra_spc");
                sql.AppendLine("    AND ReceberRecebida.NumVend_prc    = SPCSerasa.NumVen_spc");
                sql.AppendLine("    AND ReceberRecebida.NumParc_Prc    = SPCSerasa.NumParc_spc");
                sql.AppendLine("    AND ReceberRecebida.NumParcGer_Prc = SPCSerasa.NumParcGer_spc");
                sql.AppendLine("    AND ReceberRecebida.Tipo_Prc       = SPCSerasa.TipoPar_spc");

                // This is an inner join, so a sale with no item in ItensVenda or ItensRecebidas
                // drops out, and a sale with several items gives a row per item.
                sql.AppendLine("INNER JOIN (");
                sql.AppendLine("               SELECT Empresa_itv, Obra_Itv, NumVend_Itv, Produto_Itv");
                sql.AppendLine("               FROM ItensVenda WITH(NOLOCK)");
                sql.AppendLine("               UNION");
                sql.AppendLine("               SELECT Empresa_itr, Obra_Itr, NumVend_Itr, Produto_Itr");
                sql.AppendLine("               FROM ItensRecebidas WITH(NOLOCK)");
                sql.AppendLine(") AS ItensVenda");
                sql.AppendLine("   ON  ItensVenda.Empresa_itv = SPCSerasa.Empresa_spc");
                sql.AppendLine("   AND ItensVenda.Obra_Itv    = SPCSerasa.Obra_spc");
                sql.AppendLine("   AND ItensVenda.NumVend_Itv = SPCSerasa.NumVen_spc");

                // PrdSrvCat stays a LEFT JOIN, so a product without a category keeps its row, with
                // CategProduto 0.
                sql.AppendLine("LEFT JOIN PrdSrvCat");
                sql.AppendLine("   ON  PrdSrvCat.CodProd_cp = ItensVenda.Produto_Itv");

                sql.AppendLine("INNER JOIN Obras");
                sql.AppendLine("   ON  Obras.Empresa_obr = SPCSerasa.Empresa_spc");
                sql.AppendLine("   AND Obras.Cod_obr     = SPCSerasa.Obra_spc");

                // The company/project join is added only when a key is given; with a null or empty
                // key, every company and project is returned.
                if (!string.IsNullOrEmpty(chaveEmpObra))
                {
                    // Unlike in ConsultarParcelasAReceber, the key is passed as the @EmpObra
                    // parameter instead of being written into the text.
                    sql.AppendLine("INNER JOIN fn_ListEmpObr(@EmpObra, ',')");
                    sql.AppendLine("   ON  Empresa = SPCSerasa.Empresa_spc");
                    sql.AppendLine("   AND Obra    = SPCSerasa.Obra_spc");
                }

                sql.AppendLine("INNER JOIN Empresas");
                sql.AppendLine("   ON  Empresas.Codigo_emp = SPCSerasa.Empresa_spc");

                sql.AppendLine("INNER JOIN Pessoas");
                sql.AppendLine("   ON  Pessoas.Cod_pes = SPCSerasa.CodPes_spc");

                // No Parcelas column is selected here either, so the inner join only drops records
                // whose type has no Parcelas row.
                sql.AppendLine("INNER JOIN Parcelas");
                sql.AppendLine("   ON  Parcelas.Tipo_par = SPCSerasa.TipoPar_spc");

                // PesCateg is matched on the person of the record, and several categories give
                // several rows.
                sql.AppendLine("LEFT JOIN PesCateg");
                sql.AppendLine("   ON  CodPes_cp = Cod_Pes");
                sql.AppendLine("LEFT JOIN PesSGQ");
                sql.AppendLine("   ON  PesSGQ.CodPessoas_pes = Pessoas.Cod_pes");
                // Empresa_prc comes from the derived ReceberRecebida table, which is LEFT JOINed.
                // When no receivable or paid row matches, it is null and PesSGQ does not match, so
                // the flags below fall back to 0.
                sql.AppendLine("   AND PesSGQ.Emp_pes = Empresa_prc");
                sql.AppendLine("WHERE  VendaClientes.Tipo_Cven IN (0, 2)");
                sql.AppendLine("   AND SPCSerasa.Status_spc       = 0");
                // EnviadoPara_spc values other than 1 are the ones kept here.
                sql.AppendLine("   AND SPCSerasa.EnviadoPara_spc <> 1");
                // Id_cspc IS NULL works together with the Status_cspc = 0 join condition. A record
                // is dropped only when the pool already holds a removal entry; inclusion entries
                // do not hide it.
                sql.AppendLine("   AND ControleSPCSerasa.Id_cspc IS NULL");

                // The EmpObra parameter is passed even when the join was not added, and the SQL
                // then does not reference it.
                return base.UAUConnection.Query<ParcelaEmAtrasoDTO>(sql.ToString(), new { EmpObra = chaveEmpObra}, base.UAUTransaction);
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// This is the same projection as the overload above, narrowed to a single sale. The
        /// company/project filter is not applied.
        /// </summary>
        public IEnumerable<IParcelaEmAtrasoDTO> ConsultarParcelasSPCSerasa(short empresa, string obra, int venda)
        {
            try
            {
                StringBuilder sql = new StringBuilder();
                sql.AppendLine("SELECT DISTINCT Empresa_spc AS Empresa_prc, Obra_spc AS Obra_Prc, NumVen_spc AS NumVend_prc,");
                sql.AppendLine("NumParc_spc AS NumParc_Prc, NumParcGer_spc as NumParcGer_Prc, TipoPar_spc AS Tipo_Prc, Cliente_CVen, Tipo_CVen,");
                sql.AppendLine("DataVenc_spc AS Data_Prc, ValParc_spc AS Valor_Prc, DATEDIFF(DAY, DataVenc_spc, GETDATE()) AS DiasDeAtraso, DataCad_spc, UsrCad_spc,");
                sql.AppendLine("ISNULL(NumPcb_prc, 0) AS NumPcb_prc, Desc_emp, Descr_obr, CodPes_spc AS Cliente_prc, Nome_pes,");
                sql.AppendLine("ISNULL(dtnasc_pes, GETDATE()) AS DataNascimento,");
                sql.AppendLine("DataBaixa_spc, UsrBaixa_spc, EnviadoPara_spc, 'E' AS Acao, NovoIdContrato_spc,");
                sql.AppendLine("Data_Ven, Num_spc, Status_spc, ISNULL(StatusCobranca_Ven, '') AS StatusCobranca_Ven, ReceberRecebida, ValorRecebido, PorcRecebida, EhParte,");
                sql.AppendLine("Produto_Itv, ISNULL(PesCateg.CodCat_cp, '') AS CategPessoa, ISNULL(PrdSrvCat.CodCat_cp, 0) AS CategProduto,");
                sql.AppendLine("ISNULL(Funcionario_Pes, 0) AS Funcionario_Pes, ISNULL(Cliente_pes, 0) AS Cliente_pes, ISNULL(Fornecedor_pes, 0) AS Fornecedor_pes");

                sql.AppendLine("FROM SPCSerasa WITH(NOLOCK)");
                sql.AppendLine("LEFT JOIN ControleSPCSerasa WITH(NOLOCK)");
                sql.AppendLine("   ON  ControleSPCSerasa.Empresa_cspc    = SPCSerasa.Empresa_spc");
                sql.AppendLine("   AND ControleSPCSerasa.Obra_cspc       = SPCSerasa.Obra_spc");
                sql.AppendLine("   AND ControleSPCSerasa.NumVen_cspc     = SPCSerasa.NumVen_spc");
                sql.AppendLine("   AND ControleSPCSerasa.NumParc_cspc    = SPCSerasa.NumParc_spc");
                sql.AppendLine("   AND ControleSPCSerasa.NumParcGer_cspc = SPCSerasa.NumParcGer_spc");
                sql.AppendLine("   AND ControleSPCSerasa.TipoPar_cspc    = SPCSerasa.TipoPar_spc");
                sql.AppendLine("   AND ControleSPCSerasa.Status_cspc     = 0");
                sql.AppendLine("INNER JOIN (");
                sql.AppendLine("                SELECT Empresa_cven, Obra_CVen, Num_CVen, Cliente_CVen, Tipo_Cven");
                sql.AppendLine("                FROM VendaClientes WITH(NOLOCK)");
                sql.AppendLine("                UNION");
                sql.AppendLine("                SELECT Empresa_vrc, Obra_Vrc, Num_Vrc, Cliente_Vrc, Tipo_Vrc");
                sql.AppendLine("                FROM VendaRecClientes WITH(NOLOCK)");
                sql.AppendLine(") AS VendaClientes");
                sql.AppendLine("    ON  VendaClientes.Empresa_cven = SPCSerasa.Empresa_spc");
                sql.AppendLine("    AND VendaClientes.Obra_CVen    = SPCSerasa.Obra_spc");
                sql.AppendLine("    AND VendaClientes.Num_CVen     = SPCSerasa.NumVen_spc");
                sql.AppendLine("    AND VendaClientes.Cliente_CVen = SPCSerasa.CodPes_spc");

                sql.AppendLine("INNER JOIN (");
                sql.AppendLine("                SELECT Empresa_ven, Obra_Ven, Num_Ven, Data_Ven, Cliente_Ven, StatusCobranca_Ven");
                sql.AppendLine("                FROM Vendas WITH(NOLOCK)");
                sql.AppendLine("                UNION");
                sql.AppendLine("                SELECT Empresa_vrec, Obra_VRec, Num_VRec, Data_VRec, Cliente_VRec, StatusCobranca_VRec");
                sql.AppendLine("                FROM VendasRecebidas WITH(NOLOCK)");
                sql.AppendLine(") AS Vendas");
                sql.AppendLine("   ON  Vendas.Empresa_ven = SPCSerasa.Empresa_spc");
                sql.AppendLine("   AND Vendas.Obra_Ven    = SPCSerasa.Obra_spc");
                sql.AppendLine("   AND Vendas.Num_Ven     = SPCSerasa.NumVen_spc");

                sql.AppendLine("LEFT JOIN (");
                sql.AppendLine("              SELECT Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, NumParcGer_Prc, Tipo_Prc, 0 AS ReceberRecebida,");
                sql.AppendLine("              0 AS ValorRecebido, 0 AS PorcRecebida, 0 AS EhParte, NumPcb_prc");
                sql.AppendLine("              FROM ContasReceber WITH(NOLOCK)");
                sql.AppendLine("              UNION");
                sql.AppendLine("              SELECT Empresa_rec, Obra_Rec, NumVend_Rec, NumParc_Rec, NumParcGer_Rec, Tipo_Rec, 1,");
                sql.AppendLine("              CASE ISNULL(ValorConf_Rec, 0)");
                sql.AppendLine("              WHEN 0");
                sql.AppendLine("              THEN ISNULL(Valor_Rec, 0)");
                sql.AppendLine("              ELSE ISNULL(ValorConf_Rec, 0)");
                sql.AppendLine("              END ValorRecebido,");
                sql.AppendLine("              PorcentVl_Rec, EParte_Rec, NumPcb_rec");
                sql.AppendLine("              FROM Recebidas WITH(NOLOCK)");
                sql.AppendLine(") AS ReceberRecebida");
                sql.AppendLine("    ON ReceberRecebida.Empresa_prc     = SPCSerasa.Empresa_spc");
                sql.AppendLine("    AND ReceberRecebida.Obra_Prc       = SPCSerasa.Obra_spc");
                sql.AppendLine("    AND ReceberRecebida.NumVend_prc    = SPCSerasa.NumVen_spc");
                sql.AppendLine("    AND ReceberRecebida.NumParc_Prc    = SPCSerasa.NumParc_spc");
                sql.AppendLine("    AND ReceberRecebida.NumParcGer_Prc = SPCSerasa.NumParcGer_spc");
                sql.AppendLine("    AND ReceberRecebida.Tipo_Prc       = SPCSerasa.TipoPar_spc");

                sql.AppendLine("INNER JOIN (");
                sql.AppendLine("               SELECT Empresa_itv, Obra_Itv, NumVend_Itv, Produto_Itv");
                sql.AppendLine("               FROM ItensVenda WITH(NOLOCK)");
                sql.AppendLine("               UNION");
                sql.AppendLine("               SELECT Empresa_itr, Obra_Itr, NumVend_Itr, Produto_Itr");
                sql.AppendLine("               FROM ItensRecebidas WITH(NOLOCK)");
                sql.AppendLine(") AS ItensVenda");
                sql.AppendLine("   ON  ItensVenda.Empresa_itv = SPCSerasa.Empresa_spc");
                sql.AppendLine("   AND ItensVenda.Obra_Itv    = SPCSerasa.Obra_spc");
                sql.AppendLine("   AND ItensVenda.NumVend_Itv = SPCSerasa.NumVen_spc");

                sql.AppendLine("LEFT JOIN PrdSrvCat");
                sql.AppendLine("	 ON  PrdSrvCat.CodProd_cp = ItensVenda.Produto_Itv");

                // In this overload, Obras, Empresas and Pessoas are also read WITH(NOLOCK).
                sql.AppendLine("INNER JOIN Obras WITH(NOLOCK)");
                sql.AppendLine("    ON Obras.Empresa_obr = SPCSerasa.Empresa_spc");
                sql.AppendLine("    AND Obras.Cod_obr    = SPCSerasa.Obra_spc");

                sql.AppendLine("INNER JOIN Empresas WITH(NOLOCK)");
                sql.AppendLine("   ON Empresas.Codigo_emp = SPCSerasa.Empresa_spc");

                sql.AppendLine("INNER JOIN Pessoas WITH(NOLOCK)");
                sql.AppendLine("   ON Pessoas.Cod_pes = SPCSerasa.CodPes_spc");

                sql.AppendLine("LEFT JOIN PesCateg");
                sql.AppendLine("   ON CodPes_cp = Cod_Pes");
                
                sql.AppendLine("LEFT JOIN PesSGQ");
                sql.AppendLine("   ON PesSGQ.CodPessoas_pes = Pessoas.Cod_pes");
                sql.AppendLine("   AND PesSGQ.Emp_pes = Empresa_prc");

                sql.AppendLine("INNER JOIN Parcelas");
                sql.AppendLine("   ON Parcelas.Tipo_par = SPCSerasa.TipoPar_spc");

                // Because the filter is by sale only, every installment of the sale that passes
                // the other conditions is returned, possibly as more than one row per installment.
                sql.AppendLine("WHERE  SPCSerasa.Empresa_spc     = @Empresa");
                sql.AppendLine("   AND SPCSerasa.Obra_spc        = @Obra");
                sql.AppendLine("   AND SPCSerasa.NumVen_spc      = @Venda");
                sql.AppendLine("   AND SPCSerasa.Status_spc      = 0");
                sql.AppendLine("   AND SPCSerasa.EnviadoPara_spc <> 1");
                sql.AppendLine("   AND ControleSPCSerasa.Id_cspc IS NULL");

                return base.UAUConnection.Query<ParcelaEmAtrasoDTO>(sql.ToString()
                    , new { Empresa = empresa, Obra = obra, Venda = venda }
                    , base.UAUTransaction);
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Returns the first matching bureau record. If any key argument is zero or empty, the
        /// narrowing conditions are skipped and the first row of the whole unfiltered set is
        /// returned instead.
        /// </summary>
        public IParcelaEmAtrasoDTO ConsultarParcelaSPCSerasa(short empresa, string obra, int venda, int numParc, int numParcGer, string tipo)
        {
            try
            {
                
                StringBuilder sql = new StringBuilder();
                // This is the same projection as ConsultarParcelasSPCSerasa, so the single row
                // carries the same 'E' tag and the same defaults.
                sql.AppendLine("SELECT DISTINCT Empresa_spc AS Empresa_prc, Obra_spc AS Obra_Prc, NumVen_spc AS NumVend_prc,");
                sql.AppendLine("NumParc_spc AS NumParc_Prc, NumParcGer_spc as NumParcGer_Prc, TipoPar_spc AS Tipo_Prc, Cliente_CVen, Tipo_CVen,");
                sql.AppendLine("DataVenc_spc AS Data_Prc, ValParc_spc AS Valor_Prc, DATEDIFF(DAY, DataVenc_spc, GETDATE()) AS DiasDeAtraso, DataCad_spc, UsrCad_spc,");
                sql.AppendLine("ISNULL(NumPcb_prc, 0) AS NumPcb_prc, Desc_emp, Descr_obr, CodPes_spc AS Cliente_prc, Nome_pes,");
                sql.AppendLine("ISNULL(dtnasc_pes, GETDATE()) AS DataNascimento,");
                sql.AppendLine("DataBaixa_spc, UsrBaixa_spc, EnviadoPara_spc, 'E' AS Acao, NovoIdContrato_spc,");
                sql.AppendLine("Data_Ven, Num_spc, Status_spc, ISNULL(StatusCobranca_Ven, '') AS StatusCobranca_Ven, ReceberRecebida, ValorRecebido, PorcRecebida, EhParte,");
                sql.AppendLine("Produto_Itv, ISNULL(PesCateg.CodCat_cp, '') AS CategPessoa, ISNULL(PrdSrvCat.CodCat_cp, 0) AS CategProduto,");
                sql.AppendLine("ISNULL(Funcionario_Pes, 0) AS Funcionario_Pes, ISNULL(Cliente_pes, 0) AS Cliente_pes, ISNULL(Fornecedor_pes, 0) AS Fornecedor_pes");

                sql.AppendLine("FROM SPCSerasa WITH(NOLOCK)");
                sql.AppendLine("LEFT JOIN ControleSPCSerasa WITH(NOLOCK)");
                sql.AppendLine("	 ON  ControleSPCSerasa.Empresa_cspc    = SPCSerasa.Empresa_spc");
                sql.AppendLine("	 AND ControleSPCSerasa.Obra_cspc       = SPCSerasa.Obra_spc");
                sql.AppendLine("	 AND ControleSPCSerasa.NumVen_cspc     = SPCSerasa.NumVen_spc");
                sql.AppendLine("	 AND ControleSPCSerasa.NumParc_cspc    = SPCSerasa.NumParc_spc");
                sql.AppendLine("	 AND ControleSPCSerasa.NumParcGer_cspc = SPCSerasa.NumParcGer_spc");
                sql.AppendLine("	 AND ControleSPCSerasa.TipoPar_cspc    = SPCSerasa.TipoPar_spc");
                sql.AppendLine("	 AND ControleSPCSerasa.Status_cspc     = 0");
                sql.AppendLine("INNER JOIN (");
                sql.AppendLine("                SELECT Empresa_cven, Obra_CVen, Num_CVen, Cliente_CVen, Tipo_Cven");
                sql.AppendLine("                FROM VendaClientes WITH(NOLOCK)");
                sql.AppendLine("                UNION");
                sql.AppendLine("                SELECT Empresa_vrc, Obra_Vrc, Num_Vrc, Cliente_Vrc, Tipo_Vrc");
                sql.AppendLine("                FROM VendaRecClientes WITH(NOLOCK)");
                sql.AppendLine(") AS VendaClientes");
                sql.AppendLine("    ON  VendaClientes.Empresa_cven = SPCSerasa.Empresa_spc");
                sql.AppendLine("    AND VendaClientes.Obra_CVen    = SPCSerasa.Obra_spc");
                sql.AppendLine("    AND VendaClientes.Num_CVen     = SPCSerasa.NumVen_spc");
                sql.AppendLine("    AND VendaClientes.Cliente_CVen = SPCSerasa.CodPes_spc");

                sql.AppendLine("INNER JOIN (");
                sql.AppendLine("                SELECT Empresa_ven, Obra_Ven, Num_Ven, Data_Ven, Cliente_Ven, StatusCobranca_Ven");
                sql.AppendLine("                FROM Vendas WITH(NOLOCK)");
                sql.AppendLine("                UNION");
                sql.AppendLine("                SELECT Empresa_vrec, Obra_VRec, Num_VRec, Data_VRec, Cliente_VRec, StatusCobranca_VRec");
                sql.AppendLine("                FROM VendasRecebidas WITH(NOLOCK)");
                sql.AppendLine(") AS Vendas");
                sql.AppendLine("   ON  Vendas.Empresa_ven = SPCSerasa.Empresa_spc");
                sql.AppendLine("   AND Vendas.Obra_Ven    = SPCSerasa.Obra_spc");
                sql.AppendLine("   AND Vendas.Num_Ven     = SPCSerasa.NumVen_spc");

                sql.AppendLine("LEFT JOIN (");
                sql.AppendLine("              SELECT Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, NumParcGer_Prc, Tipo_Prc, 0 AS ReceberRecebida,");
                sql.AppendLine("              0 AS ValorRecebido, 0 AS PorcRecebida, 0 AS EhParte, NumPcb_prc");
                sql.AppendLine("              FROM ContasReceber WITH(NOLOCK)");
                sql.AppendLine("              UNION");
                sql.AppendLine("              SELECT Empresa_rec, Obra_Rec, NumVend_Rec, NumParc_Rec, NumParcGer_Rec, Tipo_Rec, 1,");
                sql.AppendLine("              CASE ISNULL(ValorConf_Rec, 0)");
                sql.AppendLine("              WHEN 0");
                sql.AppendLine("              THEN ISNULL(Valor_Rec, 0)");
                sql.AppendLine("              ELSE ISNULL(ValorConf_Rec, 0)");
                sql.AppendLine("              END ValorRecebido,");
                sql.AppendLine("              PorcentVl_Rec, EParte_Rec, NumPcb_rec");
                sql.AppendLine("              FROM Recebidas WITH(NOLOCK)");
                sql.AppendLine(") AS ReceberRecebida");
                sql.AppendLine("    ON ReceberRecebida.Empresa_prc     = SPCSerasa.Empresa_spc");
                sql.AppendLine("    AND ReceberRecebida.Obra_Prc       = SPCSerasa.Obra_spc");
                sql.AppendLine("    AND ReceberRecebida.NumVend_prc    = SPCSerasa.NumVen_spc");
                sql.AppendLine("    AND ReceberRecebida.NumParc_Prc    = SPCSerasa.NumParc_spc");
                sql.AppendLine("    AND ReceberRecebida.NumParcGer_Prc = SPCSerasa.NumParcGer_spc");
                sql.AppendLine("    AND ReceberRecebida.Tipo_Prc       = SPCSerasa.TipoPar_spc");

                sql.AppendLine("INNER JOIN (");
                sql.AppendLine("               SELECT Empresa_itv, Obra_Itv, NumVend_Itv, Produto_Itv");
                sql.AppendLine("               FROM ItensVenda WITH(NOLOCK)");
                sql.AppendLine("               UNION");
                sql.AppendLine("               SELECT Empresa_itr, Obra_Itr, NumVend_Itr, Produto_Itr");
                sql.AppendLine("               FROM ItensRecebidas WITH(NOLOCK)");
                sql.AppendLine(") AS ItensVenda");
                sql.AppendLine("   ON  ItensVenda.Empresa_itv = SPCSerasa.Empresa_spc");
                sql.AppendLine("   AND ItensVenda.Obra_Itv    = SPCSerasa.Obra_spc");
                sql.AppendLine("   AND ItensVenda.NumVend_Itv = SPCSerasa.NumVen_spc");

                sql.AppendLine("LEFT JOIN PrdSrvCat");
                sql.AppendLine("	 ON  PrdSrvCat.CodProd_cp = ItensVenda.Produto_Itv");

                sql.AppendLine("INNER JOIN Obras");
                sql.AppendLine("    ON Obras.Empresa_obr = SPCSerasa.Empresa_spc");
                sql.AppendLine("    AND Obras.Cod_obr    = SPCSerasa.Obra_spc");

                sql.AppendLine("INNER JOIN Empresas");
                sql.AppendLine("    ON Empresas.Codigo_emp = SPCSerasa.Empresa_spc");

                sql.AppendLine("INNER JOIN Pessoas");
                sql.AppendLine("    ON Pessoas.Cod_pes = SPCSerasa.CodPes_spc");

                sql.AppendLine("LEFT JOIN PesCateg");
                sql.AppendLine("   ON CodPes_cp = Cod_Pes");
               
                sql.AppendLine("LEFT JOIN PesSGQ");
                sql.AppendLine("   ON PesSGQ.CodPessoas_pes = Pessoas.Cod_pes");
                sql.AppendLine("   AND PesSGQ.Emp_pes = Empresa_prc");

                sql.AppendLine("WHERE VendaClientes.Tipo_Cven IN (0, 2)");
                sql.AppendLine("AND SPCSerasa.Status_spc = 0");
                sql.AppendLine("AND SPCSerasa.EnviadoPara_spc <> 1");
                sql.AppendLine("AND ControleSPCSerasa.Id_cspc IS NULL");

                // All six key values must be positive or non-empty together; a partial key does
                // not filter by any part of the key.
                if (empresa > 0 && !string.IsNullOrEmpty(obra) && venda > 0 && numParc > 0 && numParcGer > 0 && !string.IsNullOrEmpty(tipo))
                {
                    // With the full key, the target is that one installment's record. The six
                    // values are bound as parameters and sent even when these lines are skipped.
                    sql.AppendLine("AND SPCSerasa.Empresa_spc = @Empresa");
                    sql.AppendLine("AND SPCSerasa.Obra_spc = @Obra");
                    sql.AppendLine("AND SPCSerasa.NumVen_spc = @Venda");
                    sql.AppendLine("AND SPCSerasa.NumParc_spc = @NumParc");
                    sql.AppendLine("AND SPCSerasa.NumParcGer_spc = @NumParcGer");
                    sql.AppendLine("AND SPCSerasa.TipoPar_spc = @Tipo");
                }

                // QueryFirstOrDefault takes the first row of a query without ORDER BY, so which
                // record comes back when several match is up to the server. The result is null
                // when none match.
                return base.UAUConnection.QueryFirstOrDefault<ParcelaEmAtrasoDTO>(sql.ToString()
                    , new { Empresa = empresa, Obra = obra, Venda = venda, NumParc = numParc, NumParcGer = numParcGer, Tipo = tipo }, base.UAUTransaction);
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// acao 0 selects the pending-removal query, and any other value selects the
        /// pending-inclusion query.
        /// </summary>
        public IEnumerable<IParcelaEmAtrasoDTO> ConsultarParcelasPendentesNoControle(byte acao)
        {
            try
            {
                if (acao == 0)//Exclusão
                {
                    // The SQL is rebuilt on each call and has no parameters. The two helpers
                    // select different column sets, so DTO properties missing from the chosen one
                    // stay at their defaults.
                    return base.UAUConnection.Query<ParcelaEmAtrasoDTO>(ConsultarParcelasPendentesNoControleExclusao(), null, base.UAUTransaction);
                }
                else//Inclusão
                {
                    // Any non-zero acao, such as 1 or 255, takes this branch.
                    return base.UAUConnection.Query<ParcelaEmAtrasoDTO>(ConsultarParcelasPendentesNoControleInclusao(), null, base.UAUTransaction);
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// For each record, Id_cspc is the highest pool id found for that installment and status. A
        /// missing pool entry becomes 0 through ISNULL.
        /// </summary>
        public IEnumerable<ISPCSerasaDto> ConsultarTitularesEnviadosSPC(string empObra)
        {
            try
            {
                StringBuilder sql = new StringBuilder();
                // Tipo_Cven is aliased Tipo_pes, so the DTO's person type holds the client link
                // type from the sale, not a Pessoas column.
                sql.AppendLine("SELECT Descricao_par, Nome_pes, Tipo_Cven AS Tipo_pes, Cpf_pes, Desc_emp, Descr_obr,");
                sql.AppendLine("Num_spc, Empresa_spc, Obra_spc, NumVen_spc, TipoPar_spc, NumParc_spc, NumParcGer_spc, ValParc_spc, CodPes_spc, UsrCad_spc, DataCad_spc,");
                sql.AppendLine("Status_spc, UsrBaixa_Spc, DataBaixa_spc, DataVenc_spc, EnviadoPara_spc, NovoIdContrato_spc, RastreioEnvio_spc,");
                sql.AppendLine("ISNULL(Controle.Id_cspc, 0) AS Id_cspc,");
                // The CASE treats a missing pool row (null Id_cspc) as 0, so the status becomes -1.
                sql.AppendLine("CASE ISNULL(Controle.Id_cspc, 0)");
                sql.AppendLine("WHEN 0");
                sql.AppendLine("THEN -1");
                sql.AppendLine("ELSE Status_cspc");
                sql.AppendLine("END Status_cspc,");
                // DiasDeAtrasoEnvio counts the days between the due date and the date the record
                // was created. Example: due on the 1st and sent on the 31st gives 30.
                sql.AppendLine("DATEDIFF(DAY, DataVenc_spc, DataCad_spc) AS DiasDeAtrasoEnvio,");
                // DiasDeAtrasoAtual is measured to the server date, so a record due 45 days ago
                // gives 45 whatever its status.
                sql.AppendLine("DATEDIFF(DAY, DataVenc_spc, GETDATE()) AS DiasDeAtrasoAtual ");
                // There is no Status_spc condition, so records in every state are listed.
                sql.AppendLine("FROM SPCSerasa");
                sql.AppendLine("INNER JOIN (");
                sql.AppendLine("                SELECT Empresa_ven, Obra_Ven, Num_Ven, Data_Ven, Cliente_Ven, StatusCobranca_Ven");
                sql.AppendLine("                FROM Vendas");
                sql.AppendLine("                UNION");
                sql.AppendLine("                SELECT Empresa_vrec, Obra_VRec, Num_VRec, Data_VRec, Cliente_VRec, StatusCobranca_VRec");
                sql.AppendLine("                FROM VendasRecebidas");
                sql.AppendLine(") AS Vendas");
                sql.AppendLine("    ON Vendas.Empresa_ven = SPCSerasa.Empresa_spc");
                sql.AppendLine("    AND Vendas.Obra_Ven   = SPCSerasa.Obra_spc");
                sql.AppendLine("    AND Vendas.Num_Ven    = SPCSerasa.NumVen_spc");

                // None of this derived table's columns is selected and nothing tests it. Because
                // it is a LEFT JOIN it removes no record, and each row it matches repeats the
                // record.
                sql.AppendLine("LEFT JOIN (");
                sql.AppendLine("                SELECT Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, NumParcGer_Prc, Tipo_Prc, 0 AS ReceberRecebida,");
                sql.AppendLine("                0 AS ValorRecebido, 0 AS PorcRecebida, 0 AS EhParte");
                sql.AppendLine("\t\t\t\t  FROM ContasReceber");
                sql.AppendLine("\t\t\t\t  UNION");
                sql.AppendLine("\t\t\t\t  SELECT Empresa_rec, Obra_Rec, NumVend_Rec, NumParc_Rec, NumParcGer_Rec, Tipo_Rec, 1,");
                sql.AppendLine("                CASE ISNULL(ValorConf_Rec, 0)");
                sql.AppendLine("                WHEN 0");
                sql.AppendLine("                THEN ISNULL(Valor_Rec, 0)");
                sql.AppendLine("                ELSE ISNULL(ValorConf_Rec, 0)");
                sql.AppendLine("                END ValorRecebido,");
                sql.AppendLine("                PorcentVl_Rec, EParte_Rec");
                sql.AppendLine("\t\t\t\t  FROM Recebidas");
                sql.AppendLine(") AS ContasReceber");
                sql.AppendLine("    ON  ContasReceber.Empresa_prc    = SPCSerasa.Empresa_spc");
                sql.AppendLine("    AND ContasReceber.Obra_Prc       = SPCSerasa.Obra_spc");
                sql.AppendLine("    AND ContasReceber.NumVend_prc    = SPCSerasa.NumVen_spc");
                sql.AppendLine("    AND ContasReceber.NumParc_Prc    = SPCSerasa.NumParc_spc");
                sql.AppendLine("    AND ContasReceber.NumParcGer_Prc = SPCSerasa.NumParcGer_spc");
                sql.AppendLine("    AND ContasReceber.Tipo_Prc       = SPCSerasa.TipoPar_spc");

                sql.AppendLine("INNER JOIN (");
                sql.AppendLine("               SELECT Empresa_cven, Obra_CVen, Num_CVen, Cliente_CVen, Tipo_Cven");
                sql.AppendLine("               FROM VendaClientes");
                sql.AppendLine("               UNION");
                sql.AppendLine("               SELECT Empresa_vrc, Obra_Vrc, Num_Vrc, Cliente_Vrc, Tipo_Vrc");
                sql.AppendLine("               FROM VendaRecClientes");
                sql.AppendLine(") AS VendaClientes");
                sql.AppendLine("    ON  VendaClientes.Empresa_cven = SPCSerasa.Empresa_spc");
                sql.AppendLine("    AND VendaClientes.Obra_CVen    = SPCSerasa.Obra_spc");
                sql.AppendLine("    AND VendaClientes.Num_CVen     = SPCSerasa.NumVen_spc");
                sql.AppendLine("    AND VendaClientes.Cliente_CVen = SPCSerasa.CodPes_spc");

                sql.AppendLine("INNER JOIN Empresas");
                sql.AppendLine("    ON Empresas.Codigo_emp = SPCSerasa.Empresa_spc");

                sql.AppendLine("INNER JOIN Obras");
                sql.AppendLine("\t  ON Obras.Empresa_obr = SPCSerasa.Empresa_spc");
                sql.AppendLine("    AND Obras.cod_obr = SPCSerasa.Obra_spc");

                sql.AppendLine("INNER JOIN Pessoas");
                sql.AppendLine("    ON Pessoas.Cod_pes = SPCSerasa.CodPes_spc");

                // Parcelas supplies Descricao_par, and a record whose type has no Parcelas row is
                // left out.
                sql.AppendLine("INNER JOIN Parcelas");
                sql.AppendLine("    ON Parcelas.Tipo_par = SPCSerasa.TipoPar_spc");

                // Here the company/project filter is always applied, so the value of empObra
                // decides which companies and projects are listed.
                sql.AppendLine("INNER JOIN (");
                sql.AppendLine("              SELECT *");
                sql.AppendLine("              FROM fn_ListEmpObr(@EmpObra, ',') AS EmpObra");
                sql.AppendLine(") AS EmpObras");
                sql.AppendLine("    ON Empresa = Empresa_spc");
                sql.AppendLine("    AND Obra = Obra_spc");

                sql.AppendLine("LEFT JOIN (");
                // Status_cspc is part of the GROUP BY. An installment with both an inclusion and a
                // removal entry in the pool therefore produces two rows.
                sql.AppendLine("               SELECT MAX(Id_cspc) AS Id_cspc, Empresa_cspc, Obra_cspc, NumVen_cspc, NumParc_cspc, NumParcGer_cspc, TipoPar_cspc, Status_cspc");
                sql.AppendLine("               FROM ControleSPCSerasa");
                sql.AppendLine("               GROUP BY Empresa_cspc, Obra_cspc, NumVen_cspc, NumParc_cspc, NumParcGer_cspc, TipoPar_cspc, Status_cspc");
                sql.AppendLine(") AS Controle");
                sql.AppendLine("    ON  Controle.Empresa_cspc    = SPCSerasa.Empresa_spc");
                sql.AppendLine("    AND Controle.Obra_cspc       = SPCSerasa.Obra_spc");
                sql.AppendLine("    AND Controle.NumVen_cspc     = SPCSerasa.NumVen_spc");
                sql.AppendLine("    AND Controle.NumParc_cspc    = SPCSerasa.NumParc_spc");
                sql.AppendLine("    AND Controle.NumParcGer_cspc = SPCSerasa.NumParcGer_spc");
                sql.AppendLine("    AND Controle.TipoPar_cspc    = SPCSerasa.TipoPar_spc");

                return base.UAUConnection.Query<SPCSerasaDto>(sql.ToString()
                    , new { EmpObra = empObra }
                    , base.UAUTransaction);
            }
            catch
            {
                throw;
            }
        }

        public IEnumerable<IPessoaDto> ConsultarTitularVendaComParcelasEnviadasSPC(List<byte> status)
        {
            try
            {
                StringBuilder sql = new StringBuilder();
                // DISTINCT returns each person once, however many SPCSerasa records they have in
                // the requested statuses, and the list is ordered by name.
                sql.AppendLine("SELECT DISTINCT Cod_pes, Nome_pes, Cpf_pes, Tipo_pes");
                sql.AppendLine("FROM Pessoas");
                // This is an inner join, so people without any SPCSerasa record never appear.
                sql.AppendLine("INNER JOIN SPCSerasa");
                sql.AppendLine("   ON Pessoas.Cod_pes = SPCSerasa.CodPes_spc");
                // Dapper expands the list into an IN parameter list. An empty list becomes a
                // condition that matches nothing, so the result is empty.
                sql.AppendLine("WHERE SPCSerasa.Status_spc IN @Status");
                sql.AppendLine("ORDER BY Pessoas.nome_pes");

                return base.UAUConnection.Query<PessoaDto>(sql.ToString()
                    , new { Status = status }
                    , base.UAUTransaction);
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Finds active rules (Ativo_rin = 0, TipoRegra_rin = 0) by matching the serialized JSON
        /// configuration as text, so the property order and spacing in JSON_ric must match this
        /// pattern exactly.
        /// </summary>
        public IEnumerable<IRegrasInadimplencia> ConsultarRegrasDistrato(sbyte integradora, byte tipoDistrato)
        {
            try
            {
                StringBuilder sql = new StringBuilder();
                // Only RegrasInadimplencia columns are returned. The config join exists for the
                // JSON filter, so a rule with several matching configs appears once per match.
                sql.AppendLine("SELECT RegrasInadimplencia.*");
                sql.AppendLine("FROM RegrasInadimplencia WITH(NOLOCK)");
                sql.AppendLine("INNER JOIN RegrasInadimplenciaConfig WITH(NOLOCK)");
                sql.AppendLine("ON RegrasInadimplenciaConfig.IdRin_ric = RegrasInadimplencia.Id_rin");
                sql.AppendLine("WHERE TipoRegra_rin = 0");
                sql.AppendLine("   AND Ativo_rin = 0");
                // The parentheses group the OR branch so that the integrator condition applies to
                // both text patterns.
                sql.Append("   AND (JSON_ric Like '%\"Descricao_Regra\":\"2 - Realizar/aprovar distrato\",\"De\":\"\",");
                // Without a trailing delimiter, the LIKE on Codigo_Referencia is a prefix match,
                // so 3 also matches 30 or 31.
                sql.AppendLine("\"Ate\":\"\",\"Codigo_Referencia\":3%'");
                // tipoDistrato 0 keeps only the Codigo_Referencia 3 pattern. A value of 5, for
                // example, adds an OR for a pattern ending in :5%, which is a prefix match like
                // the first one.
                if (tipoDistrato > 0)
                {
                    sql.Append("OR JSON_ric Like '%\"Descricao_Regra\":\"2 - Realizar/aprovar distrato\",\"De\":\"\",");
                    sql.AppendLine($"\"Ate\":\"\",\"Codigo_Referencia\":{tipoDistrato}%'");
                }
                // This closes the parenthesis opened with the first JSON pattern.
                sql.AppendLine(")");
                
                if(integradora > -1)
                {
                    // The rule is the same as in ConsultarRegrasInadimplencia: any negative
                    // integradora skips the NumInt_rin condition.
                    sql.AppendLine($"AND NumInt_rin = {integradora}");
                }

                return base.UAUConnection.Query<RegrasInadimplencia>(sql.ToString(), null, base.UAUTransaction);
            }
            catch
            {
                throw;
            }
        }

        public IEnumerable<IRegrasInadimplencia> ConsultarRegrasRenegociacao(sbyte integradora)
        {
            try
            {
                StringBuilder sql = new StringBuilder();
                sql.AppendLine("SELECT RegrasInadimplencia.*");
                // Unlike ConsultarRegrasDistrato, this method reads these tables without NOLOCK.
                sql.AppendLine("FROM RegrasInadimplencia");
                sql.AppendLine("INNER JOIN RegrasInadimplenciaConfig");
                sql.AppendLine("ON RegrasInadimplenciaConfig.IdRin_ric = RegrasInadimplencia.Id_rin");
                // This matches the same JSON text layout as the cancellation rules and depends on
                // the field order Descricao_Regra, De, Ate, Codigo_Referencia.
                sql.Append("WHERE JSON_ric LIKE '%\"Descricao_Regra\":\"4 - Realizar/aprovar renegociação de venda\",\"De\":\"\",");
                // The trailing % makes this a prefix match as well, so Codigo_Referencia 1 also
                // matches 10 to 19 and longer numbers starting with 1.
                sql.AppendLine("\"Ate\":\"\",\"Codigo_Referencia\":1%'");
                sql.AppendLine("AND TipoRegra_rin = 0");
                sql.AppendLine("AND Ativo_rin = 0");
                
                if(integradora > -1)
                {
                    sql.AppendLine($"AND NumInt_rin = {integradora}");
                }

                return base.UAUConnection.Query<RegrasInadimplencia>(sql.ToString(), null, base.UAUTransaction);
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Failures do not throw. They come back as an invalid result whose message identifies the
        /// installment, so callers must check the result.
        /// </summary>
        public IResultValue<bool> BaixarManualmente(ISPCSerasa parcela)
        {
            // Both the success path and the failure path fill and return the same result object.
            IResultCreate<bool> result = ResultValueEx.NewResultValue<bool>();
            try
            {
                // The update is mapped through the ISPCSerasa interface type, unlike the other
                // writes, which cast to the concrete entity.
                base.Update<ISPCSerasa>(parcela);
               

                result.AddResultValid(true);
                // The message lists the six key fields of the record and ends with - Baixado on
                // success.
                result.AddMessage($"Empresa: {parcela.Empresa_spc}, Obra: {parcela.Obra_spc}, Venda: {parcela.NumVen_spc}, Parcela: {parcela.NumParc_spc}, Parc. Geral: {parcela.NumParcGer_spc}, Tipo: {parcela.TipoPar_spc} - Baixado");

                return result;
            }
            catch (Exception ex)
            {
                result.AddResultValid(false);
                // On failure, the same key fields are followed by the exception message, so the
                // caller can tell which installment failed and why.
                result.AddMessage($"Empresa: {parcela.Empresa_spc}, Obra: {parcela.Obra_spc}, Venda: {parcela.NumVen_spc}, Parcela: {parcela.NumParc_spc}, Parc. Geral: {parcela.NumParcGer_spc}, Tipo: {parcela.TipoPar_spc} -{ex.Message}");
                return result;
            }
        }

        /// <summary>
        /// Like BaixarManualmente, this reports the outcome in the result instead of throwing.
        /// </summary>
        public IResultValue<bool> ExcluirControle(IControleSPCSerasa controle)
        {
            IResultCreate<bool> result = ResultValueEx.NewResultValue<bool>();
            try
            {
                // The as cast gives null for an implementation that is not ControleSPCSerasa.
                base.Delete<ControleSPCSerasa>(controle as ControleSPCSerasa);

                result.AddResultValid(true);
                result.AddMessage($"Empresa: {controle.Empresa_cspc}, {controle.Obra_cspc}, Venda: {controle.NumVen_cspc}, Parcela: {controle.NumParc_cspc}, Parc. Geral: {controle.NumParcGer_cspc}, Tipo: {controle.TipoPar_cspc} - Removido do processamento");

                return result;
            }
            catch (Exception ex)
            {
                result.AddResultValid(false);
                result.AddMessage($"Empresa: {controle.Empresa_cspc}, {controle.Obra_cspc}, Venda: {controle.NumVen_cspc}, Parcela: {controle.NumParc_cspc}, Parc. Geral: {controle.NumParcGer_cspc}, Tipo: {controle.TipoPar_cspc} - {ex.Message}");
                return result;
            }
           
        }

        /// <summary>
        /// Unlike ExcluirControle, this deletes by id in one statement and lets exceptions
        /// propagate to the caller.
        /// </summary>
        public void ExcluirControles(int[] ids)
        {
            try
            {
                // Dapper expands the array into an IN list, and an empty array deletes nothing.
                base.UAUConnection.Execute(@"DELETE FROM ControleSPCSerasa WHERE Id_cspc IN @Ids", new { Ids = ids }, base.UAUTransaction);
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// The [^0-9] class also needs some character after the digits, so a record whose tracking
        /// text ends right after the id does not match. The result is null when no row matches.
        /// </summary>
        public ISPCSerasa ConsultarQuantidadeParcelasEnviadas(long id)
        {
            // The rule id is matched as text inside the tracking JSON, followed by a non-digit, so
            // id 1 does not match 10, 12 and so on. Only the first Num_spc found is returned, not a count.
            return base.UAUConnection.QueryFirstOrDefault<SPCSerasa>($"SELECT Num_spc FROM SPCSerasa where RastreioEnvio_spc LIKE '%\"IdRegra\":{id}[^0-9]%'",null, base.UAUTransaction);
        }

        #region Funções uteis

        /// <summary>
        /// Builds the removal query. It covers bureau records with Status_spc = 0 that already have
        /// a removal entry (Status_cspc = 0) in the pool.
        /// </summary>
        private string ConsultarParcelasPendentesNoControleExclusao()
        {
            try
            {
                StringBuilder sql = new StringBuilder();
                sql.AppendLine("SELECT DISTINCT Empresa_spc AS Empresa_prc, Obra_spc AS Obra_Prc, NumVen_spc AS NumVend_prc");
                sql.AppendLine("   , NumParc_spc AS NumParc_Prc, NumParcGer_spc as NumParcGer_Prc, TipoPar_spc AS Tipo_Prc, Cliente_CVen, Tipo_CVen");
                sql.AppendLine("   , DataVenc_spc AS Data_Prc, ValParc_spc AS Valor_Prc, DATEDIFF(DAY, DataVenc_spc, GETDATE()) AS DiasDeAtraso, DataCad_spc, UsrCad_spc");
                // Removal rows here do not read ContasReceber, so NumPcb_prc is always 0, unlike
                // in the other removal queries.
                sql.AppendLine("   , 0 AS NumPcb_prc, Desc_emp, Descr_obr, CodPes_spc AS Cliente_prc, Nome_pes");
                sql.AppendLine("   , ISNULL(dtnasc_pes, GETDATE()) AS DataNascimento, DataBaixa_spc, UsrBaixa_spc, EnviadoPara_spc");
                // Values the removal step does not need are fixed constants, such as the current
                // date for Data_Ven and 100% for PorcRecebida, so the same DTO can be filled.
                sql.AppendLine("   , 'E' AS Acao, NovoIdContrato_spc, GETDATE() AS Data_Ven, Num_spc, Status_spc, '' AS StatusCobranca_Ven");
                // ValorRecebido is set to the record's own ValParc_spc rather than taken from
                // Recebidas.
                sql.AppendLine("   , 1 AS ReceberRecebida, SPCSerasa.ValParc_spc AS ValorRecebido, 100 AS PorcRecebida, 0 AS EhParte");
                sql.AppendLine("   , 0 AS Produto_Itv, '' AS CategPessoa, 0 AS CategProduto");
                sql.AppendLine("   , ISNULL(Funcionario_Pes, 0) AS Funcionario_Pes, ISNULL(Cliente_pes, 0) AS Cliente_pes, ISNULL(Fornecedor_pes, 0) AS Fornecedor_pes");
                // RegraUtilizada and IdControle carry the pool entry's rule and id into the DTO;
                // the other removal queries do not select them.
                sql.AppendLine("   , IdRegra_cspc AS RegraUtilizada, Id_cspc AS IdControle");
                
                sql.AppendLine("FROM SPCSerasa WITH(NOLOCK)");
                // Because this is an inner join on Status_cspc = 0, only records that already have
                // a removal entry in the pool are returned.
                sql.AppendLine("INNER JOIN ControleSPCSerasa WITH(NOLOCK)");
                sql.AppendLine("    ON  ControleSPCSerasa.Empresa_cspc    = SPCSerasa.Empresa_spc");
                sql.AppendLine("    AND ControleSPCSerasa.Obra_cspc       = SPCSerasa.Obra_spc");
                sql.AppendLine("    AND ControleSPCSerasa.NumVen_cspc     = SPCSerasa.NumVen_spc");
                sql.AppendLine("    AND ControleSPCSerasa.NumParc_cspc    = SPCSerasa.NumParc_spc");
                sql.AppendLine("    AND ControleSPCSerasa.NumParcGer_cspc = SPCSerasa.NumParcGer_spc");
                sql.AppendLine("    AND ControleSPCSerasa.TipoPar_cspc    = SPCSerasa.TipoPar_spc");
                sql.AppendLine("    AND ControleSPCSerasa.Status_cspc     = 0");

                sql.AppendLine("INNER JOIN (");
                // Clients are taken from the current, received and historical link tables, so a
                // client who has been removed from the sale still resolves. MAX over Num_vhist
                // combines the duplicates into one row per client and type.
                sql.AppendLine("            SELECT Empresa_cven, Obra_CVen, Num_CVen, Cliente_CVen, Tipo_Cven, MAX(Num_vhist) AS Num_vhist");
                sql.AppendLine("            FROM (");
                sql.AppendLine("                  SELECT Empresa_cven, Obra_CVen, Num_CVen, Cliente_CVen, Tipo_Cven, 0 AS Num_vhist");
                sql.AppendLine("                  FROM VendaClientes WITH(NOLOCK)");
                // UNION ALL keeps duplicate rows, and the GROUP BY below merges them.
                sql.AppendLine("                  UNION ALL");
                sql.AppendLine("                  SELECT Empresa_vrc, Obra_Vrc, Num_Vrc, Cliente_Vrc, Tipo_Vrc, 0 AS Num_vhist");
                sql.AppendLine("                  FROM VendaRecClientes WITH(NOLOCK)");
                sql.AppendLine("                  UNION ALL");
                // History rows carry their NumVhist_vch, while current and received client links
                // use 0.
                sql.AppendLine("                  SELECT Empresa_vch, Obra_vch, NumVend_vch, CodPes_vch, Tipo_vch, NumVhist_vch");
                sql.AppendLine("                  FROM VendaClienteHist WITH(NOLOCK)");
                sql.AppendLine("                 ) AS VendaClientes");
                // This narrows the union to sales that already have an entry in the pool, which
                // keeps the grouping small.
                sql.AppendLine("            WHERE EXISTS (");
                sql.AppendLine("                          SELECT 1");
                sql.AppendLine("                          FROM   ControleSPCSerasa WITH(NOLOCK)");
                sql.AppendLine("                          WHERE  ControleSPCSerasa.Empresa_cspc = VendaClientes.Empresa_cven");
                sql.AppendLine("                             AND ControleSPCSerasa.Obra_cspc    = VendaClientes.Obra_CVen");
                sql.AppendLine("                             AND ControleSPCSerasa.NumVen_cspc  = VendaClientes.Num_CVen");
                sql.AppendLine("                         )");
                // Grouping by client and type keeps one row per client link, so a client found in
                // both current and history rows with the same type becomes one row.
                sql.AppendLine("            GROUP BY Empresa_cven, Obra_CVen, Num_CVen, Cliente_CVen, Tipo_Cven");
                sql.AppendLine("           ) AS VendaClientes");
                sql.AppendLine("    ON  VendaClientes.Empresa_cven = SPCSerasa.Empresa_spc");
                sql.AppendLine("    AND VendaClientes.Obra_CVen    = SPCSerasa.Obra_spc");
                sql.AppendLine("    AND VendaClientes.Num_CVen     = SPCSerasa.NumVen_spc");
                sql.AppendLine("    AND VendaClientes.Cliente_CVen = SPCSerasa.CodPes_spc");

                // These are LEFT JOINs, unlike in the other removal queries, so a record whose
                // project, company or person is missing still appears, with null names.
                sql.AppendLine("LEFT JOIN Obras");
                sql.AppendLine("   ON  Obras.Empresa_obr = SPCSerasa.Empresa_spc");
                sql.AppendLine("   AND Obras.Cod_obr     = SPCSerasa.Obra_spc");

                sql.AppendLine("LEFT JOIN Empresas");
                sql.AppendLine("   ON  Empresas.Codigo_emp = SPCSerasa.Empresa_spc");

                sql.AppendLine("LEFT JOIN Pessoas");
                sql.AppendLine("   ON  Pessoas.Cod_pes = SPCSerasa.CodPes_spc");
                
                // PesSGQ is matched on the record's own company, not on a receivable, so the flags
                // do not depend on a receivable row existing.
                sql.AppendLine("LEFT JOIN PesSGQ");
                sql.AppendLine("   ON  PesSGQ.CodPessoas_pes = Pessoas.Cod_pes");
                sql.AppendLine("   AND PesSGQ.Emp_pes = SPCSerasa.Empresa_spc");

                sql.AppendLine("WHERE  VendaClientes.Tipo_Cven IN (0, 2)");
                sql.AppendLine("   AND SPCSerasa.Status_spc       = 0");
                sql.AppendLine("   AND SPCSerasa.EnviadoPara_spc <> 1");
                sql.AppendLine("   AND ControleSPCSerasa.Id_cspc IS NOT NULL");

                return sql.ToString();
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Builds the inclusion query, covering pool entries with Status_cspc = 1. The LEFT JOIN to
        /// SPCSerasa only supplies Num_spc, which becomes 0 when nothing has been sent yet.
        /// </summary>
        private string ConsultarParcelasPendentesNoControleInclusao()
        {
            StringBuilder sql = new StringBuilder();
            // Data_Prc comes from the LEFT JOINed receivable table. It holds Data_Prc for open
            // rows and Data_Rec for paid ones, and it is null when neither exists.
            sql.AppendLine("SELECT Empresa_cspc AS Empresa_prc, Obra_cspc AS Obra_Prc, NumVen_cspc AS NumVend_prc, Cliente_CVen, Nome_pes, Data_Prc, IdRegra_cspc AS RegraUtilizada ");
            sql.AppendLine("     , ValParc_cspc AS Valor_Prc, TipoPar_cspc AS Tipo_Prc, NumParc_cspc AS NumParc_Prc ");
            // The pool creation date and user fill both the registration and write-off fields of
            // the DTO.
            sql.AppendLine("     , NumParcGer_cspc as NumParcGer_Prc, Desc_emp, Descr_obr, DataCad_cspc AS DataCad_spc, UsrCad_cspc AS UsrCad_spc, DataCad_cspc AS DataBaixa_spc ");
            // NovoIdContrato_spc is always 1 here, matching the inclusion candidates from
            // ConsultarParcelasAReceber.
            sql.AppendLine("     , UsrCad_cspc AS UsrBaixa_spc, NumInt_cspc AS EnviadoPara_spc, 1 AS NovoIdContrato_spc, Id_cspc AS IdControle ");
            sql.AppendLine("     , Data_Ven, Status_cspc AS Status_spc, ISNULL(StatusCobranca_Ven, '') AS StatusCobranca_Ven, Tipo_CVen, ReceberRecebida, ValorRecebido, PorcRecebida, EhParte, NumInt_cspc AS EnviadoPara_spc ");
            sql.AppendLine("     ,  ISNULL(Num_spc, 0) AS Num_spc");

            // Rows come from the pool itself, so each status 1 entry that survives the joins
            // appears, with no test on how overdue the installment is now.
            sql.AppendLine("FROM ControleSPCSerasa WITH(NOLOCK)");
            sql.AppendLine("INNER JOIN (");
            sql.AppendLine("            SELECT Empresa_ven, Obra_Ven, Num_Ven, Data_Ven, Cliente_Ven, StatusCobranca_Ven");
            sql.AppendLine("            FROM Vendas WITH(NOLOCK)");
            sql.AppendLine("            UNION ");
            sql.AppendLine("            SELECT Empresa_vrec, Obra_VRec, Num_VRec, Data_VRec, Cliente_VRec, StatusCobranca_VRec");
            sql.AppendLine("            FROM VendasRecebidas WITH(NOLOCK)");
            sql.AppendLine("           ) AS Vendas");
            sql.AppendLine("   ON  Vendas.Empresa_ven = ControleSPCSerasa.Empresa_cspc");
            sql.AppendLine("   AND Vendas.Obra_Ven    = ControleSPCSerasa.Obra_cspc");
            sql.AppendLine("   AND Vendas.Num_Ven     = ControleSPCSerasa.NumVen_cspc");

            // This is a LEFT JOIN, so a pool entry keeps its row when no open or paid receivable
            // matches, with null Data_Prc and null received values.
            sql.AppendLine("LEFT JOIN (");
            sql.AppendLine("           SELECT Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, NumParcGer_Prc, Tipo_Prc, 0 AS ReceberRecebida ");
            sql.AppendLine("                , 0 AS ValorRecebido, 0 AS PorcRecebida, 0 AS EhParte, Data_Prc AS Data_Prc ");
            sql.AppendLine("           FROM ContasReceber WITH(NOLOCK) ");
            sql.AppendLine("           UNION");
            sql.AppendLine("           SELECT Empresa_rec, Obra_Rec, NumVend_Rec, NumParc_Rec, NumParcGer_Rec, Tipo_Rec, 1 ");
            // As in the other queries, ValorRecebido uses ValorConf_Rec when it is non-zero and
            // otherwise Valor_Rec.
            sql.AppendLine("                , CASE ISNULL(ValorConf_Rec, 0) WHEN 0 THEN ISNULL(Valor_Rec, 0) ELSE ISNULL(ValorConf_Rec, 0) END AS ValorRecebido ");
            // UNION names come from the first SELECT, so Data_Rec, PorcentVl_Rec and EParte_Rec
            // arrive as Data_Prc, PorcRecebida and EhParte.
            sql.AppendLine("                , PorcentVl_Rec, EParte_Rec, Data_Rec");
            sql.AppendLine("           FROM Recebidas WITH(NOLOCK)");
            sql.AppendLine("          ) AS ReceberRecebida");
            sql.AppendLine("    ON  ReceberRecebida.Empresa_prc    = ControleSPCSerasa.Empresa_cspc");
            sql.AppendLine("    AND ReceberRecebida.Obra_Prc       = ControleSPCSerasa.Obra_cspc");
            sql.AppendLine("    AND ReceberRecebida.NumVend_prc    = ControleSPCSerasa.NumVen_cspc");
            sql.AppendLine("    AND ReceberRecebida.NumParc_Prc    = ControleSPCSerasa.NumParc_cspc");
            sql.AppendLine("    AND ReceberRecebida.NumParcGer_Prc = ControleSPCSerasa.NumParcGer_cspc");
            sql.AppendLine("    AND ReceberRecebida.Tipo_Prc       = ControleSPCSerasa.TipoPar_cspc");

            sql.AppendLine("INNER JOIN (");
            sql.AppendLine("            SELECT Empresa_cven, Obra_CVen, Num_CVen, Cliente_CVen, Tipo_Cven");
            sql.AppendLine("            FROM VendaClientes");
            sql.AppendLine("            UNION");
            sql.AppendLine("            SELECT Empresa_vrc, Obra_Vrc, Num_Vrc, Cliente_Vrc, Tipo_Vrc");
            sql.AppendLine("            FROM VendaRecClientes");
            sql.AppendLine("           ) AS VendaClientes");
            // This join has no client condition, so a sale with several clients of type 0 or 2
            // gives one row per client for each pool entry.
            sql.AppendLine("    ON  VendaClientes.Empresa_cven = ControleSPCSerasa.Empresa_cspc");
            sql.AppendLine("    AND VendaClientes.Obra_CVen    = ControleSPCSerasa.Obra_cspc");
            sql.AppendLine("    AND VendaClientes.Num_CVen     = ControleSPCSerasa.NumVen_cspc");

            // The company and project must exist, or the pool entry is not returned.
            sql.AppendLine("INNER JOIN Obras");
            sql.AppendLine("    ON  Obras.Empresa_obr = ControleSPCSerasa.Empresa_cspc");
            sql.AppendLine("    AND Obras.Cod_obr     = ControleSPCSerasa.Obra_cspc");

            sql.AppendLine("INNER JOIN Empresas");
            sql.AppendLine("    ON Empresas.Codigo_emp = ControleSPCSerasa.Empresa_cspc");

            // Pessoas is joined through each VendaClientes client, so Nome_pes follows the
            // per-client rows produced above.
            sql.AppendLine("INNER JOIN Pessoas");
            sql.AppendLine("    ON Pessoas.Cod_pes = VendaClientes.Cliente_CVen");

            sql.AppendLine("LEFT JOIN SPCSerasa  WITH(NOLOCK)");
            sql.AppendLine("    ON  SPCSerasa.Empresa_spc    = ControleSPCSerasa.Empresa_cspc");
            sql.AppendLine("    AND SPCSerasa.Obra_spc       = ControleSPCSerasa.Obra_cspc");
            sql.AppendLine("    AND SPCSerasa.NumVen_spc     = ControleSPCSerasa.NumVen_cspc");
            sql.AppendLine("    AND SPCSerasa.NumParc_spc    = ControleSPCSerasa.NumParc_cspc");
            sql.AppendLine("    AND SPCSerasa.NumParcGer_spc = ControleSPCSerasa.NumParcGer_cspc");
            sql.AppendLine("    AND SPCSerasa.TipoPar_spc    = ControleSPCSerasa.TipoPar_cspc");
            sql.AppendLine("    AND SPCSerasa.Status_spc     = 0");

            sql.AppendLine("WHERE VendaClientes.Tipo_Cven IN (0, 2)");
            // Status_cspc = 1 keeps inclusion entries only.
            sql.AppendLine("   AND Status_cspc = 1");
            // This is the same VendaHist exclusion as in ConsultarParcelasAReceber, applied to
            // pool entries, so an entry is dropped once its sale has such a history record.
            sql.AppendLine("AND NOT EXISTS (");
            sql.AppendLine("                  SELECT TipoMnt_vhist ");
            sql.AppendLine("                  FROM   VendaHist WITH(NOLOCK)");
            sql.AppendLine("                  WHERE  VendaHist.TipoMnt_vhist IN (7, 8, 9, 10, 11)");
            sql.AppendLine("                     AND VendaHist.Empresa_vhist = ControleSPCSerasa.Empresa_cspc");
            sql.AppendLine("                     AND VendaHist.Obra_vhist    = ControleSPCSerasa.Obra_cspc");
            sql.AppendLine("                     AND VendaHist.NumVend_vhist = ControleSPCSerasa.NumVen_cspc)");

            return sql.ToString();
        }

        /// <summary>
        /// Returns SQL that deletes pool rows in three cases. The first is an installment that has
        /// both an include and a remove entry for the same integrator, in which case both are
        /// deleted. The second is an inclusion for an installment that is already negativated. The
        /// third is a removal for an installment that is not negativated. Records with Status_spc =
        /// 2 are ignored when deciding what is negativated.
        /// </summary>
        public string LimpezaInconsistenciasSql()
        {
            // The SQL is returned, not run. Both tests work per integrator: PoolConflicts groups
            // by NumInt_cspc, and SpcAtual groups by EnviadoPara_spc, which is matched to
            // NumInt_cspc. Example for one installment and integrator 2: pool rows with statuses 1
            // and 0 give TemIncluir 1 and TemRetirar 1, so both are deleted. A lone status 1 row
            // is deleted if a Status_spc 0 record exists for EnviadoPara 2. A lone status 0 row is
            // deleted when no such record exists, since ISNULL turns the missing match into 0.
            return @"
WITH PoolConflicts AS (
    SELECT 
        Empresa_cspc,
        Obra_cspc,
        NumVen_cspc,
        NumParc_cspc,
        NumParcGer_cspc,
        TipoPar_cspc,
        NumInt_cspc,
        MAX(CASE WHEN Status_cspc = 1 THEN 1 ELSE 0 END) AS TemIncluir,
        MAX(CASE WHEN Status_cspc = 0 THEN 1 ELSE 0 END) AS TemRetirar
    FROM controlespcserasa
    GROUP BY 
        Empresa_cspc, Obra_cspc, NumVen_cspc,
        NumParc_cspc, NumParcGer_cspc, TipoPar_cspc,
        NumInt_cspc
),

SpcAtual AS (
    SELECT
        Empresa_spc,
        Obra_spc,
        NumVen_spc,
        NumParc_spc,
        NumParcGer_spc,
        TipoPar_spc,
        EnviadoPara_spc,
        MAX(CASE WHEN Status_spc = 0 THEN 1 ELSE 0 END) AS EstaNegativado
    FROM spcserasa
    WHERE Status_spc <> 2
    GROUP BY
        Empresa_spc, Obra_spc, NumVen_spc,
        NumParc_spc, NumParcGer_spc, TipoPar_spc,
        EnviadoPara_spc
)

DELETE cspc
FROM controlespcserasa cspc
LEFT JOIN PoolConflicts pc
    ON pc.Empresa_cspc    = cspc.Empresa_cspc
   AND pc.Obra_cspc       = cspc.Obra_cspc
   AND pc.NumVen_cspc     = cspc.NumVen_cspc
   AND pc.NumParc_cspc    = cspc.NumParc_cspc
   AND pc.NumParcGer_cspc = cspc.NumParcGer_cspc
   AND pc.TipoPar_cspc    = cspc.TipoPar_cspc
   AND pc.NumInt_cspc     = cspc.NumInt_cspc

LEFT JOIN SpcAtual spc
    ON spc.Empresa_spc     = cspc.Empresa_cspc
   AND spc.Obra_spc        = cspc.Obra_cspc
   AND spc.NumVen_spc      = cspc.NumVen_cspc
   AND spc.NumParc_spc     = cspc.NumParc_cspc
   AND spc.NumParcGer_spc  = cspc.NumParcGer_cspc
   AND spc.TipoPar_spc     = cspc.TipoPar_cspc
   AND spc.EnviadoPara_spc = cspc.NumInt_cspc

WHERE
    -- conflito interno
    (pc.TemIncluir = 1 AND pc.TemRetirar = 1)

    OR

    -- inclusão indevida
    (cspc.Status_cspc = 1 AND spc.EstaNegativado = 1)

    OR

    -- retirada indevida
    (cspc.Status_cspc = 0 AND ISNULL(spc.EstaNegativado, 0) = 0);
";
        }

        /// <summary>
        /// Returns SQL that keeps, for each installment, integrator and status, only the pool row
        /// with the highest Id_cspc and deletes the older duplicates.
        /// </summary>
        public string NormalizacaoPoolSql()
        {
            // This SQL is also returned, not run. Example: rows 10, 12 and 15 that share
            // installment, integrator and status get RowNum 3, 2 and 1, so 10 and 12 are deleted
            // and 15 stays. Rows that differ in Status_cspc fall into separate partitions, so an
            // inclusion entry and a removal entry both survive this step;
            // LimpezaInconsistenciasSql is the SQL that deletes such pairs.
            return @"
WITH PoolRanked AS (
    SELECT 
        Id_cspc,
        ROW_NUMBER() OVER (
            PARTITION BY 
                Empresa_cspc, Obra_cspc, NumVen_cspc,
                NumParc_cspc, NumParcGer_cspc, TipoPar_cspc,
                NumInt_cspc, Status_cspc
            ORDER BY Id_cspc DESC
        ) AS RowNum
    FROM controlespcserasa
)
DELETE c
FROM controlespcserasa c
JOIN PoolRanked r
  ON r.Id_cspc = c.Id_cspc
WHERE r.RowNum > 1;
";
        }

        /// <summary>
        /// Returns true as soon as the pool has one row; COUNT over an empty table gives 0, which
        /// yields false.
        /// </summary>
        public bool ExisteRegistroPoolSPC()
        {
            try
            {
                // This counts the whole table with NOLOCK, so uncommitted rows from other
                // transactions are counted too.
                return base.UAUConnection.QueryFirstOrDefault<int>("SELECT COUNT(1) FROM ControleSPCSerasa WITH(NOLOCK)", null, base.UAUTransaction) > 0;
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Builds the date part of the overdue-installment WHERE clause; the result always starts
        /// with AND, so it can only be appended after a WHERE that is already open. Only the first
        /// key found in the order NaNDias, NouMaisDias, MaiorNaNDias, DiasAtraso is used, and any
        /// others are ignored.
        /// </summary>
        private string AplicarFiltroDeDatas(Dictionary<string, object> filtro)
        {
            // Both bounds start at 0, so when none of the four keys is present, only the final
            // overdue condition is produced.
            int dataInicial = 0, dataFinal = 0;

            StringBuilder sql = new StringBuilder();
            if (filtro.ContainsKey("NaNDias"))
            {
                // The range keys must hold a Tuple<int, int>; a value of any other type makes the
                // cast yield null and the next line throws NullReferenceException.
                var dias = filtro["NaNDias"] as Tuple<int, int>;
                // Item1 is the lower bound and Item2 the upper bound, both in days overdue.
                dataInicial = dias.Item1;
                dataFinal = dias.Item2;
            }
            else if (filtro.ContainsKey("NouMaisDias"))
            {
                // NouMaisDias is parsed from its string form, so any value whose ToString is not
                // an integer throws FormatException.
                dataInicial = int.Parse(filtro["NouMaisDias"].ToString());
            }
            else if (filtro.ContainsKey("MaiorNaNDias"))
            {
                // Example: (30, 60) keeps only the start and gives >= 30, while (0, 60) keeps the
                // end and gives <= 60.
                var dias = filtro["MaiorNaNDias"] as Tuple<int, int>;
                dataInicial = dias.Item1;
                // With a start, the end is checked per sale on its most overdue instalment
                // (AplicarFiltroSimplesInclusao), so the rows past the end must stay here.
                dataFinal = dias.Item1 > 0 ? 0 : dias.Item2;
            }
            else if (filtro.ContainsKey("DiasAtraso"))
            {
                // DiasAtraso is read exactly like NaNDias, as a Tuple<int, int> whose two items
                // become the bounds.
                var dias = filtro["DiasAtraso"] as Tuple<int, int>;
                dataInicial = dias.Item1;
                dataFinal = dias.Item2;
            }

            // Zero on a bound means that bound is open. With both bounds zero no range is added
            // and only the overdue condition below applies. Example: (30, 60) gives BETWEEN 30 AND
            // 60, (30, 0) gives >= 30, and (0, 60) gives <= 60.
            if (dataInicial >= 0 || dataFinal > 0)
            {
                // A negative start adds no range. For example, (-5, 10) passes the outer test but
                // matches none of the three branches, and (-5, 0) fails the outer test.
                if (dataInicial > 0 && dataFinal > 0)
                {
                    // Days are counted against today's date taken from the application clock, not
                    // against GETDATE on the server, so the two clocks must agree for the filter
                    // to match the DiasDeAtraso column.
                    sql.AppendLine($"AND DATEDIFF(DAY, Data_prc, {Talledex.UAU.Helpers.Extensoes.DateHelpers.FormatarDataBD(DateTime.Now.Date, false)}) BETWEEN {dataInicial} AND {dataFinal}");
                }
                else if (dataInicial > 0 && dataFinal == 0)
                {
                    sql.AppendLine($"AND DATEDIFF(DAY, Data_prc, {Talledex.UAU.Helpers.Extensoes.DateHelpers.FormatarDataBD(DateTime.Now.Date, false)}) >= {dataInicial}");
                }
                else if (dataInicial == 0 && dataFinal > 0)
                {
                    sql.AppendLine($"AND DATEDIFF(DAY, Data_prc, {Talledex.UAU.Helpers.Extensoes.DateHelpers.FormatarDataBD(DateTime.Now.Date, false)}) <= {dataFinal}");
                }
            }

            //Todas as parcelas devem estar vencidas para o processamento
            sql.AppendLine($@"AND Data_prc < {Talledex.UAU.Helpers.Extensoes.DateHelpers.FormatarDataBD(DateTime.Now.Date, false)}");
            

            return sql.ToString();
        }
        #endregion
    }
}
