/*
 * Saves and reads the S3 settings of a named integration service in the database. CadastrarAWSS3
 * finds the Integracao row by name and upserts one IntegracaoConfig row per setting, keyed by that
 * row's number and the setting name. It then stamps the integration row with the logged-in user
 * and returns the stored state through CarregarDados. CarregarDados joins both tables for the
 * service and folds the setting rows back into one ConfigAWSS3, so both methods must agree on
 * setting names and on the 1/0 encoding of flags.
 */
namespace Talledex.UAU.Infra.Arquivos.Services.Integracao.Armazenamento 
{
    using Talledex.UAU.Infra.Arquivos.Interfaces.Integracao.Armazenamento;
    using Talledex.UAU.Repositorio;
    using System;
    using System.Collections.Generic;
    using global::UAU.Infra.WcfHelpers.Cliente;

    public class GerenciadoraAWSS3Service : IGerenciadoraAWSS3Service, IDisposable
    {
        /// <summary>
        /// Shared by both methods; each call sets its own filter or SQL before loading.
        /// </summary>
        private Integracao _repository;
        private IntegracaoConfig _configRegpository;

        public GerenciadoraAWSS3Service()
        {
            _repository = new Integracao();
            _configRegpository = new IntegracaoConfig();
        }

        public ConfigAWSS3 CadastrarAWSS3(ConfigAWSS3 novoAWSS3, string servico)
        {
            _repository.Where.Nome_int.Value = servico;
            _repository.Query.Load("AND");
            IntegracaoInfo _info = new IntegracaoInfo();

            // When no Integracao row matches, nothing is saved and null is returned, as CarregarDados
            // would return for that service.
            if (_repository.RowCount > 0)
            {
                _info = _repository.GetInfoData();
            }
            else
            {
                return null;
            }

            // Number of the integration row; it links every setting row to the service.
            int num_int = _info == null ? 0 : _info.Num_int;

            // Setting names here must match the ones tested in CarregarDados, or the saved value
            // is never read back.
            IDictionary<string, string> configuracoes = new Dictionary<string, string>
            {
                { "AWS Key", novoAWSS3.AWSKey },
                { "AWS Secret", novoAWSS3.AWSSecret },
                { "AWS BucketName", novoAWSS3.bucketName }
            };

            configuracoes.Add("AWS Tamanho", novoAWSS3.TamanhoLimite.ToString());
            // Flags are stored as 1 or 0; CarregarDados reads 0 as false and any other text as
            // true.
            configuracoes.Add("Padrao", novoAWSS3.isPadrao ? "1" : "0");
            configuracoes.Add("RenomearArquivo", novoAWSS3.isRenomearArquivo ? "1" : "0");

            foreach (var item in configuracoes)
            {
                IntegracaoConfigInfo _configInfo = new IntegracaoConfigInfo();
                // A new repository is made for each setting. Its RowCount after Load decides below
                // between updating the row found and inserting a new one, so saving twice still
                // leaves one row per setting name.
                _configRegpository = new IntegracaoConfig();
                _configRegpository.Where.NumInt_intc.Value = num_int;
                _configRegpository.Where.Configuracao_intc.Value = item.Key;
                _configRegpository.Query.Load("AND");

                if (_configRegpository.RowCount > 0)
                {
                    _configInfo = _configRegpository.GetInfoData();
                }

                _configInfo.NumInt_intc = num_int;
                _configInfo.Configuracao_intc = item.Key;
                _configInfo.Valor_intc = item.Value;
                // Every setting row gets the same active flag, taken from the submitted
                // configuration.
                _configInfo.Ativo_intc = novoAWSS3.isAtivo;

                if (_configRegpository.RowCount > 0)
                {
                    _configRegpository.Alter(_configInfo);
                }
                else
                {
                    _configRegpository.Insert(_configInfo);
                }
            }

            _info.Ativo_int = novoAWSS3.isAtivo;
            _info.DataAlt_int = DateTime.Now;
            _info.UsrAlt_int = ContextoSeguranca.UsuarioLogado;

            // The integration row is written through a separate repository instance.
            using (Integracao ir = new Integracao())
            {
                ir.Alter(_info);
            }

            // Reloads from the database, so the caller gets the values as stored rather than the
            // object it passed in.
            return CarregarDados(servico);
        }

        public ConfigAWSS3 CarregarDados(string servico)
        {
            // Doubles single quotes so the name stays inside the SQL string literal: a'b becomes
            // a''b. A null name is interpolated as empty text.
            var servicoEscapado = servico?.Replace("'", "''");

            // The name is assigned to a VARCHAR(40) variable, so SQL Server compares only its
            // first 40 characters with Nome_int.
            var sql = $@"DECLARE @Servico AS VARCHAR(40)
                                    SET @Servico = '{servicoEscapado}'
                                    SELECT * FROM Integracao
                                    INNER JOIN IntegracaoConfig 
                                    ON IntegracaoConfig.NumInt_intc = Integracao.Num_int
                                    WHERE Nome_int = @Servico";
            // No parameters are passed; the service name travels inside the SQL text.
            System.Collections.Specialized.ListDictionary parms = null;

            _repository.LoadFromSqlRepository(sql, ref parms);

            List<IntegracaoConfigInfo> list = _repository.GetToList<IntegracaoConfigInfo>();

            #region Empacotamento das informações do AWSS3

            // An unknown service, or one with no setting rows, gives null.
            if (list.Count == 0)
            {
                return null;
            }

            ConfigAWSS3 nova = new ConfigAWSS3();
            foreach (IntegracaoConfigInfo integracaoConfigInfo in list)
            {
                if (integracaoConfigInfo.Configuracao_intc == "AWS Key")
                {
                    nova.AWSKey = integracaoConfigInfo.Valor_intc;
                }

                if (integracaoConfigInfo.Configuracao_intc == "AWS Secret")
                {
                    nova.AWSSecret = integracaoConfigInfo.Valor_intc;
                }

                if (integracaoConfigInfo.Configuracao_intc == "AWS BucketName")
                {
                    nova.bucketName = integracaoConfigInfo.Valor_intc;
                }

                if (integracaoConfigInfo.Configuracao_intc == "AWS Tamanho")
                {
                    // int.Parse throws FormatException when the stored size is not a whole number.
                    nova.TamanhoLimite = int.Parse(integracaoConfigInfo.Valor_intc);
                }

                if (integracaoConfigInfo.Configuracao_intc == "Padrao")
                {
                    nova.isPadrao = integracaoConfigInfo.Valor_intc == "0" ? false : true;
                }

                if (integracaoConfigInfo.Configuracao_intc == "RenomearArquivo")
                {
                    nova.isRenomearArquivo = integracaoConfigInfo.Valor_intc == "0" ? false : true;
                }

                // Assigned on every row, so the flag of the last row read wins; CadastrarAWSS3
                // writes the same flag to all rows.
                nova.isAtivo = integracaoConfigInfo.Ativo_intc;
            }

            #endregion Empacotamento das informações do AWSS3

            return nova;
        }

        public void Dispose()
        {
            GC.SuppressFinalize(this);
        }
    }
}
