/*
 * Reads and writes billing setup for one company and billing-standard number: PIX parameters and
 * their API endpoints, digital-intermediary credentials, integration settings, agreement
 * workspaces, and the A1 certificate folder and password. Each constructor stores the identifying
 * codes and creates only the repositories its own path uses. The three-argument constructor loads
 * the PIX parameter row and then its API list. The two-argument constructor loads the billing
 * parameter row. Queries are built as T-SQL text with values inlined, text values passed through
 * EscaparTexto, and run on a repository or a fresh SqlClientEntity.
 */
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Security.Cryptography;
using System.Text;
using Talledex.UAU.DAL;
using Talledex.UAU.Repositorio;

namespace Talledex.UAU.Cobranca.Services.Dados
{
    public class PadraoCobranca
    {

        private int _codigoEmpresa;
        private int _codigoBanco;
        private int _padraoCobranca;

        private PixParametroCob _repo;
        private IntermediarioDigitalCob _repoIntermediario;
        private ParametroCobranca _repPadrao;
        /// <summary>
        /// Passed by reference to every LoadFromSqlRepository call, but nothing in this class
        /// assigns it, so it starts null and each query carries its values inline in the SQL text.
        /// </summary>
        private ListDictionary parms;

        public PixParametroCobInfo Parametro;
        public IntermediarioDigitalCobInfo ParametroIntermediario;
        public List<PixApiCobInfo> ApisCobranca;
        public List<IntermediarioDigitalCobCredenciamentoInfo> CredenciaisIntermediarioDigital;
        public ParametroCobrancaInfo ParametroCobranca;

        /// <summary>
        /// Loads the parameter row first because the API list is filtered by that row's
        /// Ambiente_Ppc, which is converted with Convert.ToByte before being handed to
        /// CarregarInfoApis.
        /// </summary>
        public PadraoCobranca(int codigoEmpresa, int codigoBanco, int padraoCobranca)
        {
            _repo = new PixParametroCob();
            _codigoEmpresa = codigoEmpresa;
            _codigoBanco = codigoBanco;
            _padraoCobranca = padraoCobranca;
            Parametro = CarregarPadraoCobranca();
            ApisCobranca = CarregarInfoApis(Convert.ToByte(Parametro.Ambiente_Ppc));
        }

        /// <summary>
        /// Creates _repPadrao and _repoIntermediario, which the billing-parameter, credential and
        /// integration query methods depend on; an object built with the three-argument constructor
        /// leaves both null.
        /// </summary>
        public PadraoCobranca(int codigoEmpresa, int padraoCobranca)
        {
            _repoIntermediario = new IntermediarioDigitalCob();
            _repPadrao = new ParametroCobranca();
            _codigoEmpresa = codigoEmpresa;
            _padraoCobranca = padraoCobranca;
            ParametroCobranca = CarregarPadraoCobrancaInfo();
        }

        /// <summary>
        /// Filters by company, bank and standard number and returns the loaded row as an info
        /// object; it needs _repo, which only the three-argument constructor creates.
        /// </summary>
        public PixParametroCobInfo CarregarPadraoCobranca()
        {
            _repo.Where.Empresa_Ppc.Value = _codigoEmpresa;
            _repo.Where.Banco_Ppc.Value = _codigoBanco;
            _repo.Where.Num_Ppc.Value = _padraoCobranca;
            _repo.Query.Load();
            return _repo.GetInfoData();
        }

        /// <summary>
        /// Same kind of lookup on ParametroCobranca, keyed by company and standard number only,
        /// with no bank filter.
        /// </summary>
        public ParametroCobrancaInfo CarregarPadraoCobrancaInfo()
        {
            _repPadrao.Where.Empresa_pcb.Value = _codigoEmpresa;
            _repPadrao.Where.Num_pcb.Value = _padraoCobranca;
            _repPadrao.Query.Load();
            return _repPadrao.GetInfoData();
        }

        /// <summary>
        /// Keyed like CarregarPadraoCobrancaInfo but on the intermediary table; neither constructor
        /// calls it.
        /// </summary>
        public IntermediarioDigitalCobInfo CarregarIntermediarioDigitalCob()
        {
            _repoIntermediario.Where.Empresa_pcb.Value = _codigoEmpresa;
            _repoIntermediario.Where.Num_pcb.Value = _padraoCobranca;
            _repoIntermediario.Query.Load();
            return _repoIntermediario.GetInfoData();
        }

        /// <summary>
        /// The inner joins to Empresas and CCorrente mean no row comes back when the standard's
        /// bank account is missing from CCorrente for that company; the joined row is mapped into T
        /// by GetToItem.
        /// </summary>
        public T CarregarInformacoesCredenciamentoContaRecbimentoDoPadrao<T>()
        {
            var sql = new StringBuilder()
                .AppendLine("DECLARE @Empresa_pcb AS SMALLINT; DECLARE @Num_pcb AS INT;")
                .AppendLine($"SET @Empresa_pcb = {_codigoEmpresa}")
                .AppendLine($"SET @Num_pcb = {_padraoCobranca}")
                .AppendLine("SELECT Empresas.Desc_emp, ParametroCobranca.Empresa_pcb, ParametroCobranca.Num_pcb,")
                .AppendLine("   ParametroCobranca.NumeroBanco_pcb, ParametroCobranca.ContaBanco_pcb, CCorrente.Agencia_banco, ")
                .AppendLine("   CCorrente.Tipo_banco, Empresas.CGC_emp, Empresas.DDDFone_Emp, Empresas.Fone_emp, Empresas.email_emp,")
                .AppendLine("   Empresas.Endereco_emp, Empresas.Setor_emp, Empresas.Cidade_emp, Empresas.UF_emp, Empresas.CEP_emp")
                .AppendLine("FROM   ParametroCobranca ")
                .AppendLine("INNER JOIN Empresas ")
                .AppendLine("   ON  ParametroCobranca.Empresa_pcb = Empresas.Codigo_emp")
                .AppendLine("INNER JOIN CCorrente   ")
                .AppendLine("   ON  CCorrente.Numero_banco = ParametroCobranca.NumeroBanco_pcb ")
                .AppendLine("   AND CCorrente.Conta_banco = ParametroCobranca.ContaBanco_pcb")
                .AppendLine("   AND CCorrente.Empresa_banco = ParametroCobranca.Empresa_pcb")
                .AppendLine("WHERE  ParametroCobranca.Empresa_pcb = @Empresa_pcb")
                .AppendLine("   AND ParametroCobranca.Num_pcb = @Num_pcb")
                .ToString();

            _repPadrao.LoadFromSqlRepository(sql, ref parms);
            return _repPadrao.GetToItem<T>(default);
        }

        /// <summary>
        /// Looks up Integracao by exact name and description; the quoted SET values go through
        /// EscaparTexto, so d'agua becomes d''agua inside the literal.
        /// </summary>
        public T ConsultarIntegracao<T>(string nome, string descricao)
        {
            var sql = new StringBuilder()
                .AppendLine("DECLARE @Nome AS VARCHAR(40); DECLARE @Descricao AS VARCHAR(250);")
                .AppendLine($"SET @Nome = '{EscaparTexto(nome)}'")
                .AppendLine($"SET @Descricao = '{EscaparTexto(descricao)}'")
                .AppendLine("SELECT * FROM Integracao")
                .AppendLine("WHERE Nome_int = @Nome and Descr_int =  @Descricao ")
                .ToString();

            _repPadrao.LoadFromSqlRepository(sql, ref parms);
            return _repPadrao.GetToItem<T>(default);
        }

        /// <summary>
        /// The numeric config number is inlined directly; only the text key is escaped.
        /// </summary>
        public T ConsultarIntegracaoConfig<T>(int numConfig, string configuracao)
        {
            var sql = new StringBuilder()
                .AppendLine("DECLARE @NumConfig AS INT; DECLARE @Configuracao AS VARCHAR(40);")
                .AppendLine($"SET @NumConfig = {numConfig}")
                .AppendLine($"SET @Configuracao = '{EscaparTexto(configuracao)}'")
                .AppendLine("SELECT * FROM IntegracaoConfig")
                .AppendLine("WHERE NumInt_intc = @NumConfig and Configuracao_intc =  @configuracao ")
                .ToString();

            _repPadrao.LoadFromSqlRepository(sql, ref parms);
            return _repPadrao.GetToItem<T>(default);
        }

        public T ConsultaConfigEmpresaCobrancaDigital<T>(int empresa, int tipoCobranca)
        {
            // Ranks matching keys by length, then text, so a key ending in 9 sorts before one
            // ending in 10 when both share a prefix. The pivot turns ranks 1 and 2 into ClientId
            // and ClientSecret. Rank 4 selects rank 5 when it holds '1', rank 6 when it holds '2',
            // otherwise NULL. Rank 3 is never read, and MAX collapses the ranks into a single row.
            var sql = new StringBuilder()
              .AppendLine("WITH Base AS (")
              .AppendLine("  SELECT")
              .AppendLine("      Emp.Valor_cfg,")
              .AppendLine("      ROW_NUMBER() OVER (ORDER BY LEN(Emp.Configuracao_cfg), Emp.Configuracao_cfg) AS rn")
              .AppendLine("  FROM ConfigEmpresas AS Emp")
              .AppendLine("  WHERE Emp.Configuracao_cfg LIKE '%WInstBanespaDigital%'")
              .AppendLine($"    AND Emp.CodEmp_cfg = {empresa}")
              .AppendLine($"    AND Emp.Tipo_cfg = {tipoCobranca}")
              .AppendLine(")")
              .AppendLine("SELECT")
              .AppendLine("  [1] AS ClientId,")
              .AppendLine("  [2] AS ClientSecret,")
              .AppendLine("  CASE WHEN [4] = '1' THEN [5]")
              .AppendLine("       WHEN [4] = '2' THEN [6]")
              .AppendLine("  END AS UrlAutenticacao")
              .AppendLine("FROM (")
              .AppendLine("  SELECT rn, Valor_cfg FROM Base")
              .AppendLine(") AS D")
              .AppendLine("PIVOT (")
              .AppendLine("  MAX(Valor_cfg) FOR rn IN ([1],[2],[4],[5],[6])")
              .AppendLine(") AS P;")
              .ToString();

            _repPadrao.LoadFromSqlRepository(sql, ref parms);
            return _repPadrao.GetToItem<T>(default);
        }

        /// <summary>
        /// Sets the workspace on the agreement row matched by all five keys and returns true only
        /// when the affected-row count is above zero, so false means nothing matched.
        /// </summary>
        public bool InserirWorkspaceConvenio(string workspace, int convenio, int empresa, int banco, string conta, string agencia)
        {
            SqlClientEntity dEntity = new SqlClientEntity();

            var sql = new StringBuilder()
                .AppendLine("DECLARE @Workspace AS VARCHAR(40); DECLARE @Convenio AS INT;")
                .AppendLine("DECLARE @Empresa AS INT; DECLARE @Banco AS INT;")
                .AppendLine("DECLARE @Conta AS VARCHAR(40); DECLARE @Agencia AS VARCHAR(40);")
                .AppendLine($"SET @Workspace = '{EscaparTexto(workspace)}'")
                .AppendLine($"SET @Convenio = {convenio}")
                .AppendLine($"SET @Empresa = {empresa}")
                .AppendLine($"SET @Banco = {banco}")
                .AppendLine($"SET @Conta = '{EscaparTexto(conta)}'")
                .AppendLine($"SET @Agencia = '{EscaparTexto(agencia)}'")
                .AppendLine("UPDATE Convenio")
                .AppendLine("SET Workspace_cnv = @Workspace")
                .AppendLine("WHERE Convenio_cnv = @Convenio ")
                .AppendLine("AND Empresa_cnv = @Empresa AND Banco_cnv = @Banco")
                .AppendLine("AND Conta_cnv = @Conta AND Agencia_cnv = @Agencia;")
                .ToString();
            ListDictionary parametros = null;
            var linhasAfetadas = 0;
            dEntity.ExecuteSql(sql, ref parametros, UAUADODB.CommandTypeEnum.adCmdText, ref linhasAfetadas);
            return linhasAfetadas > 0;
        }

        /// <summary>
        /// Clears the workspace to NULL using the same five keys, with the agreement number taken
        /// as text here; it returns true once ExecuteSql returns, whatever the affected-row count.
        /// </summary>
        public bool ExcluirWorkspaceConvenio(string convenio, int empresa, int banco, string conta, string agencia)
        {
            SqlClientEntity dEntity = new SqlClientEntity();

            var sql = new StringBuilder()
                .AppendLine("DECLARE @Convenio AS VARCHAR(25);")
                .AppendLine("DECLARE @Empresa AS INT; DECLARE @Banco AS INT;")
                .AppendLine("DECLARE @Conta AS VARCHAR(40); DECLARE @Agencia AS VARCHAR(40);")
                .AppendLine($"SET @Convenio = '{EscaparTexto(convenio)}'")
                .AppendLine($"SET @Empresa = {empresa}")
                .AppendLine($"SET @Banco = {banco}")
                .AppendLine($"SET @Conta = '{EscaparTexto(conta)}'")
                .AppendLine($"SET @Agencia = '{EscaparTexto(agencia)}'")
                .AppendLine("UPDATE Convenio")
                .AppendLine("SET Workspace_cnv = NULL")
                .AppendLine("WHERE Convenio_cnv = @Convenio ")
                .AppendLine("AND Empresa_cnv = @Empresa AND Banco_cnv = @Banco")
                .AppendLine("AND Conta_cnv = @Conta AND Agencia_cnv = @Agencia;")
                .ToString();
            ListDictionary parametros = null;
            var linhasAfetadas = 0;
            dEntity.ExecuteSql(sql, ref parametros, UAUADODB.CommandTypeEnum.adCmdText, ref linhasAfetadas);
            return true;
        }

        /// <summary>
        /// Matches on company, agreement, bank and account but not agency; returns the loaded
        /// workspace when any row matches and an empty string otherwise.
        /// </summary>
        public string ConsultarWorkspace(string convenio, int empresa, int banco, string conta)
        {
            using (Convenio conv = new Convenio())
            {
                conv.Where.Empresa_cnv.Value = empresa;
                conv.Where.Convenio_cnv.Value = convenio;
                conv.Where.Banco_cnv.Value = banco;
                conv.Where.Conta_cnv.Value = conta;
                conv.Query.Load();

                if (conv.RowCount > 0)
                {
                    return conv.Workspace_cnv;
                }
            }
            return string.Empty;
        }

        /// <summary>
        /// Matches on agreement and bank only, with the bank given as text; an empty string means
        /// no agreement was found.
        /// </summary>
        public string ConsultarAgencia(string convenio, string banco)
        {
            using (Convenio conv = new Convenio())
            {
                conv.Where.Convenio_cnv.Value = convenio;
                conv.Where.Banco_cnv.Value = banco;
                conv.Query.Load();

                if (conv.RowCount > 0)
                {
                    return conv.Agencia_cnv;
                }
            }
            return string.Empty;
        }

        /// <summary>
        /// The bank code is matched against CodTipo_cfg and the key must equal chaveConfig exactly;
        /// an empty string means no such setting exists.
        /// </summary>
        public string ConsultarUrlWebhookConfigEmpresa(int empresa, int tipoCobranca, int banco, string chaveConfig)
        {
            using (ConfigEmpresas ctxConfig = new ConfigEmpresas())
            {
                ctxConfig.Where.CodEmp_cfg.Value = empresa;
                ctxConfig.Where.Tipo_cfg.Value = tipoCobranca;
                ctxConfig.Where.CodTipo_cfg.Value = banco;
                ctxConfig.Where.Configuracao_cfg.Value = chaveConfig;
                ctxConfig.Query.Load();

                if (ctxConfig.RowCount > 0)
                {
                    return ctxConfig.Valor_cfg;
                }
            }
            return string.Empty;
        }

        /// <summary>
        /// Deletes every IntegracaoConfig row with that integration number and key, and returns
        /// true once the statement runs, whether or not a row was removed.
        /// </summary>
        public bool ExcluirIntegracaoConfig(int numConfig, string configuracao)
        {
            SqlClientEntity dEntity = new SqlClientEntity();

            var sql = new StringBuilder()
                .AppendLine("DECLARE @NumConfig AS INT; DECLARE @Configuracao AS VARCHAR(40);")
                .AppendLine($"SET @NumConfig = {numConfig}")
                .AppendLine($"SET @Configuracao = '{EscaparTexto(configuracao)}'")
                .AppendLine("DELETE FROM IntegracaoConfig")
                .AppendLine("WHERE NumInt_intc = @NumConfig and Configuracao_intc = @configuracao ")
                .ToString();
            ListDictionary parametros = null;
            var linhasAfetadas = 0;
            dEntity.ExecuteSql(sql, ref parametros, UAUADODB.CommandTypeEnum.adCmdText, ref linhasAfetadas);
            return true;
        }

        /// <summary>
        /// Joins the standard's parameter row to every PixApiCob row of the same bank and keeps
        /// those for the given environment, giving one entry per API endpoint. The byte goes into a
        /// BIT variable, where any nonzero value becomes 1.
        /// </summary>
        public List<PixApiCobInfo> CarregarInfoApis(byte ambiente)
        {
            var sql = new StringBuilder()
                .AppendLine("DECLARE @Empresa_Ppc AS SMALLINT; DECLARE @Banco_Ppc AS INT; DECLARE @Num_Ppc AS INT; DECLARE @Ambiente_Pac AS BIT")
                .AppendLine($"SET @Empresa_Ppc = {_codigoEmpresa}")
                .AppendLine($"SET @Banco_Ppc = {_codigoBanco}")
                .AppendLine($"SET @Num_Ppc = {_padraoCobranca}")
                .AppendLine($"SET @Ambiente_Pac = {ambiente}")
                .AppendLine(" SELECT Id_Pac, NumBanco_Pac, MetodoREST_Pac, UrlAPI_Pac, VersaoAPI_Pac, NomeRequisicao_Pac, Ambiente_Pac ")
                .AppendLine("   FROM PixParametroCob ")
                .AppendLine("  INNER JOIN PixApiCob ON PixParametroCob.Banco_Ppc = PixApiCob.NumBanco_Pac")
                .AppendLine(" WHERE Empresa_Ppc  = @Empresa_Ppc")
                .AppendLine("   AND Banco_Ppc    = @Banco_Ppc")
                .AppendLine("   AND Num_Ppc      = @Num_Ppc")
                .AppendLine("   AND Ambiente_Pac = @Ambiente_Pac")
                .ToString();

            _repo.LoadFromSqlRepository(sql, ref parms);
            return _repo.GetToList<PixApiCobInfo>();
        }

        /// <summary>
        /// Returns the key/value credential pairs linked through Id_idc to the intermediary row for
        /// this company and standard, with both codes inlined into the WHERE clause.
        /// </summary>
        public List<IntermediarioDigitalCobCredenciamentoInfo> CarregarCredenciaisIntermediarioDigital()
        {
            var sql = new StringBuilder()
                .AppendLine("SELECT Chave_idcc, Valor_idcc FROM IntermediarioDigitalCob idc")
                .AppendLine("INNER JOIN IntermediarioDigitalCobCredenciamento idcc ON idcc.Id_idc = idc.Id_idc")
                .AppendLine($"WHERE Empresa_pcb = {_codigoEmpresa} AND Num_pcb = {_padraoCobranca}")
                .ToString();

            _repPadrao.LoadFromSqlRepository(sql, ref parms);
            return _repPadrao.GetToList<IntermediarioDigitalCobCredenciamentoInfo>();
        }

        /// <summary>
        /// Overwrites Valor_intc on the row whose Num_intc equals numConfig, not the NumInt_intc
        /// column the other integration-config queries filter on. VARCHAR(MAX) accepts a value of
        /// any length, and the method returns true once the statement runs.
        /// </summary>
        public bool AlterarValorConfigIntegracao(int numConfig, string valorConfig)
        {
            SqlClientEntity dEntity = new SqlClientEntity();

            var sql = new StringBuilder()
                .AppendLine("DECLARE @NumConfig AS INT; DECLARE @Valor AS VARCHAR(MAX);")
                .AppendLine($"  SET @NumConfig = {numConfig} ")
                .AppendLine($"  SET @Valor = '{EscaparTexto(valorConfig)}' ")
                .AppendLine(" UPDATE IntegracaoConfig SET Valor_intc = @Valor ")
                .AppendLine("WHERE Num_intc = @NumConfig ")
                .ToString();
            ListDictionary parametros = null;
            var linhasAfetadas = 0;
            dEntity.ExecuteSql(sql, ref parametros, UAUADODB.CommandTypeEnum.adCmdText, ref linhasAfetadas);
            return true;
        }

        /// <summary>
        /// Reads the certificate folder setting for this company by key alone, with no Tipo_cfg
        /// filter, and returns Valor_cfg without checking RowCount.
        /// </summary>
        public string CarregarCertificadoDigitalA1ConfigEmpresas()
        {
            using (ConfigEmpresas ctxConfig = new ConfigEmpresas())
            {
                ctxConfig.Where.CodEmp_cfg.Value = this._codigoEmpresa;
                ctxConfig.Where.Configuracao_cfg.Value = "WCertificadoA1Pasta";
                ctxConfig.Query.Load();

                return ctxConfig.Valor_cfg;
            }
        }

        /// <summary>
        /// Returns an empty string when the password setting is absent or blank, otherwise its
        /// decrypted text, so an undecodable stored value surfaces as the exception thrown by
        /// Desencriptar.
        /// </summary>
        public string CarregarSenhaCertificadoDigitalA1ConfigEmpresas()
        {
            using (ConfigEmpresas ctxConfig = new ConfigEmpresas())
            {
                ctxConfig.Where.CodEmp_cfg.Value = this._codigoEmpresa;
                ctxConfig.Where.Configuracao_cfg.Value = "WCertificadoA1Senha";
                ctxConfig.Query.Load();
                if (ctxConfig.RowCount > 0 && !string.IsNullOrEmpty(ctxConfig.Valor_cfg))
                {
                    return Desencriptar(ctxConfig.Valor_cfg);
                }
                return "";
            }
        }
        /// <summary>
        /// Decrypts a password supplied by the caller instead of one read from the company
        /// settings.
        /// </summary>
        public string RetornaSenhaDescriptografada(string senha)
        {
            using (ConfigEmpresas ctxConfig = new ConfigEmpresas())
            {
                return Desencriptar(senha);
            }
        }
        /// <summary>
        /// Decodes valor from Base64, writes the bytes through a DES decryptor into a memory stream
        /// and reads the result back as UTF-8. Any failure, such as invalid Base64, bad padding or
        /// a null valor, is rethrown as a plain Exception that carries only the original message,
        /// not the original exception.
        /// </summary>
        private string Desencriptar(string valor)
        {
            try
            {
                byte[] chaveDesc = UTF8Encoding.UTF8.GetBytes("PLACEHLD");
                byte[] desalt = new byte[8] { 0, 0, 0, 0, 0, 0, 0, 0 };
                byte[] byKey = new byte[valor.Length];
                DESCryptoServiceProvider cdProvider = new DESCryptoServiceProvider();
                byKey = Convert.FromBase64String(valor);
                System.IO.MemoryStream mem = new System.IO.MemoryStream();
                CryptoStream cs = new CryptoStream(mem, cdProvider.CreateDecryptor(chaveDesc, desalt), CryptoStreamMode.Write);
                cs.Write(byKey, 0, byKey.Length);
                // Processes the last buffered block and strips its padding; without this the
                // decrypted text would be cut short.
                cs.FlushFinalBlock();
                return UTF8Encoding.UTF8.GetString(mem.ToArray());

            }
            catch (Exception ex)
            {
                throw new Exception("Erro ao descriptografar senha do certificado A1 configurado na empresa.\r\nDetalhe: " + ex.Message);
            }
        }

        /// <summary>
        /// Doubles each single quote so the value stays inside its quoted T-SQL literal. Null
        /// returns null, which interpolates as nothing and yields the literal ''.
        /// </summary>
        private static string EscaparTexto(string valor)
        {
            return valor?.Replace("'", "''");
        }
    }
}
