/*
 * Stores the settings for an AWS S3 attachment storage and runs file operations against S3 with
 * them. The settings live in one integration record and five named settings rows, loaded by
 * ConsultarConfiguracao and written back in one transaction by GravarConfiguracao or removed by
 * ExcluirConfiguracao. File operations check first that a storage service can be built from the
 * current key and secret, then strip the bucket prefix from the path before calling it. The
 * storage service and the bucket helper are cached per thread in static fields, so every instance
 * on a thread shares them. Disposing any instance on that thread clears them for all.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics.CodeAnalysis;
using System.IO;
using System.Linq;
using System.Text;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.GestaoArmazenamentos.Anexos;
using Talledex.UAU.GestaoArmazenamentos.Aws3S3;
using Talledex.UAU.GestaoArmazenamentos.Helpers;
using Talledex.UAU.GestaoArmazenamentos.Interfaces.Anexos;
using Talledex.UAU.GestaoArmazenamentos.Interfaces.Configuracoes;
using Talledex.UAU.GestaoArmazenamentos.Interfaces.Servicos;

namespace Talledex.UAU.GestaoArmazenamentos.Configuracoes
{
    internal class ConfiguracoesAWSS3 : ConfiguracoesBase, IConfiguracoesAWSS3
    {
        #region CONSTANTES

        /// <summary>
        /// Written as the integration description when it is first built and again on every save of
        /// an existing integration.
        /// </summary>
        public const string TAG_descricaoDefault = "Armazenamento de arquivos AWS S3";

        /// <summary>
        /// Setting names matched against Configuracao_intc when rows are loaded; the match in the
        /// switch is case sensitive.
        /// </summary>
        public const string KEY_AWSKeyConfig = "AWS Key";
        public const string KEY_AWSSecret = "AWS Secret";
        public const string KEY_BucketName = "AWS BucketName";
        #endregion

        #region CAMPOS

        /// <summary>
        /// Holds the integration record; a Num_int of 0 marks it as not yet saved, which
        /// GravarConfiguracao uses to choose insert or update.
        /// </summary>
        private IIntegracao IntegracaoConfig { get; set; }
        /// <summary>
        /// Holds the settings row that marks this storage as the default; its value is "1" when it
        /// is the default.
        /// </summary>
        private IIntegracaoConfig AmarmazenamentoPadraoConfig { get; set; }

        /// <summary>
        /// Each settings row keeps its value in Valor_intc; a Num_intc above 0 means the row
        /// already exists in the database.
        /// </summary>
        private IIntegracaoConfig AWSKeyConfig { get; set; }
        private IIntegracaoConfig AWSSecretConfig { get; set; }
        private IIntegracaoConfig BucketNameConfig { get; set; }
        private IIntegracaoConfig IsRenomearArquivoConfig { get; set; }

        /// <summary>
        /// Marked ThreadStatic, so each thread starts with null and builds its own service, which
        /// is then shared by all instances on that thread.
        /// </summary>
        [SuppressMessage("ReSharper", "InconsistentNaming")]
        [ThreadStatic]
        private static StorageService valueServiceAWS3;
        /// <summary>
        /// Like the service field, cached per thread and shared by all instances on that thread.
        /// </summary>
        [SuppressMessage("ReSharper", "InconsistentNaming")]
        [ThreadStatic]
        private static BucketAwsS3 valueBucketAWS3;

        /// <summary>
        /// Both caches are static per thread, so disposing one instance also disposes the service
        /// and bucket helper that other instances on the same thread are using.
        /// </summary>
        public override void Dispose()
        {
            if (valueBucketAWS3 != null) valueBucketAWS3.Dispose();
            valueBucketAWS3 = null;
            if (valueServiceAWS3 != null) valueServiceAWS3.Dispose();
            valueServiceAWS3 = null;

            base.Dispose();
        }

        /// <summary>
        /// Gives the cached storage service, rebuilding it when needed; returns null when none is
        /// cached and the key or the secret is empty.
        /// </summary>
        private StorageService serviceAWS3
        {
            get
            {
                // Rebuilds in two cases: nothing is cached and both key and secret are set, or a
                // service is cached but the static StorageService.Usuario or Senha no longer
                // matches this instance's key or secret, such as after another instance on the
                // thread used other credentials.
                if ((valueServiceAWS3 == null && (!string.IsNullOrEmpty(this.AWSKey) && !string.IsNullOrEmpty(this.AWSSecret))) ||
                    (valueServiceAWS3 != null && ((StorageService.Usuario != this.AWSKey || StorageService.Senha != this.AWSSecret))))
                {
                    // The old service is disposed before it is replaced, so a reference held
                    // elsewhere to it stops working.
                    if (valueServiceAWS3 != null) valueServiceAWS3.Dispose();
                    valueServiceAWS3 = new StorageService(this);
                }

                return valueServiceAWS3;
            }
        }

        /// <summary>
        /// Builds the bucket helper once per thread, when key and secret are both set; it is not
        /// rebuilt when they change, since its methods receive the credentials on each call.
        /// </summary>
        private BucketAwsS3 bucketAWS3
        {
            get
            {
                if ((valueBucketAWS3 == null && (!string.IsNullOrEmpty(this.AWSKey) && !string.IsNullOrEmpty(this.AWSSecret))))
                    valueBucketAWS3 = new BucketAwsS3();

                return valueBucketAWS3;
            }
        }
        #endregion

        #region CONSTRUTOR

        /// <summary>
        /// Opens a unit of work only to get the repository that creates fresh, unsaved entities;
        /// nothing is read from or written to the database here.
        /// </summary>
        public ConfiguracoesAWSS3()
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var repositorio = unitOfWork.NewService<IGestaoAnexosService>();
                InicializarIntegracaoAll(repositorio);
            }
        }

        /// <summary>
        /// Resets all in-memory state to a new, inactive integration plus five new settings rows,
        /// all numbered 0, so the next GravarConfiguracao inserts them; also used after a delete.
        /// </summary>
        private void InicializarIntegracaoAll(IGestaoAnexosService repositorio)
        {
            this.IntegracaoConfig = repositorio.CreateNewIntegracao();
            this.IntegracaoConfig.Nome_int = IntegracaoTipos.GetNome_int().AnexoAWSS3;
            this.IntegracaoConfig.Descr_int = TAG_descricaoDefault;
            this.IntegracaoConfig.Ativo_int = false;
            this.IntegracaoConfig.Num_int = 0; //Is New
            this.AWSKeyConfig = repositorio.CreateNewIntegracaoConfig();
            this.AWSKeyConfig.Configuracao_intc = KEY_AWSKeyConfig;
            this.AWSKeyConfig.Ativo_intc = true;
            this.AWSKeyConfig.NumInt_intc = 0; //Is New 
            this.AWSKeyConfig.Num_intc = 0; //Is New
            this.AWSSecretConfig = repositorio.CreateNewIntegracaoConfig();
            this.AWSSecretConfig.Configuracao_intc = KEY_AWSSecret;
            this.AWSSecretConfig.Ativo_intc = true;
            this.AWSSecretConfig.NumInt_intc = 0; //Is New
            this.AWSSecretConfig.Num_intc = 0; //Is New

            this.BucketNameConfig = repositorio.CreateNewIntegracaoConfig();
            this.BucketNameConfig.Configuracao_intc = KEY_BucketName;
            this.BucketNameConfig.Ativo_intc = true;
            this.BucketNameConfig.NumInt_intc = 0; //Is New 
            this.BucketNameConfig.Num_intc = 0; //Is New

            this.IsRenomearArquivoConfig = repositorio.CreateNewIntegracaoConfig();
            this.IsRenomearArquivoConfig.Configuracao_intc = KEY_IsRenomearArquivo;
            this.IsRenomearArquivoConfig.Ativo_intc = true;
            this.IsRenomearArquivoConfig.NumInt_intc = 0; //Is New 
            this.IsRenomearArquivoConfig.Num_intc = 0; //Is New

            this.AmarmazenamentoPadraoConfig = repositorio.CreateNewIntegracaoConfig();
            this.AmarmazenamentoPadraoConfig.Configuracao_intc = KEY_AmarmazenamentoPadrao;
            this.AmarmazenamentoPadraoConfig.Ativo_intc = true;
            this.AmarmazenamentoPadraoConfig.NumInt_intc = 0; //Is New
            this.AmarmazenamentoPadraoConfig.Num_intc = 0; //Is New
        }

        #endregion

        #region PROPRIEDADES DE INTEGRACAO

        /// <summary>
        /// Reads and writes straight through to the integration record, so setting 0 makes a later
        /// save insert a new integration.
        /// </summary>
        public override int IntegracaoId
        {
            get { return IntegracaoConfig.Num_int; }
            set
            {
                IntegracaoConfig.Num_int = value;
            }
        }

        public override bool IsAtivo
        {
            get { return IntegracaoConfig.Ativo_int; }
            set
            {
                IntegracaoConfig.Ativo_int = value;
            }
        }

        public override string IntegracaoNome
        {
            get { return IntegracaoConfig.Nome_int; }
            internal set
            {
                IntegracaoConfig.Nome_int = value;
            }
        }

        public override string IntegracaoDescricao
        {
            get { return IntegracaoConfig.Descr_int; }
            internal set
            {
                IntegracaoConfig.Descr_int = value;
            }
        }

        /// <summary>
        /// Only the exact value "1" counts as default; null, "0" or any other text reads as false.
        /// </summary>
        public override bool ArmazenamentoPadrao
        {
            get { return AmarmazenamentoPadraoConfig.Valor_intc == "1"; }
            set { AmarmazenamentoPadraoConfig.Valor_intc = value ? "1" : "0"; }
        }

        /// <summary>
        /// The bucket name with '/' shown as the platform's separator, and back on set. On Windows,
        /// bucket "anexos/docs" reads as "anexos\docs". A null value on set throws, since Replace
        /// is called on it.
        /// </summary>
        public override string LocalRedeSalvarAnexos
        {
            get { return this.BucketName.Replace('/', Path.DirectorySeparatorChar); }
            set { this.BucketName = value.Replace(Path.DirectorySeparatorChar, '/'); }
        }

        /// <summary>
        /// The key, secret and bucket getters turn a null value into an empty string, so callers
        /// can test with string.IsNullOrEmpty.
        /// </summary>
        public string AWSKey
        {
            get { return AWSKeyConfig.Valor_intc ?? string.Empty; }
            set
            {
                AWSKeyConfig.Valor_intc = value;
            }
        }

        public string AWSSecret
        {
            get { return AWSSecretConfig.Valor_intc ?? string.Empty; }
            set
            {
                AWSSecretConfig.Valor_intc = value;
            }
        }

        public string BucketName
        {
            get { return BucketNameConfig.Valor_intc ?? string.Empty; }
            set
            {
                BucketNameConfig.Valor_intc = value;
            }
        }

        public bool IsRenomearArquivo
        {
            // Unlike ArmazenamentoPadrao, any value other than null, empty or "0" reads as true,
            // so "S" or "1" both enable renaming.
            get { return !string.IsNullOrEmpty(IsRenomearArquivoConfig.Valor_intc) && IsRenomearArquivoConfig.Valor_intc != "0"; }
            set { IsRenomearArquivoConfig.Valor_intc = value ? "1" : "0"; }
        }

        #endregion

        #region OVERRIDE DE METODOS

        /// <summary>
        /// Consultar a configuração baseado no código da Integração. Caso não encontrar nenhuma configuração retorna falso.
        /// </summary>
        /// <param name="codigo">Código da integração a ser consulta as conf.</param>
        /// <returns>Achou e carregou as configurações em memória.</returns>
        public override bool ConsultarConfiguracao(int codigo)
        {
            // These resets write into the rows currently held; rows found below replace them, but
            // any setting missing from the database keeps the reset value.
            this.IntegracaoId = 0;

            //Constante é case sensitive, no Banco não é
            this.IsRenomearArquivo = false;

            // The default-storage row is not reset here, so it keeps whatever value it had when no
            // row for it is found.
            this.AWSKey = string.Empty;
            this.AWSSecret = string.Empty;
            this.BucketName = string.Empty;

            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IGestaoAnexosService repositorio = unitOfWork.NewService<IGestaoAnexosService>();

                IIntegracao integracao = null;
                // A code above 0 loads that integration; 0 or less looks it up by the integration
                // name set in InicializarIntegracaoAll.
                if (codigo > 0)
                {
                    integracao = repositorio.ConsultarIntegracao(codigo);
                }
                else
                {
                    integracao = repositorio.ConsultarIntegracao(this.IntegracaoConfig.Nome_int);
                }
                // Returns false without loading anything when nothing is found or the record has
                // number 0; the resets above have already been applied.
                if (integracao == null || integracao.Num_int == 0) return false;
                // The loaded record replaces the new one, so IntegracaoId now holds the database
                // number and later saves update it.
                this.IntegracaoConfig = integracao;

                var configs = repositorio.ConsultarConfiguracaoConfig(integracao);
                foreach (var c in configs)
                {
                    // Rows with other setting names are ignored; if two rows share a name, the
                    // last one listed wins.
                    switch (c.Configuracao_intc)
                    {
                        case KEY_AWSKeyConfig:
                            AWSKeyConfig = c;
                            break;
                        case KEY_AWSSecret:
                            AWSSecretConfig = c;
                            break;
                        case KEY_BucketName:
                            BucketNameConfig = c;
                            break;
                        case KEY_IsRenomearArquivo:
                            IsRenomearArquivoConfig = c;
                            break;
                        case KEY_AmarmazenamentoPadrao:
                            AmarmazenamentoPadraoConfig = c;
                            break;
                    }
                }
            }

            return true;
        }

        /// <summary>
        /// Reading serviceAWS3 also builds the service as a side effect; it throws a ValidException
        /// only when no service is cached on this thread and the key or secret is empty.
        /// </summary>
        private void ExisteConfiguracaoAWSS3()
        {
            if (serviceAWS3 == null)
                throw new ValidException(
        "Não existe configuração de uso de anexos para a Armazenamento de arquivos AWS S3. É necessário ajustar as configurações de integração de armazenamento para uso no anexo.");
        }

        /// <summary>
        /// Removes the bucket path from the front of a path. With bucket "anexos" on Windows,
        /// "anexos\a.pdf" becomes "\a.pdf"; when the bucket name is empty, StartsWith("") is true
        /// and Substring(0) leaves the path unchanged.
        /// </summary>
        private string RemoverBucketNameDoArquivo(string pathFull)
        {
            if (pathFull.StartsWith(LocalRedeSalvarAnexos))
                return pathFull.Substring(LocalRedeSalvarAnexos.Length);

            return pathFull;
        }

        /// <summary>
        /// Configura a propriedade NomeArquivo e Extensao do arquivo a partir do caminho encontrado 
        /// no objeto "Arquivo".<br/>
        /// Valida executando chamada de teste do serviço de armazenamento e atribui<br/>
        /// a mensagem de erro.caso não tenha sucesso.
        /// </summary>
        /// <param name="arquivo">Arquivo a ser validado e configurado para uso no Armazenamento.</param>
        /// <param name="novoArquivo"></param>
        public override void ConfigurarArquivo(IDTOArquivoVinculado arquivo, bool novoArquivo)
        {
            // The check can throw; the catch below still fills in the name fields before passing
            // the exception on.
            try
            {
                ExisteConfiguracaoAWSS3();

            }
            catch (Exception)
            {
                // Only when no name is set yet: the name, extension and full path are taken from
                // Caminho_arq, and the folder is set to a single separator.
                if (string.IsNullOrEmpty(arquivo.Nome) && !string.IsNullOrEmpty(arquivo.Caminho_arq))
                {
                    if (string.IsNullOrEmpty(arquivo.CaminhoCompleto))
                        arquivo.CaminhoCompleto = arquivo.Caminho_arq;
                    arquivo.Nome = Path.GetFileName(arquivo.Caminho_arq);
                    arquivo.Extensao = Path.GetExtension(arquivo.Caminho_arq);
                    arquivo.PastaRede = Path.DirectorySeparatorChar.ToString();
                }
                // Rethrown unchanged, so the caller still gets the ValidException about the
                // missing setup.
                throw;
            }

            // S3 has no network folder, so PastaRede is cleared before the path is built from it.
            arquivo.PastaRede = string.Empty;
            // New files keep the paths already set on them; only existing files get their full
            // path, name and extension rebuilt from Caminho_arq.
            if (!novoArquivo)
            {
                arquivo.CaminhoCompleto = PathCombineCaminho_arq(arquivo.PastaRede, arquivo.Caminho_arq);
                arquivo.Extensao = Path.GetExtension(arquivo.CaminhoCompleto);
                arquivo.Nome = Path.GetFileName(arquivo.CaminhoCompleto);
            }

            // Copies the storage's rename setting onto the file, where
            // PersonalizarArquivoPelaConfiguracao reads it later.
            arquivo.RenomearArquivo = this.IsRenomearArquivo;

            arquivo.Tamanho = 0L;
            arquivo.ArquivoFazerDownload = false;

            arquivo.MensagensPendencias = null;
            var pendencias = new List<string>();
            try
            {
                // Only existing files are looked up in S3; for new files Existe is left as it was.
                if (!novoArquivo)
                {
                    arquivo.Existe = this.serviceAWS3.ArquivoExiste(arquivo.CaminhoCompleto);
                    if (!arquivo.Existe)
                    {
                        pendencias.Add("O arquivo não foi encontrado no caminho informado.");
                    }
                }
            }
            catch (Exception e)
            {
                pendencias.Add("O arquivo não está acessível ou ocorreu um erro ao acessar os serviços Armazenamento de arquivos AWS S3.");
                pendencias.Add(e.Message);
            }

            // Access is always marked as allowed; any problem is reported only through
            // MensagensPendencias.
            arquivo.UsuarioPermissaoAcesso = true;
            if (pendencias.Count > 0)
            {
                // A header with the full path goes first, so the messages read as header, then
                // problem, then the exception text.
                pendencias.Insert(0, $"Informações do arquivo [ {arquivo.CaminhoCompleto} ]");
                arquivo.MensagensPendencias = pendencias.ToArray();
            }
        }

        /// <summary>
        /// Carrega o conteúdo do arquivo especificado para ser poder ser acessado em memória.
        /// </summary>
        /// <param name="relativePath">Caminho completo do Arquivo.</param>
        /// <returns>retorna o arquivo name em formato bytes.</returns>
        public byte[] DownLoadArquivo(string relativePath)
        {
            // Called before the try, so a missing setup reaches the caller as a ValidException
            // rather than a FileLoadException.
            ExisteConfiguracaoAWSS3();
            try
            {
                return serviceAWS3.DonwloadDeAquivos(RemoverBucketNameDoArquivo(relativePath));
            }
            catch (Exception e)
            {
                // Any download error is wrapped, keeping the original as the inner exception and
                // its message after the text.
                throw new FileLoadException($"Não foi possível fazer a leitura do arquivo usando o serviço Armazenamento de arquivos AWS S3.\n{e.Message}", e);
            }
        }

        /// <summary>
        /// Carrega o conteúdo do arquivo especificado para ser poder ser acessado em memória.
        /// </summary>
        /// <param name="arquivo">Informações do arquivo a ser carregado.</param>
        public override void CarregarArquivo(IDTOArquivoVinculado arquivo)
        {
            ExisteConfiguracaoAWSS3();

            var pendencias = new List<string>();
            // Relies on Existe as set by ConfigurarArquivo; a file not marked as existing is not
            // downloaded.
            if (arquivo.Existe)
            {
                try
                {
                    arquivo.ConteudoArquivo = serviceAWS3.DonwloadDeAquivos(RemoverBucketNameDoArquivo(arquivo.CaminhoCompleto));
                    // Runs before the size is taken, so Tamanho counts the content as this call
                    // leaves it.
                    ExecutarDesCompactacaoArquivos(arquivo);
                    arquivo.Tamanho = arquivo.ConteudoArquivo == null ? 0 : arquivo.ConteudoArquivo.Length;
                }
                catch (Exception e)
                {
                    arquivo.Tamanho = 0;
                    arquivo.ConteudoArquivo = null;

                    pendencias.Add("Não foi possível fazer a leitura do arquivo usando o serviço Armazenamento de arquivos AWS S3.");
                    pendencias.Add(e.Message);
                }
            }
            else
            {
                arquivo.Tamanho = 0;
                arquivo.ConteudoArquivo = null;
                pendencias.Add("O arquivo informado não existe.");
            }
            // MensagensPendencias is only set when something failed; on success it keeps its
            // previous value.
            if (pendencias.Count > 0)
            {
                pendencias.Insert(0, $"Informações do arquivo [ {arquivo.CaminhoCompleto} ]");
                arquivo.MensagensPendencias = pendencias.ToArray();

            }
        }

        /// <summary>
        /// Inclui ou Altera as Configurações gerais do Repositório.
        /// </summary>
        /// <returns>Retorna sucesso ou falso na gravação dos dados.</returns>
        public override bool GravarConfiguracao()
        {
            // Returns false without saving when the user lacks insert permission on "GEARQUIVOS".
            if (!Talledex.UAU.Helpers.Sistema.UAUInfra.UAUPermissao.ValidarPermissaoSemAlerta("GEARQUIVOS", Talledex.UAU.Helpers.Sistema.PermissaoAcesso.Inserir)) return false;
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var repositorio = unitOfWork.NewService<IGestaoAnexosService>();
                // The integration and all settings rows below are written in this one transaction
                // and committed together at the end.
                unitOfWork.Begin();

                // An existing integration is always updated, with its description reset to the
                // default, and its settings rows are saved below.
                if (this.IntegracaoId > 0)
                {
                    this.IntegracaoConfig.Descr_int = TAG_descricaoDefault;
                    this.IntegracaoConfig.UsrAlt_int = Talledex.UAU.Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU;
                    this.IntegracaoConfig.DataAlt_int = DateTime.Now.Date;
                    repositorio.AlterarConfiguracao(this.IntegracaoConfig);
                }
                else if (this.IntegracaoId == 0)
                {
                    // A new integration gets the creating user and today's date; with an
                    // IntegracaoId below 0 neither branch runs.
                    this.IntegracaoConfig.UsrCad_int = Talledex.UAU.Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU;
                    this.IntegracaoConfig.DataCad_int = DateTime.Now.Date;
                    repositorio.InserirConfiguracao(this.IntegracaoConfig);
                }

                // Each of the five rows goes to the insert list when it has no number yet and to
                // the update list when it has one.
                var novas = new List<IIntegracaoConfig>();
                var antigas = new List<IIntegracaoConfig>();
                if (this.AWSKeyConfig.Num_intc > 0) antigas.Add(this.AWSKeyConfig);
                else novas.Add(this.AWSKeyConfig);
                if (this.AWSSecretConfig.Num_intc > 0) antigas.Add(this.AWSSecretConfig);
                else novas.Add(this.AWSSecretConfig);
                if (this.BucketNameConfig.Num_intc > 0) antigas.Add(this.BucketNameConfig);
                else novas.Add(this.BucketNameConfig);
                if (this.IsRenomearArquivoConfig.Num_intc > 0) antigas.Add(this.IsRenomearArquivoConfig);
                else novas.Add(this.IsRenomearArquivoConfig);
                if (this.AmarmazenamentoPadraoConfig.Num_intc > 0) antigas.Add(this.AmarmazenamentoPadraoConfig);
                else novas.Add(this.AmarmazenamentoPadraoConfig);

                IIntegracaoConfig[] padroesConfig;
                IIntegracao newIntegracaoConfig;
                // When this storage's default flag changes the default elsewhere, the method
                // returns the other integration and its default rows to be written in this same
                // transaction.
                if (ModificarArmazenamentoPadrao(this.AmarmazenamentoPadraoConfig, out padroesConfig, out newIntegracaoConfig))
                {
                    //Atualiza/Altera o valor do Padrao se houver modificacao antiga para desativa-lo
                    if (newIntegracaoConfig != null && newIntegracaoConfig.Num_int > 0) repositorio.AlterarConfiguracao(newIntegracaoConfig);
                    else if (newIntegracaoConfig != null) repositorio.InserirConfiguracao(newIntegracaoConfig);

                    //Inseri/Altera as configurações do Padrao (do Old ou do New)
                    if (padroesConfig != null && padroesConfig.Length > 0)
                    {
                        // Rows from other integrations are split by the same rule: number above 0
                        // is updated, below 1 is inserted.
                        antigas.AddRange(padroesConfig.Where(x => x.Num_intc > 0).ToArray());
                        novas.AddRange(padroesConfig.Where(x => x.Num_intc < 1).ToArray());
                    }
                }

                // Settings rows are written after the integration, and each call receives
                // IntegracaoConfig so the rows are saved against it.
                if (novas.Count > 0) repositorio.InserirConfiguracaoConfig(this.IntegracaoConfig, novas.ToArray());
                if (antigas.Count > 0) repositorio.AlterarConfiguracaoConfig(this.IntegracaoConfig, antigas.ToArray());

                // Nothing is kept if an exception is thrown before this point, since the commit is
                // only reached after every write.
                unitOfWork.Commit();
            }
            return true;
        }

        /// <summary>
        /// Exclui todas as configurações dependente da das.
        /// </summary>
        /// <returns>Retorna sucesso ou falso na exclusão dos dados.</returns>
        public bool ExcluirConfiguracao()
        {
            // Returns false without deleting when the user lacks delete permission on
            // "GEARQUIVOS".
            if (!Talledex.UAU.Helpers.Sistema.UAUInfra.UAUPermissao.ValidarPermissaoSemAlerta("GEARQUIVOS", Talledex.UAU.Helpers.Sistema.PermissaoAcesso.Excluir)) return false;
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var repositorio = unitOfWork.NewService<IGestaoAnexosService>();
                unitOfWork.Begin();

                var novas = new List<IIntegracaoConfig>();
                var antigas = new List<IIntegracaoConfig>();

                IIntegracaoConfig padraoLocal;
                IIntegracao integracaoLocal;

                //Se houver modificacao cria armazenamento Padrao na integração Local
                if (DefinirArmazenamentoPadrao(out padraoLocal, out integracaoLocal))
                {
                    // The local integration's default row is updated when it has a number and
                    // inserted otherwise.
                    if (padraoLocal != null && padraoLocal.Num_intc > 0) antigas.Add(padraoLocal);
                    else if (padraoLocal != null) novas.Add(padraoLocal);

                    // The local integration itself was set active by DefinirArmazenamentoPadrao
                    // and is saved before its rows.
                    if (integracaoLocal != null && integracaoLocal.Num_int > 0) repositorio.AlterarConfiguracao(integracaoLocal);
                    else if (integracaoLocal != null) repositorio.InserirConfiguracao(integracaoLocal);

                    if (novas.Count > 0) repositorio.InserirConfiguracaoConfig(integracaoLocal, novas.ToArray());
                    if (antigas.Count > 0) repositorio.AlterarConfiguracaoConfig(integracaoLocal, antigas.ToArray());
                }

                //Exclui Documentos pre configurados
                if (this.AWSKeyConfig.Num_intc > 0) repositorio.ExcluirConfiguracaoConfig(this.AWSKeyConfig.Num_intc);
                // Rows never saved have number 0 and are skipped.
                if (this.AWSSecretConfig.Num_intc > 0) repositorio.ExcluirConfiguracaoConfig(this.AWSSecretConfig.Num_intc);
                if (this.BucketNameConfig.Num_intc > 0) repositorio.ExcluirConfiguracaoConfig(this.BucketNameConfig.Num_intc);
                if (this.IsRenomearArquivoConfig.Num_intc > 0) repositorio.ExcluirConfiguracaoConfig(this.IsRenomearArquivoConfig.Num_intc);
                if (this.AmarmazenamentoPadraoConfig.Num_intc > 0) repositorio.ExcluirConfiguracaoConfig(this.AmarmazenamentoPadraoConfig.Num_intc);

                //Exclui Integração
                repositorio.ExcluirIntegracao(this.IntegracaoId);
                // Resets the in-memory state to a fresh, unsaved integration, so the object can be
                // reused and a later save inserts anew.
                InicializarIntegracaoAll(repositorio);

                unitOfWork.Commit();
            }
            return true;
        }

        /// <summary>
        /// Moves the default flag to the local storage when this one is being removed and no other
        /// storage holds it. Returns true only when the local integration exists and has a default
        /// row, which is then set to "1".
        /// </summary>
        private bool DefinirArmazenamentoPadrao(out IIntegracaoConfig padraoLocal, out IIntegracao integracaoLocal)
        {
            padraoLocal = null;
            //Verifica se possui documento Padrão default configurado
            var tiposIntegracao = ConfiguracoesFactory.ObtemListaIntegracoesArmazenamentos().Select(x => x.Nome_int).ToArray();
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var repositorio = unitOfWork.NewService<IGestaoAnexosService>();

                // Loads every storage integration by name, using its own unit of work outside the
                // caller's transaction.
                var integracoes = repositorio.ConsultarIntegracoes(tiposIntegracao);
                // Finds the local storage among them; null when it is not configured.
                integracaoLocal = integracoes.Where(x => x.Nome_int == IntegracaoTipos.GetNome_int().AnexoLocal).FirstOrDefault();
                // Reads the default-storage row of every loaded integration.
                var padroes = repositorio.ConsultarConfiguracaoConfig(integracoes.Select(x => x.Num_int).ToArray(), new[] { KEY_AmarmazenamentoPadrao }).ToArray();

                if (padroes == null) padroes = new IIntegracaoConfig[0];
                // Counts rows set to "1" other than this storage's own row. Example: this row is 7
                // with "1" and the local row is 3 with "0"; excluding 7 leaves none, so the local
                // row 3 is chosen.
                if (padroes.Where(x => x.Valor_intc == '1'.ToString()).Where(x => x.Num_intc != this.AmarmazenamentoPadraoConfig.Num_intc).ToArray().Length == 0 &&
                    integracaoLocal != null)
                {
                    var aux = integracaoLocal;
                    // The loop variable is copied so the lambda does not capture the out
                    // parameter, which C# does not allow.
                    padraoLocal = padroes.Where(x => x.NumInt_intc == aux.Num_int).FirstOrDefault();
                    // The local integration is set active even when it has no default row and
                    // false is returned.
                    integracaoLocal.Ativo_int = true;
                    if (padraoLocal != null)
                    {
                        padraoLocal.Ativo_intc = true;
                        padraoLocal.Valor_intc = "1";
                        return true;
                    }
                }
                return false;
            }
        }

        /// <summary>
        /// Personaliza o nome do arquivo com base nas configurações
        /// </summary>
        public override void PersonalizarArquivoPelaConfiguracao(IDTOArquivoVinculado arquivo, int qtdRegistrosSelecionadosGrid, bool novoVinculo = false)
        {
            // Already saved files (Num_arq above 0) are left untouched; so in the names built
            // below Num_arq is 0 or less.
            if (arquivo.Num_arq > 0) return;

            // Cleared first; the compaction step below may set it again.
            arquivo.Compactado_arq = false;

            IDTOArquivoVinculadoConfigGrpDesc configGrupoDescricao = null;
            // Looks up the grid configuration for this identifier and fills configGrupoDescricao
            // when found.
            bool vinculoEncontrado = configuracoesGrid.BuscarArquivoVinculadoConfigInfo(arquivo.Identificador_arq, ref configGrupoDescricao);

            // When renaming is off on the file or on the storage and the grid has a link for it,
            // the base naming rules are used instead.
            if (!arquivo.RenomearArquivo || !IsRenomearArquivo)
            {
                if (vinculoEncontrado)
                {
                    base.PersonalizarArquivoPelaConfiguracao(arquivo, qtdRegistrosSelecionadosGrid, novoVinculo);
                    return;
                }
            }

            // Runs before the rename so that Compactado_arq is known when the ".gz" suffix is
            // chosen.
            ExecutarCompactacaoArquivos(arquivo);

            // When renaming is off here, the file keeps its name and only compaction applies.
            if (IsRenomearArquivo)
            {
                // The last path segment is the file name. With "\Pasta\doc.pdf" on Windows it is
                // "doc.pdf".
                var pastaArquivoUpper = arquivo.Caminho_arq.Split(Path.DirectorySeparatorChar).LastOrDefault();
                // The text after the last '.', here "pdf"; a name without a dot yields the whole
                // name.
                var extensaoArquivo = pastaArquivoUpper.Split('.').LastOrDefault();

                // Colons are removed and spaces become hyphens, so "Doc 1:A" becomes "Doc-1A".
                var idParaNomearArquivo = arquivo.Identificador_arq.Replace(":", "").Replace(" ", "-");
                // With Num_arq 0 this gives "0-Doc-1A.pdf".
                string nomeNovoArquivo = $"{arquivo.Num_arq}{'-'}{idParaNomearArquivo}.{extensaoArquivo}";

                int cont = 1;
                // A counter is appended until the name is free: "0-Doc-1A(1).pdf", then "(2)", and
                // so on. Each test calls S3, and the check is made in the target folder. The
                // leading separators are dropped, as the upload drops them from the key.
                var pastaDestino = arquivo.Caminho_arq.Substring(0, arquivo.Caminho_arq.Length - pastaArquivoUpper.Length).TrimStart('\\', '/');
                while (VerificaSeArquivoExiste(pastaDestino + nomeNovoArquivo))
                {
                    nomeNovoArquivo = $"{arquivo.Num_arq}{'-'}{idParaNomearArquivo}({cont}).{extensaoArquivo}";
                    cont++;
                }

                // The ".gz" suffix is added after the free-name search, to mark compacted content.
                if (arquivo.Compactado_arq) nomeNovoArquivo = $"{nomeNovoArquivo}.gz";

                // Every occurrence of the old file name text in the path is replaced, and the full
                // path is set to the same value.
                arquivo.Caminho_arq = arquivo.Caminho_arq.Replace(pastaArquivoUpper, nomeNovoArquivo);
                arquivo.CaminhoCompleto = arquivo.Caminho_arq;

                // Cleared so the file is not renamed again if this runs a second time.
                arquivo.RenomearArquivo = false;
            }
        }

        /// <summary>
        /// Verifica se o arquivo existe nessa configuração
        /// </summary>
        protected override bool VerificaSeArquivoExiste(string fullName)
        {
            // Throws ValidException when no service can be built; otherwise asks S3 for the path
            // without the bucket prefix.
            ExisteConfiguracaoAWSS3();
            if (serviceAWS3.ArquivoExiste(RemoverBucketNameDoArquivo(fullName)))
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Salva o arquivo usando as configurações do arquivo
        /// </summary>
        public override bool SalvarArquivo(IDTOArquivoVinculado arquivo)
        {
            // Outside the try, so a missing setup throws instead of returning false.
            ExisteConfiguracaoAWSS3();
            try
            {
                var path = RemoverBucketNameDoArquivo(arquivo.CaminhoCompleto);
                // The content is uploaded with Caminho_arq as the object key.
                this.serviceAWS3.UploadDeArquivos(arquivo.ConteudoArquivo, arquivo.Caminho_arq);
                return true;
            }
            catch (Exception e)
            {
                // Upload errors are not rethrown: one message with the path and the exception text
                // replaces MensagensPendencias, and false is returned.
                var pendencias = new StringBuilder();
                pendencias.AppendLine($"Não foi possível fazer o upload do arquivo \"{arquivo.CaminhoCompleto}\" para o serviço \"Armazenamento de arquivos AWS S3\".");
                pendencias.AppendLine(e.Message);
                arquivo.MensagensPendencias = new string[] { pendencias.ToString() };
                return false;
            }
        }

        /// <summary>
        /// Exclui os dados somente do arquivo indicado e se houver outras referências no banco o arquivo não é excluido.
        /// </summary>
        /// <param name="arquivo">Arquivo que irá ter o caminho validado para exclusão com base nos parametros.</param>
        /// <param name="mensagemPendencia">Retorna mensagens de erro.</param>
        /// <returns>Retorna verdadeiro caso não tenha sido encontrado nenhum erro.</returns>
        public override bool ExcluirArquivo(IArquivoBase arquivo, out string mensagemPendencia)
        {
            // The message is filled in the finally block, so the out value is set on every path
            // that returns.
            var pendencias = new StringBuilder();
            mensagemPendencia = string.Empty;

            // Outside the try, so a missing setup throws and no message is returned.
            ExisteConfiguracaoAWSS3();

            try
            {
                // Checks for the object first so that a missing file is reported instead of being
                // deleted.
                if (serviceAWS3.ArquivoExiste(RemoverBucketNameDoArquivo(arquivo.CaminhoCompleto)))
                {
                    serviceAWS3.DeletarArquivo(RemoverBucketNameDoArquivo(arquivo.CaminhoCompleto));
                }
                else
                {
                    // A missing file still returns true; the caller sees the problem only in the
                    // message.
                    pendencias.AppendLine($"Não existe o arquivo {arquivo.Nome} no repositório da Armazenamento de arquivos AWS S3.");
                }
                return true;
            }
            catch (Exception e)
            {
                pendencias.AppendLine($"Não foi possível realizar a exclusão do arquivo \"{arquivo.CaminhoCompleto}\" no serviço Armazenamento de arquivos AWS S3.");
                pendencias.AppendLine(e.Message);
                return false;
            }
            finally
            {
                // Runs after both returns, so the text built in the try or the catch always
                // reaches the caller.
                mensagemPendencia = pendencias.ToString();
            }
        }
        #endregion

        #region OVERRIDE DE INTERFACE -  CLASSE : IServicesStorage

        /// <summary>
        /// Lists folders under a path, sent to S3 without the bucket prefix.
        /// </summary>
        public override IArquivoIO[] ObterListaPastas(string localPesquisa, bool buscarTodasSubPastas)
        {
            // Strips, in this order, the bucket path, a leading ':' and a leading separator. With
            // bucket "anexos", "anexos:\docs" becomes "docs".
            if (localPesquisa.StartsWith(LocalRedeSalvarAnexos))
                localPesquisa = localPesquisa.Substring(LocalRedeSalvarAnexos.Length);

            if (localPesquisa.StartsWith(":"))
                localPesquisa = localPesquisa.Substring(1);

            if (localPesquisa.StartsWith(Path.DirectorySeparatorChar.ToString()))
                localPesquisa = localPesquisa.Substring(1);

            ExisteConfiguracaoAWSS3();

            // A null result from the service gives an empty array rather than null.
            var retorno = serviceAWS3.ListarDiretorios(localPesquisa, buscarTodasSubPastas);
            if (retorno == null) return new IArquivoIO[0];

            // Keeps only entries whose isArquivo flag is false, then maps each to a visible,
            // existing folder entry.
            retorno = retorno.Where(x => !x.isArquivo).ToList();
            var listRetorno = new List<IArquivoIO>();
            foreach (var item in retorno)
            {
                var arquivoIO = new DTOArquivoIO();
                arquivoIO.CaminhoCompleto = item.Url;
                arquivoIO.Existe = true;
                arquivoIO.Nome = item.Nome;
                arquivoIO.UsuarioPermissaoAcesso = true;
                arquivoIO.Parente = item.Parent;
                arquivoIO.Tipo = TipoArquivoIO.Pasta;
                arquivoIO.ItemVisivel = true;
                listRetorno.Add(arquivoIO);
            }
            return listRetorno.ToArray();
        }

        /// <summary>
        /// Lists entries under a path, sent to S3 with the bucket path in front, unlike the folder
        /// listing.
        /// </summary>
        public override IArquivoIO[] ObterListaArquivos(string localPesquisa, bool buscarTodasSubPastas)
        {
            if (localPesquisa.StartsWith(LocalRedeSalvarAnexos))
                localPesquisa = localPesquisa.Substring(LocalRedeSalvarAnexos.Length);

            if (localPesquisa.StartsWith(Path.DirectorySeparatorChar.ToString()))
                localPesquisa = localPesquisa.Substring(1);

            // With bucket "anexos", input "anexos\docs" becomes "docs" and then "anexos\docs";
            // with an empty bucket Path.Combine returns the path as it is.
            localPesquisa = Path.Combine(LocalRedeSalvarAnexos, localPesquisa);

            ExisteConfiguracaoAWSS3();

            var retorno = serviceAWS3.ListarArquivos(localPesquisa, buscarTodasSubPastas);
            if (retorno == null) return new IArquivoIO[0];

            // Keeps only entries whose isArquivo flag is false and tags each as
            // TipoArquivoIO.Arquivo.
            retorno = retorno.Where(x => !x.isArquivo).ToList();
            var listRetorno = new List<IArquivoIO>();
            foreach (var item in retorno)
            {
                var arquivoIO = new DTOArquivoIO();
                arquivoIO.CaminhoCompleto = item.Url;
                arquivoIO.Existe = true;
                arquivoIO.Nome = item.Nome;
                arquivoIO.UsuarioPermissaoAcesso = true;
                arquivoIO.Parente = item.Parent;
                arquivoIO.Tipo = TipoArquivoIO.Arquivo;
                arquivoIO.ItemVisivel = true;
                listRetorno.Add(arquivoIO);
            }
            return listRetorno.ToArray();
        }
        #endregion

        #region METODOS DE CONFIGURAÇÃO AWS S3

        /// <summary>
        /// Gives an empty list instead of throwing when the key and secret are missing or not
        /// accepted by the bucket helper.
        /// </summary>
        public List<T> ObterRegioes<T>()
        {
            if (!ExisteAwsKeyAndAwsSecret())
                return new List<T>();

            ExisteConfiguracaoAWSS3();
            return bucketAWS3.ObterRegioes<T>(); 
        }

        /// <summary>
        /// Checks only that a service can be built, not the credentials, before listing buckets
        /// with the current key and secret.
        /// </summary>
        public List<T> ObterBuckets<T>()
        {
            ExisteConfiguracaoAWSS3();
            return bucketAWS3.ObterBuckets<object>(AWSKey, AWSSecret).ToList() as List<T>;
        }

        /// <summary>
        /// Returns false without trying when the credentials are missing or not accepted.
        /// </summary>
        public bool CriarBucket(string nome, string regiao)
        {
            if (!ExisteAwsKeyAndAwsSecret())
                return false;

            ExisteConfiguracaoAWSS3();
            return bucketAWS3.CriarBucket(nome, regiao, AWSKey, AWSSecret); 
        }

        /// <summary>
        /// Returns false when no bucket helper exists on this thread, that is, when key or secret
        /// was empty before any helper was built; otherwise the helper validates the current pair.
        /// </summary>
        public bool ExisteAwsKeyAndAwsSecret()
        {
            if (bucketAWS3 == null) return false;
            return bucketAWS3.ConfiguracaoValida(AWSKey, AWSSecret);
        }

        #endregion
    }
}
