/*
 * Holds the shared part of storage integration settings. Each concrete storage supplies its own
 * loading, saving, listing and deletion, while this base keeps the network save folder and maximum
 * upload size settings, decides which storage integration becomes the default, and prepares linked
 * files before saving. A new instance builds unsaved default setting objects, which
 * ConsultarConfiguracaoConfigGerais can replace with the stored ones. Before a new file is saved,
 * PersonalizarArquivoPelaConfiguracao gzip-compresses it when flagged, applies the per-thread grid
 * naming settings and picks a free file name; ExecutarDesCompactacaoArquivos reverses the
 * compression.
 */
namespace Talledex.UAU.GestaoArmazenamentos.Configuracoes
{
    using Anexos;
    using Amazon.S3.Transfer;
    using Dal.Contracts;
    using Dal.Contracts.Services;
    using Dal.Interfaces.Dto;
    using Dal.Interfaces.Entity;
    using GerenciadorArquivos.ZipFiles;
    using Helpers;
    using Talledex.UAU.Helpers.Extensoes;
    using Injector.Clientes;
    using Interfaces.Anexos;
    using Interfaces.Configuracoes;
    using Repositorios;
    using Repositorio;
    using System;
    using System.IO;
    using System.Linq;
    internal abstract class ConfiguracoesBase : IConfiguracoesBase
    {
        public const string KEY_WCaminhoFoto = "WCaminhoFoto";
        public const string KEY_AmarmazenamentoPadrao = "Padrao";
        public const string KEY_IsRenomearArquivo = "RenomearArquivo";
        public const string CONFIGGERAL_Item = "ConfGeral";
        public const string KEY_TamanhoMaximoUpload = "TamanhoMaximoUpload";

        /// <summary>
        /// One grid settings object per thread, shared by every instance on that thread; it is
        /// created lazily by configuracoesGrid, so no locking is needed.
        /// </summary>
        [ThreadStatic]
        private static ConfiguracoesGridAnexos valueConfiguracoesGrid;

        public abstract int IntegracaoId { get; set; }
        public abstract bool IsAtivo { get; set; }
        public abstract string IntegracaoNome { get; internal set; }
        public abstract string IntegracaoDescricao { get; internal set; }
        public abstract bool ArmazenamentoPadrao { get; set; }

        #region Configuração Base 
        public abstract bool ConsultarConfiguracao(int codigo);
        public abstract void ConfigurarArquivo(IDTOArquivoVinculado arquivo, bool novoArquivo);
        public abstract void CarregarArquivo(IDTOArquivoVinculado arquivo);
        public abstract bool GravarConfiguracao();
        public abstract bool SalvarArquivo(IDTOArquivoVinculado arquivo);
        public abstract IArquivoIO[] ObterListaPastas(string localPesquisa, bool buscarTodasSubPastas);
        public abstract IArquivoIO[] ObterListaArquivos(string localPesquisa, bool buscarTodasSubPastas);
        public abstract bool ExcluirArquivo(IArquivoBase arquivo, out string mensagemPendencia);

        /// <summary>
        /// Disposes and clears the thread's shared grid settings, so disposing one instance also
        /// discards them for other instances on the same thread; the next read of configuracoesGrid
        /// creates a fresh object.
        /// </summary>
        public virtual void Dispose()
        {
            if (valueConfiguracoesGrid != null)
            {
                valueConfiguracoesGrid.Dispose();
            }

            valueConfiguracoesGrid = null;
        }
        #endregion

        #region Membros
        protected ConfiguracoesGridAnexos configuracoesGrid
        {
            get {
                if (valueConfiguracoesGrid == null)
                {
                    valueConfiguracoesGrid = new ConfiguracoesGridAnexos();
                }

                return valueConfiguracoesGrid;
            }
        }

        /// <summary>
        /// The unit of work is only needed to create an empty integration setting through the
        /// service, and it is disposed before the constructor returns.
        /// </summary>
        public ConfiguracoesBase()
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var gestaoAnexosService = uow.NewService<IGestaoAnexosService>();

                this.LocalRedeSalvarAnexosConfig = new ConfigGeraisInfo();
                this.LocalRedeSalvarAnexosConfig.Configuracao_cfg = KEY_WCaminhoFoto;
                this.LocalRedeSalvarAnexosConfig.Item_cfg = CONFIGGERAL_Item;
                // Stays empty, and so does LocalRedeSalvarAnexos, until
                // ConsultarConfiguracaoConfigGerais finds a stored value.
                this.LocalRedeSalvarAnexosConfig.Valor_cfg = string.Empty;

                this.TamanhoMaximoUploadConfig = gestaoAnexosService.CreateNewIntegracaoConfig();
                this.TamanhoMaximoUploadConfig.Configuracao_intc = KEY_TamanhoMaximoUpload;
                this.TamanhoMaximoUploadConfig.Ativo_intc = true;
                this.TamanhoMaximoUploadConfig.NumInt_intc = 0;
                this.TamanhoMaximoUploadConfig.Num_intc = 0;
            }
        }

        protected ConfigGeraisInfo LocalRedeSalvarAnexosConfig { get; set; }
        protected IIntegracaoConfig TamanhoMaximoUploadConfig { get; set; }

        public byte OrigemIntegracao { get; internal set; }

        /// <summary>
        /// Local na Rede para Salvar os Anexos da Loja
        /// </summary>
        public virtual string LocalRedeSalvarAnexos
        {
            get {
                return this.LocalRedeSalvarAnexosConfig.Valor_cfg;
            }
            set {
                this.LocalRedeSalvarAnexosConfig.Valor_cfg = value;
            }
        }

        /// <summary>
        /// obter o TamanhoMaximoUpload, da web
        /// </summary>
        public virtual int TamanhoMaximoUpload
        {
            get {
                // An empty or null stored value reads as 0; a non-numeric or out-of-range value
                // makes Convert.ToInt32 throw instead.
                if (!string.IsNullOrEmpty(this.TamanhoMaximoUploadConfig.Valor_intc))
                {
                    return Convert.ToInt32(this.TamanhoMaximoUploadConfig.Valor_intc);
                }
                
                // ou retornar 0
                return 0;
            }
            set {
                this.TamanhoMaximoUploadConfig.Valor_intc = value.ToString();
            }
        }

        /// <summary>
        /// Local na Rede Temporária para Download de Visualização de Arquivo
        /// </summary>
        public virtual string LocalRedeArquivosTemporarios
        {
            get
            {
                // Not stored: it is recomputed on every read.
                return IOHelpers.FolderTempUserAd();
            }
        }
        
        /// <summary>
        /// Works out which "Padrao" settings must change when the default flag of one storage
        /// integration is set or cleared. It returns true with the settings to update in
        /// configsAjustar and the integration that becomes default, reactivated, in
        /// novoIntegPadrao; false means nothing needs to change, or no default could be chosen.
        /// </summary>
        protected bool ModificarArmazenamentoPadrao(IIntegracaoConfig configuracaoPadraoAtual, out IIntegracaoConfig[] configsAjustar, out IIntegracao novoIntegPadrao)
        {
            configsAjustar = new IIntegracaoConfig[0];
            novoIntegPadrao = null;
            bool integracaoLocalPadrao = true;
            // Only integrations known to the factory as storages take part, so their "Padrao"
            // settings are the only ones compared and adjusted.
            var nomesIntegracoesArmazenamentos = ConfiguracoesFactory
                .ObtemListaIntegracoesArmazenamentos()
                .Select(x => x.Nome_int)
                .ToArray();

            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var gestaoAnexosService = uow.NewService<IGestaoAnexosService>();
                var integsArmaz = gestaoAnexosService.ConsultarIntegracoes(nomesIntegracoesArmazenamentos);
                var integrLocal = integsArmaz
                    .Where(x => x.Nome_int == Dal.Contracts.Services.IntegracaoTipos.GetNome_int().AnexoLocal)
                    .FirstOrDefault();

                var allConfigs = gestaoAnexosService.ConsultarConfiguracaoConfig(
                        integsArmaz.Select(x => x.Num_int).ToArray(), 
                        new string[] { ConfiguracoesBase.KEY_AmarmazenamentoPadrao }
                ).ToArray();
                
                if (allConfigs == null) { allConfigs = new IIntegracaoConfig[0]; }

                // The stored copy of the setting being changed, matched by setting id; it is null
                // when no stored setting has that id.
                var allConfigsMesmaInteg = allConfigs
                        .Where(x => x.Num_intc == configuracaoPadraoAtual.Num_intc)
                        .FirstOrDefault();

                // Same value as stored: the out parameters become null, unlike the later false
                // returns, where configsAjustar stays an empty array.
                if (configuracaoPadraoAtual.Valor_intc == allConfigsMesmaInteg?.Valor_intc) {
                    configsAjustar = null;
                    novoIntegPadrao = null;
                    return false; } // não foi modificado nenhum proximo passo ir embora

                // Past the early return the value is known to differ from the stored one, so in
                // both branches this ends up true exactly when the new value is "0", that is, when
                // the default flag is being cleared.
                if (configuracaoPadraoAtual.Num_intc > 0) {
                    // se for uma das novas integrações armazenamentos não criar essa regra de local padrao
                    integracaoLocalPadrao = configuracaoPadraoAtual.Valor_intc != allConfigsMesmaInteg?.Valor_intc && configuracaoPadraoAtual.Valor_intc == "0";
                }
                else {
                    // se for a local e for p/ ser desabilitado então habilitar local para ser o padrão
                    integracaoLocalPadrao = configuracaoPadraoAtual.Valor_intc == "0";
                }

                IIntegracaoConfig configIntegLocalAtual = null;
                if (integrLocal != null)
                {
                    configIntegLocalAtual = allConfigs
                        .Where(x => x.NumInt_intc == integrLocal.Num_int)
                        .FirstOrDefault();
                }

                var confsComoPadrao = new System.Collections.Generic.List<IIntegracaoConfig>();

                // validar se a modificaoção do Local
                if (integrLocal != null && configIntegLocalAtual != null && configuracaoPadraoAtual.NumInt_intc != integrLocal.Num_int && integracaoLocalPadrao)
                {
                    // Default cleared on a non-local integration: the local integration and its
                    // stored setting are reactivated and marked "1", and that setting is the only
                    // one returned for adjusting.
                    integrLocal.Ativo_int = true;
                    configIntegLocalAtual.Ativo_intc = true;
                    configIntegLocalAtual.Valor_intc = "1";

                    novoIntegPadrao = integrLocal;
                    confsComoPadrao.Add(configIntegLocalAtual);
                    configsAjustar = confsComoPadrao.ToArray();

                    return true;
                }

                // validar se a modificaoção do Local
                if (integrLocal != null && configuracaoPadraoAtual.NumInt_intc == integrLocal.Num_int && integracaoLocalPadrao)
                {
                    // Default cleared on the local integration itself: candidates are the other
                    // integrations' settings not already "1".
                    var configsIntegNaoLocal = allConfigs
                        .Where(x => x.NumInt_intc != integrLocal.Num_int && x.Valor_intc != "1")
                        .ToArray();

                    // Only when every setting except one is a candidate, so no other integration
                    // is default yet. Example: local "1", S3 "0", other "0" gives 2 candidates = 3
                    // - 1, so the first candidate becomes "1". If another integration is already
                    // "1", the counts differ and the method ends with false.
                    if (configsIntegNaoLocal != null && configsIntegNaoLocal.Length > 0 && allConfigs.Length - 1 == configsIntegNaoLocal.Length)
                    {
                        // local alterada para o Padrao
                        // entao modifica qual outra integracao será a Padrao

                        var novaIntegSelecionada = configsIntegNaoLocal[0];
                        // The first candidate is taken by array order as returned by the query; no
                        // other ranking is applied.
                        novaIntegSelecionada.Ativo_intc = true;
                        novaIntegSelecionada.Valor_intc = "1";
                        confsComoPadrao.Add(novaIntegSelecionada);

                        novoIntegPadrao = integsArmaz
                            .Where(x => x.Num_int == novaIntegSelecionada.NumInt_intc)
                            .FirstOrDefault();
                        if (novoIntegPadrao != null) { novoIntegPadrao.Ativo_int = true; }

                        configsAjustar = confsComoPadrao.ToArray();
                        return novoIntegPadrao != null; // se nullo dara erro desfaz o processamento
                    }
                }

                // Default being set: every other storage setting is switched to "0" in place by
                // the Select, which ToArray runs at once. The setting being saved is not part of
                // configsAjustar.
                if (!integracaoLocalPadrao)
                {
                    // a integração selecionada como Local Padrao
                    // remover o Padrao das outras
                    configsAjustar = allConfigs
                        .Where(x => x.Num_intc != configuracaoPadraoAtual.Num_intc)
                        .Select(x => { x.Valor_intc = "0"; return x; })
                        .ToArray();

                    // The integration that owns the saved setting becomes the new default and is
                    // reactivated if it was off.
                    novoIntegPadrao = integsArmaz
                        .Where(x => x.Num_int == configuracaoPadraoAtual.NumInt_intc)
                        .FirstOrDefault();

                    // habilitar a Integução caso esteja desabilitada
                    if (novoIntegPadrao != null) { novoIntegPadrao.Ativo_int = true; }

                    return novoIntegPadrao != null; // se nullo dara erro desfaz o processamento
                }
            }

            // Reached when the default is cleared and none of the cases above could pick a
            // replacement.
            return false; // ação em que não possa determinar o Padrao como atribuido
        }

        /// <summary>
        /// Personalizar o nome do arquivo de acordo com algumas definições em arquivo de configuração
        /// </summary>
        /// <param name="arquivo"></param>
        /// <param name="qtdRegistrosSelecionadosGrid"></param>
        public virtual void PersonalizarArquivoPelaConfiguracao(IDTOArquivoVinculado arquivo, int qtdRegistrosSelecionadosGrid, bool novoVinculo = false)
        {
            // A file that already has a stored record is left untouched: no compression and no
            // renaming.
            if (arquivo.Num_arq > 0)
            {
                return;
            }

            // Compression runs first, so the names built below already carry the ".gz" suffix.
            ExecutarCompactacaoArquivos(arquivo);     
            
            var configGrid = default(IDTOArquivoVinculadoConfigGrpDesc);
            // Naming rules and the free-name search apply only when grid settings exist for the
            // file's identifier.
            if (this.configuracoesGrid.BuscarArquivoVinculadoConfigInfo(arquivo.Identificador_arq, ref configGrid))
            {
                this.configuracoesGrid.MontarNomeCaminhoConfiguracao(arquivo, ref configGrid, qtdRegistrosSelecionadosGrid);
                this.configuracoesGrid.MontarNomeArquivoConfiguracao(arquivo, ref configGrid, qtdRegistrosSelecionadosGrid);
                
                int soUnaEnvioCount = 1;
                var curentCaminhoCompleto = arquivo.CaminhoCompleto;

                var caminhoArq = Path.GetDirectoryName(arquivo.CaminhoCompleto);

                string fileName = string.Empty;
                string extencao = String.Empty;
                // For a compressed file the name and extension come from the path without its
                // final ".gz", so the counter goes before the original extension.
                if (arquivo.Compactado_arq) {
                    var fileFinal = arquivo.CaminhoCompleto.EndsWithReplace(".gz".Length, "");

                    fileName = Path.GetFileName(fileFinal);
                    extencao = Path.GetExtension(fileFinal);
                }
                else {
                    fileName = Path.GetFileName(arquivo.CaminhoCompleto);
                    extencao = Path.GetExtension(arquivo.CaminhoCompleto);
                }

                var semExtencao = Path.GetFileNameWithoutExtension(fileName);
                // Example: "report.pdf.gz" gives semExtencao "report" and novaExtensao ".pdf.gz",
                // so the candidates tried are "report(1).pdf.gz", "report(2).pdf.gz" and so on, in
                // the same folder.
                var novaExtensao = extencao + (arquivo.Compactado_arq ? ".gz" : string.Empty);
                while (this.VerificaSeArquivoExiste(curentCaminhoCompleto))
                {
                    // With no file key or with OpcaoArquivo_avc set, and when the grid selection
                    // is not exactly one record and this is not a new link, the search stops. The
                    // current name is then kept even though a file already exists there.
                    if ((string.IsNullOrEmpty(configGrid.ChaveArquivo_avc) || configGrid.OpcaoArquivo_avc) && (qtdRegistrosSelecionadosGrid != 1 && !novoVinculo))
                    {
                        break;
                    }

                    fileName = $"{semExtencao}({soUnaEnvioCount}){novaExtensao}";
                    curentCaminhoCompleto = Path.Combine(caminhoArq, fileName);
                    soUnaEnvioCount++;
                }

                // Only the file name is replaced in Caminho_arq; its own folder part is kept.
                if (curentCaminhoCompleto != arquivo.CaminhoCompleto)
                {
                    fileName = Path.GetFileName(curentCaminhoCompleto);
                    arquivo.CaminhoCompleto = curentCaminhoCompleto;
    
                    var caminho_arq = Path.GetDirectoryName(arquivo.Caminho_arq);
                    arquivo.Caminho_arq = Path.Combine(caminho_arq, fileName);
                }
            }
        }

        /// <summary>
        /// Checks the local file system; overridable so each storage can test existence its own
        /// way.
        /// </summary>
        protected virtual bool VerificaSeArquivoExiste(string fullName)
        {
            return File.Exists(fullName);
        }

        protected void ConsultarConfiguracaoConfigGerais()
        {
            var repositorio = new ConfigGeraisRepository();

            var configHostCarregada = repositorio.ConsultarConfigGerais(LocalRedeSalvarAnexosConfig.Item_cfg, LocalRedeSalvarAnexosConfig.Configuracao_cfg);
            // When no stored setting is found, the default object from the constructor stays, with
            // an empty folder value.
            if (configHostCarregada != null)
            {
                LocalRedeSalvarAnexosConfig = configHostCarregada;
            }
        }

        protected string PathCombineCaminho_arq(string parte1, string parte2)
        {
            // Leading backslashes are removed because Path.Combine drops parte1 when parte2 is
            // rooted. Example: ("base", "\\x.pdf") gives "base\\x.pdf". A null parte2 throws here.
            while (parte2.StartsWith("\\"))
            {
                parte2 = parte2.Substring(1, parte2.Length - 1);
            }

            // With no first part the result is rooted at a single backslash: ("",
            // "\\\\docs\\a.pdf") gives "\\docs\\a.pdf".
            if (string.IsNullOrEmpty(parte1))
            {
                return "\\" + parte2;
            }
            else
            {
                return Path.Combine(parte1, parte2);
            }
        }
        
        protected void ExecutarCompactacaoArquivos(IDTOArquivoVinculado arquivo)
        {
            if (!arquivo.Compactado_arq)
            {
                return;
            }

            // The content and the full path are replaced by the compressed bytes and the
            // compressed file name.
            var arquivoCompactado = FabricaServicos
                                .CriarInstanciaObjeto<IUAUCompressZipFiles>()
                                .GzCompressFile(arquivo.ConteudoArquivo, arquivo.CaminhoCompleto, ModoCompactacao.Basic);

            arquivo.ConteudoArquivo = arquivoCompactado.CompressedFileBytes;
            arquivo.CaminhoCompleto = arquivoCompactado.CompressedFileName;
            // Path.GetExtension keeps only the last extension of the compressed name, so
            // Caminho_arq gains a single suffix such as ".gz".
            arquivo.Caminho_arq = arquivo.Caminho_arq + Path.GetExtension(arquivoCompactado.CompressedFileName);
        }

        /// <summary>
        /// Reverses ExecutarCompactacaoArquivos: the content and full path become the unzipped
        /// ones.
        /// </summary>
        protected void ExecutarDesCompactacaoArquivos(IDTOArquivoVinculado arquivo)
        {
            if (!arquivo.Compactado_arq)
            {
                return;
            }

            var arquivoDescompactado = FabricaServicos
                                .CriarInstanciaObjeto<IUAUCompressZipFiles>()
                                .GzDesCompressFile(arquivo.ConteudoArquivo, arquivo.CaminhoCompleto);

            arquivo.ConteudoArquivo = arquivoDescompactado.UnzippedFileBytes;
            arquivo.CaminhoCompleto = arquivoDescompactado.UnzippedFileName;
            // Trims three characters, the length of ".gz", from the end of Caminho_arq, undoing
            // the suffix added when compressing.
            arquivo.Caminho_arq = arquivo.Caminho_arq.EndsWithReplace(".gz".Length, "");
        }
        #endregion
    }
}
