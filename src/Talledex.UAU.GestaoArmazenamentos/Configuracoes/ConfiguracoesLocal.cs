/*
 * Holds the settings of the local-folder attachment storage and carries out the file operations
 * against that folder. Each boolean setting is backed by one IIntegracaoConfig row whose string
 * value is translated on read and write, and all of these rows hang off a single IIntegracao
 * header. The constructor builds unsaved defaults, ConsultarConfiguracao replaces them with stored
 * rows, and GravarConfiguracao writes them back in one unit of work, inserting rows whose id is
 * zero and updating the rest. The file methods save, delete, load and list files under
 * LocalRedeSalvarAnexos and turn most failures into user-facing messages, while the listing
 * methods throw. Listing can read the disk under a registered network user's impersonation scope,
 * which is kept per thread.
 */
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.GerenciadorArquivos.IOFiles;
using Talledex.UAU.GestaoArmazenamentos.Anexos;
using Talledex.UAU.GestaoArmazenamentos.Interfaces.Anexos;
using Talledex.UAU.GestaoArmazenamentos.Interfaces.Configuracoes;
using Talledex.UAU.Helpers.Extensoes;
using Talledex.UAU.Helpers.Sistema;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Seguranca.Impersonate;
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using System.Threading.Tasks;

namespace Talledex.UAU.GestaoArmazenamentos.Configuracoes
{
    /// <summary>
    /// Instances are stateful: the file methods read the flags from whichever config objects are
    /// held at call time, so before ConsultarConfiguracao they see the values carried by the
    /// objects the constructor created.
    /// </summary>
    internal class ConfiguracoesLocal : ConfiguracoesBase, IConfiguracoesLocal
    {
        #region PropertyTags

        /// <summary>
        /// Description given to a new header and forced back onto a stored header by
        /// GravarConfiguracao whenever the stored text differs from it.
        /// </summary>
        public const string TAG_descricaoDefault = "Serviço de gerenciamento dos arquivos";

        #endregion

        #region PropertyKeys

        /// <summary>
        /// These names are stored in Configuracao_intc, and ConsultarConfiguracaoConfiguracoesLocal
        /// matches loaded rows to properties by exact string equality against them, so renaming a
        /// key orphans rows already saved under the old name.
        /// </summary>
        public const string KEY_UsaCategoriaUpload = "UsaCategoriaUpload";
        public const string KEY_OcultarCaminhoAnexos = "OcultarCaminhoAnexos";
        public const string KEY_AbrirArquivosNaOrigem = "AbrirArquivosNaOrigem";
        public const string KEY_UsaCompactarArquivos = "UsaCompactarArquivos";
        public const string KEY_UsaUsuarioLocalSalvarAnexos = "UsaUsuarioLocalSalvarAnexos";
        public const string KEY_MostrarPastasSemPermissao = "MostrarPastasSemPermissao";
        public const string KEY_DesativarVisaoAnexo = "DesativarVisaoAnexo";

        #endregion

        #region Construtor

        /// <summary>
        /// Builds an unsaved header and one config object per local setting, all with id 0, so that
        /// GravarConfiguracao on a fresh instance takes the insert branch for the header and for
        /// each of these objects.
        /// </summary>
        public ConfiguracoesLocal()
        {
            // The unit of work is used here only to obtain the service and its factory methods; no
            // Begin or Commit is issued in the constructor.
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IGestaoAnexosService service = uow.NewService<IGestaoAnexosService>();

                IntegracaoConfig = service.CreateNewIntegracao();

                IntegracaoConfig.Nome_int = IntegracaoTipos.GetNome_int().AnexoLocal;
                IntegracaoConfig.Descr_int = TAG_descricaoDefault;
                IntegracaoConfig.Ativo_int = true;
                // IntegracaoId reports this Num_int, and GravarConfiguracao treats 0 as a header
                // that has not been stored yet.
                IntegracaoConfig.Num_int = 0;


                UsaCategoriaUploadConfig = service.CreateNewIntegracaoConfig();
                UsaCategoriaUploadConfig.Configuracao_intc = KEY_UsaCategoriaUpload;
                UsaCategoriaUploadConfig.Ativo_intc = true;
                // Num_intc starts at 0, and GravarConfiguracao puts any config whose Num_intc is
                // not above 0 on the insert list.
                UsaCategoriaUploadConfig.NumInt_intc = 0;
                UsaCategoriaUploadConfig.Num_intc = 0;

                OcultarCaminhoAnexosConfig = service.CreateNewIntegracaoConfig();
                OcultarCaminhoAnexosConfig.Configuracao_intc = KEY_OcultarCaminhoAnexos;
                OcultarCaminhoAnexosConfig.Ativo_intc = true;
                OcultarCaminhoAnexosConfig.NumInt_intc = 0;
                OcultarCaminhoAnexosConfig.Num_intc = 0;

                AbrirArquivosNaOrigemConfig = service.CreateNewIntegracaoConfig();
                AbrirArquivosNaOrigemConfig.Configuracao_intc = KEY_AbrirArquivosNaOrigem;
                AbrirArquivosNaOrigemConfig.Ativo_intc = true;
                AbrirArquivosNaOrigemConfig.NumInt_intc = 0;
                AbrirArquivosNaOrigemConfig.Num_intc = 0;

                UsaCompactarArquivosConfig = service.CreateNewIntegracaoConfig();
                UsaCompactarArquivosConfig.Configuracao_intc = KEY_UsaCompactarArquivos;
                UsaCompactarArquivosConfig.Ativo_intc = true;
                UsaCompactarArquivosConfig.NumInt_intc = 0;
                UsaCompactarArquivosConfig.Num_intc = 0;


                // This object is read through the ArmazenamentoPadrao override, which stores
                // "1"/"0" instead of SIM/NÃO.
                AmarmazenamentoPadraoConfig = service.CreateNewIntegracaoConfig();
                AmarmazenamentoPadraoConfig.Configuracao_intc = KEY_AmarmazenamentoPadrao;
                AmarmazenamentoPadraoConfig.Ativo_intc = true;
                AmarmazenamentoPadraoConfig.NumInt_intc = 0;
                AmarmazenamentoPadraoConfig.Num_intc = 0;

                UsaUsuarioLocalSalvarAnexosConfig = service.CreateNewIntegracaoConfig();
                UsaUsuarioLocalSalvarAnexosConfig.Configuracao_intc = KEY_UsaUsuarioLocalSalvarAnexos;
                UsaUsuarioLocalSalvarAnexosConfig.Ativo_intc = true;
                UsaUsuarioLocalSalvarAnexosConfig.NumInt_intc = 0;
                UsaUsuarioLocalSalvarAnexosConfig.Num_intc = 0;

                MostrarPastasSemPermissaoConfig = service.CreateNewIntegracaoConfig();
                MostrarPastasSemPermissaoConfig.Configuracao_intc = KEY_MostrarPastasSemPermissao;
                MostrarPastasSemPermissaoConfig.Ativo_intc = true;
                MostrarPastasSemPermissaoConfig.NumInt_intc = 0;
                MostrarPastasSemPermissaoConfig.Num_intc = 0;

                DesativarVisaoAnexoConfig = service.CreateNewIntegracaoConfig();
                DesativarVisaoAnexoConfig.Configuracao_intc = KEY_DesativarVisaoAnexo;
                DesativarVisaoAnexoConfig.Ativo_intc = true;
                DesativarVisaoAnexoConfig.NumInt_intc = 0;
                DesativarVisaoAnexoConfig.Num_intc = 0;
            }
        }

        #endregion

        #region Atributos

        /// <summary>
        /// [ThreadStatic] gives each thread its own instance, shared by every ConfiguracoesLocal on
        /// that thread. The field initializer runs only for the first thread, so the getter's null
        /// check is what creates the instance on every other thread.
        /// </summary>
        [ThreadStatic]
        private static IImpersonateUser valueUsuarioRede = null;
        /// <summary>
        /// Created through the service factory on first use per thread and reused afterwards. The
        /// listing methods ask it whether a network user is registered, and
        /// BuscarTodasPastasArquivos opens its impersonation scope.
        /// </summary>
        private IImpersonateUser usuarioRede
        {
            get
            {
                if (valueUsuarioRede == null)
                {
                    valueUsuarioRede = FabricaServicos.CriarInstanciaObjeto<IImpersonateUser>();
                }
                return valueUsuarioRede;
            }
        }

        #endregion

        #region Propriedades

        /// <summary>
        /// These four header properties forward directly to IntegracaoConfig, so they follow
        /// whichever header object is currently held. Setting IntegracaoId therefore changes the
        /// object that GravarConfiguracao will insert or update.
        /// </summary>
        public override int IntegracaoId { get => IntegracaoConfig.Num_int; set => IntegracaoConfig.Num_int = value; }

        public override bool IsAtivo { get => IntegracaoConfig.Ativo_int; set => IntegracaoConfig.Ativo_int = value; }

        public override string IntegracaoNome { get => IntegracaoConfig.Nome_int; internal set => IntegracaoConfig.Nome_int = value; }

        public override string IntegracaoDescricao { get => IntegracaoConfig.Descr_int; internal set => IntegracaoConfig.Descr_int = value; }
        private IIntegracao IntegracaoConfig { get; set; }
        private IIntegracaoConfig UsaCategoriaUploadConfig { get; set; }
        private IIntegracaoConfig OcultarCaminhoAnexosConfig { get; set; }
        private IIntegracaoConfig AbrirArquivosNaOrigemConfig { get; set; }
        private IIntegracaoConfig UsaCompactarArquivosConfig { get; set; }
        private IIntegracaoConfig AmarmazenamentoPadraoConfig { get; set; }
        private IIntegracaoConfig UsaUsuarioLocalSalvarAnexosConfig { get; set; }
        private IIntegracaoConfig MostrarPastasSemPermissaoConfig { get; set; }
        private IIntegracaoConfig DesativarVisaoAnexoConfig { get; set; }
        /// <summary>
        /// Stored as "1" or "0". Any other stored text, including null, reads as false.
        /// </summary>
        public override bool ArmazenamentoPadrao
        {
            get
            {
                return (AmarmazenamentoPadraoConfig.Valor_intc == "1");
            }
            set
            {
                AmarmazenamentoPadraoConfig.Valor_intc = value ? "1" : "0";
            }
        }
        /// <summary>
        /// Each flag below maps true to "SIM" and false to "NÃO". A read compares only against
        /// "SIM", case-sensitively, so null, empty or any other text reads as false.
        /// </summary>
        public bool UsaCategoriaUpload
        {
            get
            {

                return (UsaCategoriaUploadConfig.Valor_intc == "SIM");
            }
            set
            {
                UsaCategoriaUploadConfig.Valor_intc = value ? "SIM" : "NÃO";
            }
        }
        public bool OcultarCaminhoAnexos
        {
            get
            {
                return (OcultarCaminhoAnexosConfig.Valor_intc == "SIM");
            }
            set
            {
                OcultarCaminhoAnexosConfig.Valor_intc = value ? "SIM" : "NÃO";
            }
        }
        public bool AbrirArquivosNaOrigem
        {
            get
            {
                return (AbrirArquivosNaOrigemConfig.Valor_intc == "SIM");
            }
            set
            {
                AbrirArquivosNaOrigemConfig.Valor_intc = value ? "SIM" : "NÃO";
            }
        }
        public bool UsaCompactarArquivos
        {
            get
            {
                return (UsaCompactarArquivosConfig.Valor_intc == "SIM");
            }
            set
            {
                UsaCompactarArquivosConfig.Valor_intc = value ? "SIM" : "NÃO";
            }
        }
        public bool UsaUsuarioLocalSalvarAnexos
        {
            get
            {
                return (UsaUsuarioLocalSalvarAnexosConfig.Valor_intc == "SIM");
            }
            set
            {
                UsaUsuarioLocalSalvarAnexosConfig.Valor_intc = value ? "SIM" : "NÃO";
            }
        }
        public bool MostrarPastasSemPermissao
        {
            get
            {
                return (MostrarPastasSemPermissaoConfig.Valor_intc == "SIM");
            }
            set
            {
                MostrarPastasSemPermissaoConfig.Valor_intc = value ? "SIM" : "NÃO";
            }
        }
        public bool DesativarVisaoAnexo
        {
            get
            {
                return (DesativarVisaoAnexoConfig.Valor_intc == "SIM");
            }
            set
            {
                DesativarVisaoAnexoConfig.Valor_intc = value ? "SIM" : "NÃO";
            }
        }

        #endregion

        #region Métodos

        /// <summary>
        /// Loads the general settings first and then the local rows for the given integration code.
        /// The result reflects only the success of the local lookup.
        /// </summary>
        public override bool ConsultarConfiguracao(int codigo)
        {
            this.ConsultarConfiguracaoConfigGerais();
            return ConsultarConfiguracaoConfiguracoesLocal(codigo);
        }

        private bool ConsultarConfiguracaoConfiguracoesLocal(int codigo)
        {
            // These values are reset before the lookup so that a failed lookup leaves defaults in
            // place. The setters write into the objects currently held: for example, IntegracaoId
            // = 0 sets IntegracaoConfig.Num_int to 0, which later makes GravarConfiguracao insert
            // a new header.
            IntegracaoId = 0;
            OcultarCaminhoAnexos = false;
            AbrirArquivosNaOrigem = false;
            TamanhoMaximoUpload = 0;
            UsaCategoriaUpload = false;
            UsaCompactarArquivos = false;
            DesativarVisaoAnexo = false;

            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IGestaoAnexosService service = uow.NewService<IGestaoAnexosService>();

                IIntegracao integracao = service.ConsultarIntegracao(codigo);

                // A missing row and a row with id 0 are both treated as not found, and the reset
                // values stay in place.
                if (integracao == null || integracao.Num_int == 0)
                {
                    return false;
                }
                else
                {
                    // From here the stored header replaces the one built by the constructor, so
                    // IntegracaoId becomes the stored id and a later save updates that header
                    // instead of inserting one.
                    IntegracaoConfig = integracao;

                    IEnumerable<IIntegracaoConfig> confis = service.ConsultarConfiguracaoConfig(integracao);

                    // Each returned row replaces the matching config object. A key that is not
                    // returned keeps the object already held, an unrecognised key is ignored, and
                    // if two rows share a key the later one in the sequence wins.
                    foreach (var config in confis)
                    {
                        switch (config.Configuracao_intc)
                        {
                            case KEY_OcultarCaminhoAnexos:
                                OcultarCaminhoAnexosConfig = config;

                                break;
                            case KEY_AbrirArquivosNaOrigem:
                                AbrirArquivosNaOrigemConfig = config;

                                break;
                            // The upload size-limit row is picked up by the same loop;
                            // TamanhoMaximoUpload was reset above together with the flags.
                            case KEY_TamanhoMaximoUpload:
                                TamanhoMaximoUploadConfig = config;

                                break;
                            case KEY_UsaCategoriaUpload:
                                UsaCategoriaUploadConfig = config;

                                break;
                            case KEY_UsaCompactarArquivos:
                                UsaCompactarArquivosConfig = config;

                                break;
                            case KEY_AmarmazenamentoPadrao:
                                AmarmazenamentoPadraoConfig = config;

                                break;
                            case KEY_UsaUsuarioLocalSalvarAnexos:
                                UsaUsuarioLocalSalvarAnexosConfig = config;

                                break;
                            case KEY_MostrarPastasSemPermissao:
                                MostrarPastasSemPermissaoConfig = config;

                                break;
                            case KEY_DesativarVisaoAnexo:
                                DesativarVisaoAnexoConfig = config;

                                break;
                        }

                    }

                    return true;
                }
            }
        }

        /// <summary>
        /// Returns false without touching storage when the current user lacks edit permission on
        /// GEARQUIVOS. Otherwise it writes the header and every setting inside one unit of work and
        /// returns true after Commit.
        /// </summary>
        public override bool GravarConfiguracao()
        {
            if(!UAUPermissao.ValidarPermissaoSemAlerta("GEARQUIVOS", PermissaoAcesso.Editar))
            {
                return false;
            }

            // capturar todas as propriedades para gravar.
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IGestaoAnexosService service = uow.NewService<IGestaoAnexosService>();
                
                // Commit is issued only at the end, so an exception thrown by any service call
                // below skips it and propagates to the caller.
                uow.Begin();

                // A stored header is rewritten only when its description differs from
                // TAG_descricaoDefault, and the change user and date are stamped at that point;
                // otherwise the header is left as it is.
                if (IntegracaoId > 0)
                {
                    if(IntegracaoConfig.Descr_int != TAG_descricaoDefault)
                    {
                        IntegracaoConfig.Descr_int = TAG_descricaoDefault;
                        IntegracaoConfig.UsrAlt_int = ContextoSeguranca.UsuarioUAU;
                        IntegracaoConfig.DataAlt_int = DateTime.Now.Date;

                        service.AlterarConfiguracao(IntegracaoConfig);
                    }
                }
                else if (IntegracaoId == 0)
                {
                    // A header with id 0 is new, so the creation user and today's date (date part
                    // only) are stamped before insertion. A negative id matches neither branch,
                    // and in that case the header is not written.
                    IntegracaoConfig.UsrCad_int = ContextoSeguranca.UsuarioUAU;
                    IntegracaoConfig.DataCad_int = DateTime.Now.Date;

                    // The header is inserted before the config rows, which are later passed
                    // together with this same header object.
                    service.InserirConfiguracao(IntegracaoConfig);
                }

                // Every config is sorted by its own id: above 0 means it was loaded or saved
                // before and goes to update, while 0 or less goes to insert. For example, after a
                // fresh constructor the eight objects it built all go to insert; after a
                // successful load, only keys that had stored rows go to update.
                List<IIntegracaoConfig> insert = new List<IIntegracaoConfig>();
                List<IIntegracaoConfig> update = new List<IIntegracaoConfig>();

                // Config
                if (UsaCategoriaUploadConfig.Num_intc > 0)
                {
                    update.Add(UsaCategoriaUploadConfig);
                }
                else
                {
                    insert.Add(UsaCategoriaUploadConfig);
                }

                if (UsaCompactarArquivosConfig.Num_intc > 0)
                {
                    update.Add(UsaCompactarArquivosConfig);
                }
                else
                {
                    insert.Add(UsaCompactarArquivosConfig);
                }

                // The upload size limit follows the same insert/update rule, so it is saved
                // together with the local flags.
                if (TamanhoMaximoUploadConfig.Num_intc > 0)
                {
                    update.Add(TamanhoMaximoUploadConfig);
                }
                else
                {
                    insert.Add(TamanhoMaximoUploadConfig);
                }

                // ConfigLocal

                if (OcultarCaminhoAnexosConfig.Num_intc > 0)
                {
                    update.Add(OcultarCaminhoAnexosConfig);
                }
                else
                {
                    insert.Add(OcultarCaminhoAnexosConfig);
                }

                if (AbrirArquivosNaOrigemConfig.Num_intc > 0)
                {
                    update.Add(AbrirArquivosNaOrigemConfig);
                }
                else
                {
                    insert.Add(AbrirArquivosNaOrigemConfig);
                }

                if (UsaUsuarioLocalSalvarAnexosConfig.Num_intc > 0)
                {
                    update.Add(UsaUsuarioLocalSalvarAnexosConfig);
                }
                else
                {
                    insert.Add(UsaUsuarioLocalSalvarAnexosConfig);
                }

                if (MostrarPastasSemPermissaoConfig.Num_intc > 0)
                {
                    update.Add(MostrarPastasSemPermissaoConfig);
                }
                else
                {
                    insert.Add(MostrarPastasSemPermissaoConfig);
                }

                if (DesativarVisaoAnexoConfig.Num_intc > 0)
                {
                    update.Add(DesativarVisaoAnexoConfig);
                }
                else
                {
                    insert.Add(DesativarVisaoAnexoConfig);
                }

                if (AmarmazenamentoPadraoConfig.Num_intc > 0)
                {
                    update.Add(AmarmazenamentoPadraoConfig);
                }
                else
                {
                    insert.Add(AmarmazenamentoPadraoConfig);
                }


                // armazenamento padrão.

                if (ModificarArmazenamentoPadrao(AmarmazenamentoPadraoConfig, out IIntegracaoConfig[] config, out IIntegracao cloud))
                {
                    // When ModificarArmazenamentoPadrao reports a change, it can hand back another
                    // integration header and its configs. That header is updated if it has an id,
                    // inserted if it does not, and skipped if it is null.
                    if (cloud != null && cloud.Num_int > 0)
                    {
                        service.AlterarConfiguracao(cloud);
                    }
                    else if (cloud != null)
                    {
                        service.InserirConfiguracao(cloud);
                    }

                    // Returned configs are split by the same id rule and appended after this
                    // integration's own rows. Because Num_intc < 1 is the exact complement of > 0
                    // for integers, each config lands in exactly one list; all of them are then
                    // written through the calls below along with this integration's header.
                    if (config != null && config.Length > 0)
                    {
                        // selecionar todos os updates
                        update.AddRange((from x in config where x.Num_intc > 0 select x).ToArray());
                        // selecionar todos os inserts
                        insert.AddRange((from x in config where x.Num_intc < 1 select x).ToArray());
                    }
                }

                // Inserts run before updates, and each call is skipped when its list is empty.
                if (insert.Count > 0)
                    service.InserirConfiguracaoConfig(IntegracaoConfig, insert.ToArray());

                if (update.Count > 0)
                    service.AlterarConfiguracaoConfig(IntegracaoConfig, update.ToArray());
                // Commit is reached only when every call above has returned normally.
                uow.Commit();
            }

            return true;
        }

        #region Métodos de arquivos

        /// <summary>
        /// Writes the bytes to CaminhoCompleto, replacing an existing file that is not locked.
        /// Exceptions are caught and turned into text; when anything goes wrong, the method returns
        /// false with one combined message in MensagensPendencias.
        /// </summary>
        public override bool SalvarArquivo(IDTOArquivoVinculado arquivo)
        {
            StringBuilder mensagesPendenciasLocal = new StringBuilder();
            arquivo.MensagensPendencias = new string[] { };

            // With OcultarCaminhoAnexos on, messages show a fixed marker followed only by the file
            // name: for example, a file at Base\Obras\a.pdf appears as the marker plus a.pdf.
            string caminhoParaMensagem = OcultarCaminhoAnexos
                                             ? string.Concat(@"*** CAMINHO MARCADO PARA SER OCULTO ***\", Path.GetFileName(arquivo.CaminhoCompleto))
                                             : arquivo.CaminhoCompleto;
            try
            {
                string dir = Path.GetDirectoryName(arquivo.CaminhoCompleto);

                // A locked existing file is reported and not deleted. An unlocked one is deleted,
                // so the write below creates it anew.
                if(File.Exists(arquivo.CaminhoCompleto) && IOHelpers.IsFileLocked(arquivo.CaminhoCompleto))
                {
                    mensagesPendenciasLocal.AppendLine($"Não é possível salvar o arquivo em \"{caminhoParaMensagem}\". Já existe o arquivo e está bloqueado por outro processo.");
                }
                else if(File.Exists(arquivo.CaminhoCompleto))
                {
                    File.Delete(arquivo.CaminhoCompleto);
                }

                // Missing folders, intermediate ones included, are created before the
                // write-permission check, because that check runs against the directory.
                if (!Directory.Exists(Path.GetDirectoryName(arquivo.CaminhoCompleto)))
                {
                    Directory.CreateDirectory(dir);
                }

                // When the directory is not writable for the current user, nothing is written and
                // a permission message is recorded.
                if (IOHelpers.IsFileWriter(dir))
                {
                    File.WriteAllBytes(arquivo.CaminhoCompleto, arquivo.ConteudoArquivo);
                }
                else
                {
                    mensagesPendenciasLocal.AppendLine($"Não foi possível salvar o arquivo no caminho {caminhoParaMensagem}, porque o usuário \"{SecurityHelpers.CurrencyUserAd}\" não possui permissão para salvar nesse caminho.");
                }
            }
            catch(Exception ex)
            {
                mensagesPendenciasLocal.AppendLine($"Não foi possível salvar o arquivo \"{caminhoParaMensagem}\"." + "\n" + ex.Message);
            }
            finally
            {
                // This check runs on every path, including after a caught exception. If the file
                // is absent at the end, one more message is added, so a failed write usually
                // produces two messages. A locked file still exists, so this check adds nothing in
                // that case.
                if(!File.Exists(arquivo.CaminhoCompleto))
                {
                    mensagesPendenciasLocal.AppendLine($"Não foi possível salvar o arquivo no caminho {caminhoParaMensagem}, verifique se o arquivo está correto ou se existe permissão para o usuário \"{SecurityHelpers.CurrencyUserAd}\" na pasta.");
                }
            }

            // Success depends only on whether any message was collected, not on which step ran.
            if(mensagesPendenciasLocal.Length > 0)
            {
                arquivo.MensagensPendencias = new string[] { mensagesPendenciasLocal.ToString() };

                return false;
            }

            return true;
        }

        /// <summary>
        /// Deletes the file if it is present, and a missing file counts as success. Messages go
        /// only to mensagemPendencia; arquivo.MensagensPendencias is cleared and stays empty.
        /// </summary>
        public override bool ExcluirArquivo(IArquivoBase arquivo, out string mensagemPendencia)
        {
            StringBuilder mensagensLocal = new StringBuilder();
            mensagemPendencia = string.Empty;
            arquivo.MensagensPendencias = new string[] { };

            string caminhoParaMensagem = OcultarCaminhoAnexos
                                             ? string.Concat(@"*** CAMINHO MARCADO PARA SER OCULTO ***\", Path.GetFileName(arquivo.CaminhoCompleto))
                                             : arquivo.CaminhoCompleto;

            try
            {
                // A locked file is not deleted and the method returns false. The finally block
                // still runs after this return and copies the lock message into mensagemPendencia.
                if(File.Exists(arquivo.CaminhoCompleto) && IOHelpers.IsFileLocked(arquivo.CaminhoCompleto))
                {
                    mensagensLocal.AppendLine($"O arquivo \"{caminhoParaMensagem}\" está bloqueado por outro processo e não é possível excluir.");

                    return false;
                }
                else if(File.Exists(arquivo.CaminhoCompleto))
                {
                    File.Delete(arquivo.CaminhoCompleto);
                }

                return true;
            }
            catch(Exception ex)
            {
                mensagensLocal.AppendLine($"Não foi possível excluir o arquivo \"{caminhoParaMensagem}\"." + "\n" + ex.Message);

                return false;
            }
            finally
            {
                // When nothing was recorded, mensagemPendencia keeps the empty string assigned
                // above, which is the case for every true return.
                if(mensagensLocal.Length > 0)
                {
                    mensagemPendencia = mensagensLocal.ToString();
                }
            }
        }

        /// <summary>
        /// Lists folders below LocalRedeSalvarAnexos, accepting either a path relative to it or one
        /// that already begins with it. Throws InvalidProgramException with guidance text when the
        /// search fails.
        /// </summary>
        public override IArquivoIO[] ObterListaPastas(string localPesquisa, bool buscarTodasSubPastas)
        {
            if (string.IsNullOrEmpty(localPesquisa))
            {
                localPesquisa = string.Empty;
            }
            // Normalises the input to a relative path and rejoins it to the base. For example,
            // with base Base the input Base\Obras becomes \Obras, then Obras, then Base\Obras, and
            // the input Obras gives the same result. Null or empty input becomes the base itself.
            if (localPesquisa.StartsWith(LocalRedeSalvarAnexos))
            {
                localPesquisa = localPesquisa.Substring(LocalRedeSalvarAnexos.Length);
            }
            if (localPesquisa.StartsWith(Path.DirectorySeparatorChar.ToString()))
            {
                localPesquisa = localPesquisa.Substring(1);
            }
            
            localPesquisa = Path.Combine(LocalRedeSalvarAnexos, localPesquisa);

            string[] folders = null;
            Exception exBusca = null;
            // Decided once, before the search: whether the disk access runs under the registered
            // network user.
            bool temUsuarioRede = usuarioRede.ExisteUsuarioCadastrado();

            if (BuscarTodasPastasArquivos(localPesquisa, temUsuarioRede, TipoArquivoIO.Pasta, buscarTodasSubPastas, out folders, out exBusca))
            {
                ConcurrentBag<IArquivoIO> lista = new ConcurrentBag<IArquivoIO>();

                // Items are built in parallel into a ConcurrentBag, so the order of the returned
                // array does not follow the order of folders.
                Parallel.ForEach(folders, path =>
                {
                    DTOArquivoIO arquivo = new DTOArquivoIO();

                    arquivo.CaminhoCompleto = path;

                    // Nome is the path relative to the search root: Base\Obras\Fotos gives \Fotos
                    // and then Fotos, and with subfolder search Base\Obras\Fotos\A gives Fotos\A.
                    // This relies on every returned path starting with localPesquisa.
                    string nome = path.Substring(localPesquisa.Length);
                    arquivo.Nome = nome.StartsWith("\\") ? nome.Substring(1) : nome;
                    arquivo.Existe = true;
                    // Access is checked per folder only when UsaUsuarioLocalSalvarAnexos is on;
                    // otherwise every folder is reported as accessible.
                    arquivo.UsuarioPermissaoAcesso = UsaUsuarioLocalSalvarAnexos ? arquivo.CaminhoCompleto.IsFolderRead() : true;
                    arquivo.Parente = path.DirectoryParent();
                    arquivo.Tipo = TipoArquivoIO.Pasta;
                    // With MostrarPastasSemPermissao on, every folder is visible; otherwise
                    // visibility follows the folder read check.
                    arquivo.ItemVisivel = MostrarPastasSemPermissao ? true : arquivo.CaminhoCompleto.IsFolderRead();

                    lista.Add(arquivo);
                });

                return lista.ToArray();
            }
            else
            {
                // The thrown message hides the whole path when OcultarCaminhoAnexos is on, and it
                // appends the search exception's text when one was returned.
                string path = OcultarCaminhoAnexos ? "*** CAMINHO MARCADO PARA SER OCULTO ***" : localPesquisa;
                throw new InvalidProgramException($"Não foi possível realizar a busca das pastas em \"{path}\".\nOs seguintes procedimentos podem ser realizados:" +
                    $"\n- Verifique as permissões do usuário \"{SecurityHelpers.CurrencyUserAd}\" nas pastas do caminho acima." +
                    $"\n- Se você não tiver um usuário de rede cadastrado, cadastre um usuário de rede com as permissões necessária para acessar o caminho acima, acessando o menu do UAU em: Utilitários > configuração de integração > Usuário de rede." +
                    $"\n- Se você já tem um usuário de rede cadastrado, verifique as permissões desse usuário no caminho acima." +
                    (exBusca != null ? $"\n- Detalhes adicionais: {exBusca.Message}" : string.Empty));
            }
        }

        /// <summary>
        /// Uses the same normalisation, search and error handling as ObterListaPastas, but lists
        /// files. Access is always reported as true, and visibility follows the file read check
        /// unless MostrarPastasSemPermissao is on.
        /// </summary>
        public override IArquivoIO[] ObterListaArquivos(string localPesquisa, bool buscarTodasSubPastas)
        {
            if(localPesquisa.StartsWith(LocalRedeSalvarAnexos))
            {
                localPesquisa = localPesquisa.Substring(LocalRedeSalvarAnexos.Length);
            }
            if(localPesquisa.StartsWith(Path.DirectorySeparatorChar.ToString()))
            {
                localPesquisa = localPesquisa.Substring(1);
            }

            localPesquisa = Path.Combine(LocalRedeSalvarAnexos, localPesquisa);

            string[] folders = null;
            Exception exBusca = null;
            bool temUsuarioRede = usuarioRede.ExisteUsuarioCadastrado();

            if(BuscarTodasPastasArquivos(localPesquisa, temUsuarioRede, TipoArquivoIO.Arquivo, buscarTodasSubPastas, out folders, out exBusca))
            {
                ConcurrentBag<IArquivoIO> lista = new ConcurrentBag<IArquivoIO>();

                Parallel.ForEach(folders, path =>
                {
                    DTOArquivoIO arquivo = new DTOArquivoIO();

                    arquivo.CaminhoCompleto = path;

                    string nome = path.Substring(localPesquisa.Length);
                    arquivo.Nome = nome.StartsWith("\\") ? nome.Substring(1) : nome;
                    arquivo.Existe = true;
                    arquivo.UsuarioPermissaoAcesso = true;
                    arquivo.Parente = path.DirectoryParent();
                    arquivo.Tipo = TipoArquivoIO.Arquivo;
                    arquivo.ItemVisivel = MostrarPastasSemPermissao ? true : arquivo.CaminhoCompleto.IsFileRead();

                    lista.Add(arquivo);
                });

                return lista.ToArray();
            }
            else
            {
                string path = OcultarCaminhoAnexos ? "*** CAMINHO MARCADO PARA SER OCULTO ***" : localPesquisa;
                throw new InvalidProgramException($"Não foi possível realizar a busca das pastas em \"{path}\".\nOs seguintes procedimentos podem ser realizados:" +
                    $"\n- Verifique as permissões do usuário \"{SecurityHelpers.CurrencyUserAd}\" nas pastas do caminho acima." +
                    $"\n- Se você não tiver um usuário de rede cadastrado, cadastre um usuário de rede com as permissões necessária para acessar o caminho acima, acessando o menu do UAU em: Utilitários > configuração de integração > Usuário de rede." +
                    $"\n- Se você já tem um usuário de rede cadastrado, verifique as permissões desse usuário no caminho acima." +
                    (exBusca != null ? $"\n- Detalhes adicionais: {exBusca.Message}" : string.Empty));
            }
        }

        /// <summary>
        /// Prepares a linked-file DTO. For an existing record it rebuilds the path, extension and
        /// name from the folder and Caminho_arq, then checks that the file exists; a new file keeps
        /// its path. In both cases size, the download flag and the messages are reset, and no
        /// content is loaded here.
        /// </summary>
        public override void ConfigurarArquivo(IDTOArquivoVinculado arquivo, bool novoArquivo)
        {
            arquivo.PastaRede = LocalRedeSalvarAnexos;

            if (!novoArquivo)
            {
                arquivo.CaminhoCompleto = PathCombineCaminho_arq(arquivo.PastaRede, arquivo.Caminho_arq);
                arquivo.Extensao = Path.GetExtension(arquivo.CaminhoCompleto);
                arquivo.Nome = Path.GetFileName(arquivo.CaminhoCompleto);
                arquivo.RenomearArquivo = false;
            }

            arquivo.Tamanho = 0;
            arquivo.ArquivoFazerDownload = false;
            arquivo.MensagensPendencias = new string[] { };

            Exception exception = null;
            List<string> mensagesPendenciasLocal = new List<string>();

            // Existence is checked only for existing records; for a new file, Existe keeps
            // whatever value it already had.
            if (!novoArquivo)
            {
                arquivo.Existe = ValidarArquivoExiste(arquivo, out exception);
            }

            // An exception during the check adds an access message. The same check also returns
            // false, so the not-found message below is added as well.
            if (exception != null)
            {
                mensagesPendenciasLocal.Add($"O arquivo não está acessível para o usuário \"{SecurityHelpers.CurrencyUserAd}\".");
                mensagesPendenciasLocal.Add(exception.Message);
            }

            if (!novoArquivo && !arquivo.Existe)
            {
                mensagesPendenciasLocal.Add("O arquivo não foi encontrado no caminho informado. Isso acontece quando a estrutura de pastas de rede é modificada ou o arquivo é excluído de forma manual. Entre em contato com o responsável da infraestrutura da empresa.");
            }

            // A new file is always marked as accessible; an existing one only when it was found.
            arquivo.UsuarioPermissaoAcesso = novoArquivo || arquivo.Existe;

            if (mensagesPendenciasLocal.Count > 0)
            {
                // Without masking, the header shows the path with its root removed: for example,
                // C:\Base\a.pdf becomes Base\a.pdf.
                string nomePath = OcultarCaminhoAnexos
                                             ? string.Concat(@"*** CAMINHO MARCADO PARA SER OCULTO ***\", Path.GetFileName(arquivo.CaminhoCompleto))
                                             : arquivo.CaminhoCompleto.Replace(Path.GetPathRoot(arquivo.CaminhoCompleto), "").ToString();

                // The file header line is placed ahead of the collected messages.
                mensagesPendenciasLocal.Insert(0, $"Informações do arquivo [ {nomePath} ]");


                arquivo.MensagensPendencias = mensagesPendenciasLocal.ToArray();
            }
        }
        /// <summary>
        /// Created on the first CarregarArquivo call that needs it and reused by this instance
        /// afterwards.
        /// </summary>
        private IUAUFileInfo ServicoArquivos { get; set; }
        /// <summary>
        /// Loads the content of a DTO whose Existe was set beforehand, for example by
        /// ConfigurarArquivo. It reads the bytes only when Existe is true, runs
        /// ExecutarDesCompactacaoArquivos on them and sets Tamanho from the resulting content.
        /// </summary>
        public override void CarregarArquivo(IDTOArquivoVinculado arquivo)
        {
            string c = OcultarCaminhoAnexos ? string.Concat(@"*** CAMINHO MARCADO PARA SER OCULTO ***\", Path.GetFileName(arquivo.CaminhoCompleto)) : arquivo.CaminhoCompleto;
            List<string> mensagesPendenciasLocal = new List<string>();

            try
            {
                if (arquivo.Existe)
                {
                    byte[] data = null;
                    Exception e = null;

                    if(ServicoArquivos == null)
                    {
                        ServicoArquivos = FabricaServicos.CriarInstanciaObjeto<IUAUFileInfo>();
                    }

                    // A failed load that returns no exception adds no message and leaves
                    // ConteudoArquivo and Tamanho as they were.
                    if (ServicoArquivos.LoadFile(arquivo.CaminhoCompleto, out data, out e))
                    {
                        arquivo.ConteudoArquivo = data;

                        ExecutarDesCompactacaoArquivos(arquivo);

                        // Tamanho is taken after ExecutarDesCompactacaoArquivos, so it is the
                        // length of the processed content rather than of the bytes read.
                        arquivo.Tamanho = arquivo.ConteudoArquivo.Length;
                    }
                    else
                    {
                        if (e != null)
                        {
                            arquivo.ConteudoArquivo = null;
                            arquivo.Tamanho = 0;
                            mensagesPendenciasLocal.Add($"Não foi possível fazer a leitura do arquivo \"{c}\". O Usuário que fez a operação é \"{SecurityHelpers.CurrencyUserAd}\".");
                            mensagesPendenciasLocal.Add(e.Message);
                        }
                    }
                }
                else
                {
                    arquivo.Tamanho = 0;
                    arquivo.ConteudoArquivo = null;
                    mensagesPendenciasLocal.Add($"O arquivo \"{c}\" não existe.");
                }

                // The finally block overwrites this array with one joined string, so the header
                // set here ends up as the first line of that string.
                if (mensagesPendenciasLocal.Count > 0)
                {
                    mensagesPendenciasLocal.Insert(0, $"Informações do arquivo [ {c} ]");
                    arquivo.MensagensPendencias = mensagesPendenciasLocal.ToArray();
                }
            }
            catch (Exception ex)
            {
                // A caught exception adds its message without the header line, and ConteudoArquivo
                // and Tamanho keep whatever the failed step had set.
                mensagesPendenciasLocal.Add($"Não foi possível abrir o arquivo \"{c}\".\n" + ex.Message);
            }
            finally
            {
                // Runs on every path and collapses all messages into a single element joined with
                // Environment.NewLine. When there are no messages, this method leaves
                // MensagensPendencias untouched.
                if (mensagesPendenciasLocal.Count > 0)
                {
                    arquivo.MensagensPendencias = new string[] { string.Join(Environment.NewLine, mensagesPendenciasLocal) };
                }
            }
        }

        #endregion

        #region Privados

        /// <summary>
        /// Turns any exception from the existence check into a false result plus the exception,
        /// which ConfigurarArquivo then reports as an access message.
        /// </summary>
        private bool ValidarArquivoExiste(IArquivoBase item, out Exception e)
        {
            try
            {
                e = null;
                return File.Exists(item.CaminhoCompleto);
            }
            catch(Exception ex)
            {
                e = ex;
                return false;
            }
        }

        /// <summary>
        /// Fills folders with directory or file paths under pathInicio, searching subfolders when
        /// todas is true. It returns the listing helper's result, and the helper's error comes back
        /// through exBusca.
        /// </summary>
        private bool BuscarTodasPastasArquivos(string pathInicio, bool temUsuarioRede, TipoArquivoIO tipoBusca, bool todas, out string[] folders, out Exception exBusca)
        {
            bool ok = false;

            DirectoryInfo di = new DirectoryInfo(pathInicio);
            if (temUsuarioRede)
            {
                // With a registered network user, the listing runs inside the scope returned by
                // AmbienteUsuarioExterno, which is disposed when the block exits. Apart from that
                // scope, both branches perform the same listing.
                using (usuarioRede.AmbienteUsuarioExterno())
                {
                    if (tipoBusca == TipoArquivoIO.Pasta)
                    {
                        ok = di.TryDirectoriesList(out folders, out exBusca, todas);
                    }
                    else
                    {
                        ok = di.TryFilesList(out folders, out exBusca, todas);
                    }
                }
            }
            else
            {
                if (tipoBusca == TipoArquivoIO.Pasta)
                {
                    ok = di.TryDirectoriesList(out folders, out exBusca, todas);
                }
                else
                {
                    ok = di.TryFilesList(out folders, out exBusca, todas);
                }
            }

            return ok;
        }
        #endregion

        #endregion
    }
}
