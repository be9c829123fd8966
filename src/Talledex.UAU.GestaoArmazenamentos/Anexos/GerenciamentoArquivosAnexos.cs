using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.GestaoArmazenamentos.Helpers;
using Talledex.UAU.GestaoArmazenamentos.Interfaces.Anexos;
using Talledex.UAU.GestaoArmazenamentos.Interfaces.Configuracoes;
using Talledex.UAU.GestaoArmazenamentos.Repositorios;
using Talledex.UAU.Helpers.Execucao;
using Talledex.UAU.Helpers.Extensoes;
using Talledex.UAU.Helpers.Sistema;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Repositorio;
using Talledex.UAU.Seguranca.Impersonate;
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Threading.Tasks;

namespace Talledex.UAU.GestaoArmazenamentos.Anexos
{
    /// <summary>
    /// Classe para manipular os anexos no UAU, abstrai a integração de armazenamentos disponíveis no sistema, 
    /// fornece os métodos para obter conteúdos de uma configuração de integração de armazenamento, arquivos vínculados entre outros.
    /// </summary>
    internal class GerenciamentoArquivosAnexos : IGerenciamentoArquivosAnexos, IDisposable
    {

        #region Values

        /// <summary>
        /// Cache of integration configurations keyed by Origem_arq. It is a per-instance field,
        /// unlike the fields below. Access goes through a lock in IntegracaoOrigem, so each origin
        /// is built at most once per instance.
        /// </summary>
        private ConcurrentDictionary<byte, IConfiguracoesBase> valueIntegracaoConsultada;

        /// <summary>
        /// The [ThreadStatic] fields below are per thread, not per instance. Every thread,
        /// including those used by Parallel.ForEach, lazily creates its own copy through the
        /// properties. Dispose only clears the copies belonging to the calling thread.
        /// </summary>
        [ThreadStatic]
        private static IArquivoVinculadoRepository valueRepositorioArquivoVinculado;

        /// <summary>
        /// Per-thread network user used to impersonate the account configured for the storage
        /// folders.
        /// </summary>
        [ThreadStatic]
        private static IImpersonateUser valueUsuarioRede;

        [ThreadStatic]
        private static ConfiguracoesGridAnexos valueConfiguracoesGrid;

        [ThreadStatic]
        private static IAnexoChaveVinculoRepository valueRepositorioAnexoChaveVinculo;
        /// <summary>
        /// Permission program checked by ValidarPermissoes.
        /// </summary>
        private const string PROGRAMA_PERMISSAO = "FIVINCARQUIVO";

        #endregion



        #region Construtor

        public GerenciamentoArquivosAnexos()
        {
            // Only the constructing thread's user is reset. Other threads keep theirs until they
            // call Dispose.
            if (valueUsuarioRede != null)
            {
                valueUsuarioRede.Dispose();
            }
            valueUsuarioRede = null;

            // Cria um dicionario para ser ultilizado quando implementado integrações que possam ser usadas simultaneamente.
            valueIntegracaoConsultada = new ConcurrentDictionary<byte, IConfiguracoesBase>();
        }
        #endregion

        #region Métodos Publicos


        #region IDisposable
        /// <summary>
        /// Libera os recursos utilizados pela classe.
        /// </summary>
        public void Dispose()
        {

            // Libera o objeto de repositório do arquivo vinculado.
            if (valueRepositorioArquivoVinculado != null)
            {
                valueRepositorioArquivoVinculado = null;
            }

            // Libera o objeto de usuário de rede.
            if (valueUsuarioRede != null)
            {
                valueUsuarioRede.Dispose();
                valueUsuarioRede = null;
            }

            // Libera o objeto de configurações da grid.
            if (valueConfiguracoesGrid != null)
            {
                valueConfiguracoesGrid.Dispose();
                valueConfiguracoesGrid = null;
            }

            // Libera o objeto de repositório do anexo chave vinculo.
            if (valueRepositorioAnexoChaveVinculo != null)
            {
                valueRepositorioAnexoChaveVinculo = null;
            }

            // Limpa o cache das integrações consultadas e dispõe os recursos utilizados.
            if (valueIntegracaoConsultada != null)
            {
                // Only origins returned by the factory list are disposed. A cached entry whose
                // origin is not in that list is not disposed here.
                foreach (IDTOIntegracaoArmazenamento i in ConfiguracoesFactory.ObtemListaIntegracoesArmazenamentos())
                {
                    if (valueIntegracaoConsultada.ContainsKey(i.Origem_arq))
                    {
                        valueIntegracaoConsultada[i.Origem_arq].Dispose();
                        valueIntegracaoConsultada[i.Origem_arq] = null;
                    }
                }

                valueIntegracaoConsultada = null;
            }

            // Dispose nulls the cache, so any later method that reaches IntegracaoOrigem will fail
            // to lock on it. The instance must not be reused after Dispose.
            GC.SuppressFinalize(this);
            GC.Collect();
        }
        #endregion

        #region Metodos Privados
        /// <summary>
        /// Cria a instância da configuração de integração de armazenamento
        /// caso a config. ainda não esteja na memória.
        /// </summary>
        private IConfiguracoesBase IntegracaoOrigem(byte origem)
        {
            // Lock plus GetOrAdd keeps two threads from both creating a configuration for the same
            // origin. Inside the lock, GetOrAdd is only reached when the key is absent.
            lock (valueIntegracaoConsultada)
            {
                if (valueIntegracaoConsultada.ContainsKey(origem))
                {
                    return valueIntegracaoConsultada[origem];
                }

                // The factory call is evaluated before GetOrAdd runs, which is why the ContainsKey
                // check above is needed to avoid building a configuration that would then be
                // discarded.
                return valueIntegracaoConsultada.GetOrAdd(origem, ConfiguracoesFactory.CreateConfiguracaoBasePorOrigemConsultada(origem));
            }
        }

        #endregion

        /// <summary>
        /// Repositorio de vinculo dos identificadores de anexos do UAU com a integração do armazenamento.
        /// </summary>
        private IAnexoChaveVinculoRepository repositorioAnexoChaveVinculo
        {
            get
            {
                if (valueRepositorioAnexoChaveVinculo == null)
                {
                    valueRepositorioAnexoChaveVinculo = FabricaServicos.CriarInstanciaObjeto<IAnexoChaveVinculoRepository>();
                }

                return valueRepositorioAnexoChaveVinculo;
            }
        }

        /// <summary>
        /// Propriedade que retorna um objeto preenchido com as configurações de uso dos anexos da grid.
        /// </summary>
        private ConfiguracoesGridAnexos configuracoesGrid
        {
            get
            {
                if (valueConfiguracoesGrid == null)
                {
                    valueConfiguracoesGrid = new ConfiguracoesGridAnexos();
                }

                return valueConfiguracoesGrid;
            }
        }

        /// <summary>
        /// Propriedade que retorna o usuário de rede cadastrado para gerenciar os arquivos vinculados.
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




        private IArquivoVinculadoRepository repositorioArquivoVinculado
        {
            get
            {
                if (valueRepositorioArquivoVinculado == null)
                {
                    valueRepositorioArquivoVinculado = FabricaServicos.CriarInstanciaObjeto<IArquivoVinculadoRepository>();

                }

                return valueRepositorioArquivoVinculado;
            }
        }



        /// <summary>
        /// Método usado para montar o objeto DTO de configurações de uso dos anexos para a grid.
        /// </summary>
        /// <returns>Retorna um objeto preenchido com os dados do anexo em uso.</returns>
        public IDTOConfiguracaoUsoBaseAnexos ObterConfiguracoesUsoAnexos()
        {
            IConfiguracoesLocal configLocal = null;
            IConfiguracoesBase configPadrao = ConsultarIntegracaoAtiva(out configLocal);

            // When the active integration is the local one, every value comes from the local
            // configuration. Otherwise the storage locations and id come from the default
            // integration, while the usage options (category, hidden path, size limit,
            // compression, open at origin) still come from the local configuration.
            if (configPadrao.IntegracaoNome == configLocal.IntegracaoNome)
            {
                // TamanhoMaximoUpload is configured in megabytes and converted to bytes here. For
                // example, 10 becomes 10 * 1024 * 1024 = 10485760. Zero or a negative value yields
                // 0, which later means no limit.
                return new DTOConfiguracaoUsoBaseAnexos(configLocal.IntegracaoId, configLocal.LocalRedeSalvarAnexos, configLocal.LocalRedeArquivosTemporarios, configLocal.UsaCategoriaUpload,
                                                    configLocal.OcultarCaminhoAnexos, configLocal.TamanhoMaximoUpload > 0 ? configLocal.TamanhoMaximoUpload * 1024 * 1024 : 0, 
                                                    configLocal.UsaCompactarArquivos, configLocal.AbrirArquivosNaOrigem);
            }
            else
            {
                // The storage locations come from the default integration; the usage options still
                // come from the local configuration.
                return new DTOConfiguracaoUsoBaseAnexos(configPadrao.IntegracaoId, configPadrao.LocalRedeSalvarAnexos, configPadrao.LocalRedeArquivosTemporarios, configLocal.UsaCategoriaUpload,
                                                    configLocal.OcultarCaminhoAnexos, configLocal.TamanhoMaximoUpload > 0 ? configLocal.TamanhoMaximoUpload * 1024 * 1024 : 0, 
                                                    configLocal.UsaCompactarArquivos, configLocal.AbrirArquivosNaOrigem);
            }
        }

        /// <summary>
        /// Lists the files linked to a record key. The DTOs are built inside the network user's
        /// context when one is registered, so the storage lookups done while building them run with
        /// that account's rights.
        /// </summary>
        public T[] MontarArquivosVinculadoPorChave<T>(IDTOAnexo chaveAnexo) where T : class, IDTOArquivoVinculado
        {
            T[] retorno = null;


            UAUPrompt.SetMessageProgress("Buscando arquivos vinculados.", 10, 0);
            string identificador = RegrasAnexos.GetValorIdentificador(chaveAnexo.ConstArquivo, chaveAnexo.ChArquivo);
            // A missing company is looked up as company 0.
            int empresa = chaveAnexo.EmpresaAnexo.GetValueOrDefault(0);
            ArquivoVinculadoInfo[] info = this.repositorioArquivoVinculado.ConsultarArquivosPorChave(identificador, empresa);

            UAUPrompt.SetMessageProgress("Consultando as configurações dos arquivos", 20);
            string[] camposTag = null;
            Dictionary<string, string> camposDicionario = null;
            bool limparEspacosPasta = false;
            bool limparEspacosNome = false;
            char separadorNome = StringHelpers.CharEmpty;
            bool existeConsulta = this.configuracoesGrid.ConsultarTagsChaveAnexo(chaveAnexo.ConstArquivo, chaveAnexo.ChArquivo, chaveAnexo.DicionarioDados,
                                                                         out camposTag, out camposDicionario, out limparEspacosPasta, out limparEspacosNome, out separadorNome);

            if (this.usuarioRede.ExisteUsuarioCadastrado())
            {
                using (this.usuarioRede.AmbienteUsuarioExterno())
                {
                    retorno = this.MontarDTOArquivosAnexos<T>(info, camposTag, camposDicionario, limparEspacosPasta, limparEspacosNome, existeConsulta, separadorNome);
                }
            }
            else
            {
                retorno = this.MontarDTOArquivosAnexos<T>(info, camposTag, camposDicionario, limparEspacosPasta, limparEspacosNome, existeConsulta, separadorNome);
            }

            return retorno;
        }

        /// <summary>
        /// Same as the key lookup, but selects the linked files by their stored path instead of by
        /// identifier.
        /// </summary>
        public T[] MontarArquivosVinculadoPorCaminho<T>(IDTOAnexo chaveAnexo, string strCaminho_arq) where T : class, IDTOArquivoVinculado
        {
            T[] retorno = null;


            UAUPrompt.SetMessageProgress("Buscando arquivos vinculados.", 10, 0);
            string caminho = strCaminho_arq;
            int empresa = chaveAnexo.EmpresaAnexo.GetValueOrDefault(0);
            ArquivoVinculadoInfo[] info = this.repositorioArquivoVinculado.ConsultarArquivosPorCaminho(caminho, empresa);

            UAUPrompt.SetMessageProgress("Consultando as configurações dos arquivos", 20);
            string[] camposTag = null;
            Dictionary<string, string> camposDicionario = null;
            bool limparEspacosPasta = false;
            bool limparEspacosNome = false;
            char separadorNome = StringHelpers.CharEmpty;
            bool existeConsulta = this.configuracoesGrid.ConsultarTagsChaveAnexo(chaveAnexo.ConstArquivo, chaveAnexo.ChArquivo, chaveAnexo.DicionarioDados,
                                                                           out camposTag, out camposDicionario, out limparEspacosPasta, out limparEspacosNome, out separadorNome);
            if (this.usuarioRede.ExisteUsuarioCadastrado())
            {
                using (this.usuarioRede.AmbienteUsuarioExterno())
                {
                    retorno = this.MontarDTOArquivosAnexos<T>(info, camposTag, camposDicionario, limparEspacosPasta, limparEspacosNome, existeConsulta, separadorNome);
                }
            }
            else
            {
                retorno = this.MontarDTOArquivosAnexos<T>(info, camposTag, camposDicionario, limparEspacosPasta, limparEspacosNome, existeConsulta, separadorNome);
            }

            return retorno;
        }

        /// <summary>
        /// Retorna todas as pastas contidas no caminho informado.
        /// </summary>
        /// <param name="caminhoInicial">Caminho onde se deseja pesquisar as pastas.</param>
        /// <param name="todasPastas">Define se o método deve retornar todas as pastas ou somente as do primeiro nivel.</param>
        /// <param name="origem">Define a origem dos arquivos. Parâmetro opcional, para uso único quando necessário.</param>
        /// <returns>Retorna o resultado da operação.</returns>
        public IResultValue<IArquivoIO[]> ListaPastas(bool todasPastas, string caminhoInicial, byte origem = 99)
        {
            IConfiguracoesBase configPadrao = null;
            IConfiguracoesLocal configLocal = null;

            // A null starting path is normalised to empty before being passed to the integration.
            if (string.IsNullOrEmpty(caminhoInicial))
            {
                caminhoInicial = string.Empty;
            }

            if (origem == 99)
            {
                configPadrao = ConsultarIntegracaoAtiva(out configLocal);
            }
            else
            {
                configPadrao = IntegracaoOrigem(origem);
                configLocal = null;
            }


            IResultCreate<IArquivoIO[]> retorno = ResultValueEx.NewResultValue<IArquivoIO[]>();
            try
            {
                IArquivoIO[] listaPastas = configPadrao.ObterListaPastas(caminhoInicial, todasPastas);

                // A null list from the integration is reported as a failure with an unknown cause.
                // An empty array still counts as success.
                if (listaPastas != null)
                {
                    retorno.Status = StatusReturn.Sucesso;
                    retorno.AddResultValid(listaPastas);
                }
                else
                {
                    string caminho = string.Empty;
                    if ((configLocal != null) && (configLocal.OcultarCaminhoAnexos))
                    {
                        // The configured path is hidden from the user when OcultarCaminhoAnexos is
                        // on.
                        caminho = "*** LOCAL DE REDE CONFIGURADO PARA NÃO SER EXIBIDO ***";
                    }
                    else
                    {
                        caminho = caminhoInicial;
                    }

                    retorno.Status = StatusReturn.Falha;
                    retorno.AddMessage("Ocorreu uma falha ao tentar carregar as pastas em \"" + caminho + "\". Erro desconhecido.", StatusPendencia.Alta);
                }
            }
            catch (Exception ex)
            {
                retorno.Status = StatusReturn.Erro;
                retorno.AddError(ex);
            }

            return retorno;
        }

        /// <summary>
        /// Retorna uma lista com todos os arquivos contidos no caminho informado.
        /// </summary>
        /// <param name="todasPastas">Define se o método deve retornar todos os arquivos ou somente os do primeiro nivel.</param>
        /// <param name="caminhoInicial">Caminho onde se deseja pesquisar os arquivos.</param>
        /// <param name="origem">Define a origem dos arquivos. Parâmetro opcional, para uso único quando necessário.</param>
        /// <returns>Retorna o resultado da operação.</returns>
        public IResultValue<IArquivoIO[]> ListaArquivos(bool todasPastas, string caminhoInicial, byte origem = 99)
        {
            IConfiguracoesBase configPadrao = null;
            IConfiguracoesLocal configLocal = null;

            if (origem == 99)
            {
                configPadrao = ConsultarIntegracaoAtiva(out configLocal);
            }
            else
            {
                configPadrao = IntegracaoOrigem(origem);
                configLocal = null;
            }

            IResultCreate<IArquivoIO[]> retorno = ResultValueEx.NewResultValue<IArquivoIO[]>();
            try
            {
                IArquivoIO[] arquivos = configPadrao.ObterListaArquivos(caminhoInicial, todasPastas);

                // A null result is a failure and an empty array is success, matching ListaPastas.
                if (arquivos != null)
                {
                    retorno.Status = StatusReturn.Sucesso;
                    retorno.AddResultValid(arquivos);
                }
                else
                {
                    string caminho = string.Empty;
                    if ((configLocal != null) && (configLocal.OcultarCaminhoAnexos))
                    {
                        caminho = "*** LOCAL DE REDE CONFIGURADO PARA NÃO SER EXIBIDO ***";
                    }
                    else
                    {
                        caminho = caminhoInicial;
                    }

                    retorno.Status = StatusReturn.Falha;
                    retorno.AddMessage("Ocorreu uma falha ao tentar carregar os arquivos em \"" + caminho + "\". Erro desconhecido.", StatusPendencia.Alta);
                }
            }
            catch (Exception ex)
            {
                retorno.Status = StatusReturn.Erro;
                retorno.AddError(ex);
            }

            return retorno;
        }
        /// <summary>
        /// Retorna as configurações de uso do anexo do identificador informado.
        /// </summary>
        /// <param name="identificador">Identificador do anexo.</param>
        /// <typeparam name="TArquivo">Informa o tipo de arquivo que será retornado como resultados da consulta</typeparam>
        /// <typeparam name="TConfig">Informa o tipo de configuração que será retornado como resultados da consulta</typeparam>
        /// <param name="empresa">Numero da empresa do registro.</param>
        /// <param name="dadosDiconario">Dicionario com os dados complementares usados na interpolação da sintaxe</param>
        /// <returns>Retorna um objeto com as configurações do anexo.</returns>
        public TConfig ConsultarConfiguracaoUsoAnexo<TArquivo, TConfig>(string identificador, int? empresa, Dictionary<string, object> dadosDiconario)
            where TArquivo : class, IDTOArquivoVinculado
            where TConfig : class, IDTOConfiguracaoSelecionarArquivos
        {
            try
            {
                TConfig config;
                // With no identifier there is no record to query. The options come from the
                // definition looked up with an empty identifier, and there are no key values.
                if (string.IsNullOrEmpty(identificador))
                {
                    config = Activator.CreateInstance<TConfig>();

                    IArquivoVinculadoDefinicao arquivoDefinicao = this.configuracoesGrid.ConsultarConfiguracaoDefinicao(string.Empty);
                    config.DadosChave_acv = new Dictionary<string, string>();
                    config.ExisteConsulta = false;
                    config.LimparEspacosNome = arquivoDefinicao.RemoverEspacoArquivo_avd;
                    config.LimparEspacosPasta = arquivoDefinicao.RemoverEspacoPasta_avd;
                    config.SeparadorNomes = arquivoDefinicao.SeparadorArquivo_adv;
                    config.ArquivoNomeUsoVazio = false;
                    config.ArquivoPastaUsoVazio = false;
                    config.ArquivoNomeUsoVazio = false;
                    config.ArquivoPastaUsoVazio = false;

                    return config;
                }

                string constGeral = RegrasAnexos.GetValorConstante(identificador);
                string chGeral = RegrasAnexos.GetValorChave(identificador, false);


                // The template file is created only to resolve the key values and name options for
                // this identifier, using the active integration (origin 99).
                TArquivo arquivo = this.CriarNovoArquivoVinculado<TArquivo>(constGeral, chGeral, empresa, dadosDiconario, 99);

                config = Activator.CreateInstance<TConfig>();

                config.DadosChave_acv = arquivo.DadosChave_acv;
                config.ExisteConsulta = arquivo.ExisteConsulta;
                config.LimparEspacosNome = arquivo.LimparEspacosNome;
                config.LimparEspacosPasta = arquivo.LimparEspacosPasta;
                config.SeparadorNomes = arquivo.SeparadorNomes;
                config.ArquivoNomeUsoVazio = false;
                config.ArquivoPastaUsoVazio = false;


                IDTOArquivoVinculadoConfigGrpDesc configDTO = null;

                if (this.configuracoesGrid.BuscarArquivoVinculadoConfigInfo(identificador, ref configDTO))
                {
                    config.ChaveNomePasta = this.configuracoesGrid.RetornaChavesCaminhoConfiguracao(identificador, config.DadosChave_acv, configDTO);
                    config.ChaveNomeArquivo = this.configuracoesGrid.RetornaChavesNomeConfiguracao(identificador, config.DadosChave_acv, configDTO);

                    // ArquivoPastaUsoVazio flags that at least one key used in the folder name has
                    // a blank value, so the folder part would come out empty. Keys absent from the
                    // dictionary are not flagged.
                    foreach (string nomeChave in config.ChaveNomePasta)
                    {
                        if (config.DadosChave_acv.ContainsKey(nomeChave))
                        {
                            if (string.IsNullOrEmpty(config.DadosChave_acv[nomeChave].ToString()) || string.IsNullOrWhiteSpace(config.DadosChave_acv[nomeChave].ToString()))
                            {
                                config.ArquivoPastaUsoVazio = true;
                                break;
                            }
                        }
                    }

                    // Same check for the keys that make up the file name.
                    foreach (string nomeChave in config.ChaveNomeArquivo)
                    {
                        if (config.DadosChave_acv.ContainsKey(nomeChave))
                        {
                            if (string.IsNullOrEmpty(config.DadosChave_acv[nomeChave].ToString()) || string.IsNullOrWhiteSpace(config.DadosChave_acv[nomeChave].ToString()))
                            {
                                config.ArquivoNomeUsoVazio = true;
                                break;
                            }
                        }
                    }
                }

                return config;
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Exclui o arquivo informado.
        /// </summary>
        /// <param name="arquivo">Arquivo a ser excluido.</param>
        /// <param name="ExcluirArquivo">Exclui o arquivo em disco juntamente com o vinculo quando <value>True</value>,
        /// quando <value>False</value> exclui o vinculo do arquivo.</param>
        public IResultValue<bool> ExcluirArquivoVinculado(ref IDTOArquivoVinculado arquivo, bool ExcluirArquivo)
        {
            // The name is taken from CaminhoCompleto before anything runs, so progress and error
            // messages can still name the file after a failure.
            string nomeArquivo = Path.GetFileName(arquivo.CaminhoCompleto);
            IResultCreate<bool> retorno = ResultValueEx.NewResultValue<bool>();
            arquivo.MensagensPendencias = new string[0];

            //Registra um número para cada operação de exclusão completada com sucesso.
            //Esses números serão usado no final do processo para tratar a mensagem e verificar
            //quais operações falharam durante o processo de exclusão. Será usado multiplo de 2.
            int ver = 1;

            try
            {
                UAUPrompt.SetMessageProgress("Verificando o registro do arquivo \"" + nomeArquivo + "\" para iniciar a exclusão.", 5, 0);

                // Records without a number (Num_arq below 1) were never persisted, so nothing is
                // unlinked and the counter stays at 1. That lands in the default failure branch.
                ver = arquivo.Num_arq >= 1 ? ver * 2 : ver;

                if (ver > 1)
                {
                    UAUPrompt.SetMessageProgress("Excluído o vinculo do arquivo \"" + nomeArquivo + "\" e registrando os comentários e/ou histórico do processo.", 50, 0);
                    ver = this.repositorioArquivoVinculado.ExcluirVinculo(arquivo) ? ver * 2 : ver;

                    // The file itself is only touched after the link has been removed, which means
                    // the counter has reached 4.
                    if (ver > 3)
                    {
                        if (ExcluirArquivo)
                        {
                            //Remover o arquivo em disco.
                            UAUPrompt.SetMessageProgress("Excluído o arquivo \"" + nomeArquivo + "\".", 80, 0);
                            if (this.usuarioRede.ExisteUsuarioCadastrado())
                            {
                                using (this.usuarioRede.AmbienteUsuarioExterno())
                                {
                                    // The delete runs under the network user when one is
                                    // registered, because the storage folder may only be writable
                                    // by that account.
                                    ver = !this.ExecutarExcluirArquivoVinculado(ref arquivo) ? ver : ver * 2;
                                }
                            }
                            else
                            {
                                ver = !this.ExecutarExcluirArquivoVinculado(ref arquivo) ? ver : ver * 2;
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                if (retorno == null)
                {
                    retorno = ResultValueEx.NewResultValue<bool>();
                }

                retorno.AddError(ex);
                retorno.AddResultValid(false);
                retorno.Status = StatusReturn.Erro;
            }
            finally
            {
                
                if (retorno == null)
                {
                    retorno = ResultValueEx.NewResultValue<bool>();
                }

                // A full delete succeeds only at 8. When only the link is being removed, 4 already
                // counts as success, which the branches below reflect.
                if ((ver != 8) && (ExcluirArquivo == true))
                {
                    UAUPrompt.SetMessageProgress("Não foi possível excluir o arquivo \"" + nomeArquivo + "\" em disco ou na nuvem.", 95, 0);
                    if (arquivo.MensagensPendencias == null || arquivo.MensagensPendencias.Length == 0)
                    {
                        arquivo.MensagensPendencias = new string[] { "Não foi possível excluir o arquivo \"" + nomeArquivo + "\" em disco ou na nuvem. O sistema não retornou o motivo do problema." };
                    }
                }
                else if ((ver == 8) && (ExcluirArquivo == true))
                {
                    UAUPrompt.SetMessageProgress("O arquivo \"" + nomeArquivo + "\" foi excluído com sucesso.", 99, 5);
                }
                else if ((ver > 3) && (ExcluirArquivo == false))
                {
                    UAUPrompt.SetMessageProgress("O arquivo \"" + nomeArquivo + "\" foi desvinculado com sucesso.", 99, 5);
                }

                //Verifica resultado da operação e trata os resultados do retorno.
                switch (ver)
                {
                    //Vinculo excluido com sucesso, mas não conseguiu excluir o arquivo.
                    case 4:

                        //Verifica se existiram mensagens de alerta na marcação automática.
                        //Salva em uma variável local para ser retornada mais tarde para o programa fazer o tratamento de apresentação para o usuário.
                        if (ExcluirArquivo)
                        {
                            string[] avisos = arquivo.MensagensPendencias == null ? new string[0] : arquivo.MensagensPendencias;
                            // The message list is cleared before the restore call so that only
                            // problems raised by the restore itself remain afterwards.
                            arquivo.MensagensPendencias = new string[0];
                            if (ExcluirArquivo && !this.repositorioArquivoVinculado.GravarVinculoArquivo(arquivo))
                            {
                                ApplicationException ex = new ApplicationException("Ocorreu uma falha catastrófica. Foi removido o vinculo do arquivo \"" + arquivo.Nome + "\" mas o sistema não conseguiu excluir o arquivo e o vinculo não foi restaurado.\nEntre em contato com o suporte do sistema.");
                                retorno.AddError(ex);
                                retorno.AddResultValid(false);
                                retorno.Status = StatusReturn.Erro;
                            }
                            else
                            {
                                arquivo.MensagensPendencias = avisos;
                                retorno.AddResultValid(false);
                                retorno.Status = StatusReturn.Falha;
                            }
                        }
                        else
                        {
                            // With ExcluirArquivo false, reaching 4 is the complete operation:
                            // only the link was meant to go.
                            retorno.AddResultValid(true);
                        }


                        break;
                    case 8:
                        retorno.AddResultValid(true);
                        break;
                    default:
                        foreach (string msg in arquivo.MensagensPendencias)
                        {
                            retorno.AddMessage(msg, StatusPendencia.Alta);
                        }


                        retorno.Status = StatusReturn.Falha;
                        retorno.AddResultValid(false);
                        break;
                }
            }

            return retorno;
        }

        /// <summary>
        /// Implementa a logica da exclusão de arquivos conforme configurações preenchidas.
        /// </summary>
        /// <param name="arquivo">Arquivo vinculado</param>
        /// <returns>Retorna <value>True</value> quando executado com sucesso, ou <value>False</value> quando apresentado erro.<returns>
        private bool ExecutarExcluirArquivoVinculado(ref IDTOArquivoVinculado arquivo)
        {
            string caminhoCompleto = string.Empty;
            string mensagem;
            // A failure message from the integration replaces any pending messages, so it is what
            // the caller reports.
            if (!this.IntegracaoOrigem(arquivo.Origem_arq).ExcluirArquivo(arquivo, out mensagem))
            {
                arquivo.MensagensPendencias = new string[] { mensagem };

                return false;
            }
            else
            {
                return true;
            }
        }

        /// <summary>
        /// Grava o registro de um arquivo vinculado.
        /// </summary>
        /// <param name="arquivo">Arquivo a ser gravado.</param>
        /// <returns>Retorna <value>True</value> quando executado com sucesso, ou <value>False</value> quando apresentado erro.<returns>
        public IResultValue<bool> SalvarArquivoVinculado(IDTOArquivoVinculado arquivo, bool arquivoIncluso, int qtdRegistrosSelecionadosGrid = 0, bool novoVinculo = false)
        {
            string mensagem = string.Empty;
            string nomeArquivo = Path.GetFileName(arquivo.CaminhoCompleto);
            IResultCreate<bool> retorno = null;

            //Registra um número para cada operação de gravação completada com sucesso.
            //Esses números serão usado no final do processo para tratar a mensagem e verificar
            //quais operações falharam durante o processo de gravação. Será usado multiplo de 2.
            int ver = 1;

            IConfiguracoesBase integracao = null;

            try
            {
                UAUPrompt.SetMessageProgress("Validando as informações necessárias para gravar e vincular o arquivo \"" + nomeArquivo + "\".", 5, 0);
                arquivo.MensagensPendencias = new string[0];
                if (!arquivoIncluso)
                {
                    // Validation fills MensagensPendencias with every problem found, and a
                    // non-success status keeps the counter at 1.
                    retorno = this.ValidarSalvarArquivoVinculado(arquivo);
                    ver = retorno.Status != StatusReturn.Sucesso ? ver : (ver * 2);
                }
                else
                {
                    // A file that is already included skips validation and storage, so the counter
                    // jumps straight to 4. From there only the link write remains, and its success
                    // is what reaches 8.
                    ver = 4;
                }

                if (ver > 1)
                {
                    if (!arquivoIncluso)
                    {
                        UAUPrompt.SetMessageProgress("Verificando as configurações do anexo e fazendo as modificações necessárias para gravar e vincular o arquivo \"" + nomeArquivo + "\".", 25, 0);
                        if (this.usuarioRede.ExisteUsuarioCadastrado())
                        {
                            using (this.usuarioRede.AmbienteUsuarioExterno())
                            {
                                // Path normalisation and customisation run inside the impersonated
                                // context too, since the integration may touch the storage while
                                // adjusting the file.
                                integracao = this.ExecutarConfiguracaoArquivoSalvo(arquivo, qtdRegistrosSelecionadosGrid, novoVinculo);

                                UAUPrompt.SetMessageProgress("Gravando o arquivo \"" + nomeArquivo + "\" em disco ou na nuvem conforme as configurações do anexo.", 60, 0);
                                ver = !integracao.SalvarArquivo(arquivo) ? ver : (ver * 2);
                            }

                        }
                        else
                        {
                            integracao = this.ExecutarConfiguracaoArquivoSalvo(arquivo, qtdRegistrosSelecionadosGrid, novoVinculo);

                            UAUPrompt.SetMessageProgress("Gravando o arquivo \"" + nomeArquivo + "\" em disco ou na nuvem conforme as configurações do anexo.", 60, 0);
                            ver = !integracao.SalvarArquivo(arquivo) ? ver : (ver * 2);
                        }
                    }

                    if (ver > 3)
                    {
                        //Se for arquivo incluso as configurações não foram processadas.
                        if (arquivoIncluso)
                        {
                            // For an included file the integration was never resolved above, so it
                            // is resolved here. This must run before the link write, because it
                            // also normalises Caminho_arq.
                            integracao = this.ExecutarConfiguracaoArquivoSalvo(arquivo, qtdRegistrosSelecionadosGrid, novoVinculo);
                        }

                        UAUPrompt.SetMessageProgress("Atualizando as informações do vinculo do arquivo \"" + nomeArquivo + "\".", 80, 0);
                        // The link is recorded only after the file is stored, so a failed store
                        // never leaves a link to a file that does not exist.
                        ver = !this.repositorioArquivoVinculado.GravarVinculoArquivo(arquivo) ? ver : (ver * 2);
                    }
                }
            }
            catch (Exception ex)
            {
                if (retorno == null)
                {
                    retorno = ResultValueEx.NewResultValue<bool>();
                }

                retorno.AddError(ex);
                retorno.AddResultValid(false);
                retorno.Status = StatusReturn.Erro;
            }
            finally
            {
                if (retorno == null)
                {
                    retorno = ResultValueEx.NewResultValue<bool>();
                }

                // Any value other than 8 is a failure. A generic message is added only when no
                // stage left its own, so a specific reason is never overwritten.
                if (ver != 8)
                {
                    UAUPrompt.SetMessageProgress("Não foi possível gravar o arquivo \"" + nomeArquivo + "\" em disco ou na nuvem.", 95, 0);
                    if (arquivo.MensagensPendencias == null || arquivo.MensagensPendencias.Length == 0)
                    {
                        arquivo.MensagensPendencias = new string[] { "Não foi possível gravar o arquivo \"" + nomeArquivo + "\" em disco ou na nuvem. O sistema não retornou o motivo do problema." };
                    }
                }
                else
                {
                    UAUPrompt.SetMessageProgress("O arquivo \"" + nomeArquivo + "\" foi anexado com sucesso.", 99, 5);
                }

                //Verifica resultado da operação e trata os resultados do retorno.
                switch (ver)
                {
                    //Arquivo gravado, mas não conseguiu gravar o vinculo.
                    case 4:
                        //Verifica se existiram mensagens de alerta na marcação automática.
                        //Salva em uma variável local para ser retornada mais tarde para o programa fazer o tratamento de apresentação para o usuário.
                        string[] avisos = arquivo.MensagensPendencias == null ? new string[0] : arquivo.MensagensPendencias;
                        arquivo.MensagensPendencias = new string[0];

                        //Remove o arquivo do Disco/Cloud aws.
                        if (!arquivoIncluso && this.usuarioRede.ExisteUsuarioCadastrado())
                        {
                            using (this.usuarioRede.AmbienteUsuarioExterno())
                            {
                                integracao.ExcluirArquivo(arquivo, out mensagem);
                            }
                        }
                        else if (!arquivoIncluso)
                        {
                            integracao.ExcluirArquivo(arquivo, out mensagem);
                        }
                        // A non-empty message from the rollback delete means the file could not be
                        // removed. In that case the error branch below reports an orphaned file.
                        // Otherwise only the saved warnings are returned with a plain failure.
                        if (mensagem.Length > 0) arquivo.MensagensPendencias = new string[] { mensagem };

                        //Se a exclua gerou mensagens vai retornar elas na resposta, caso contrario vai retornar os alertas da operação.

                        if (arquivo.MensagensPendencias != null && arquivo.MensagensPendencias.Length > 0)
                        {
                            ApplicationException ex = new ApplicationException("Ocorreu uma falha catastrófica. Foi adicionado o arquivo \"" + nomeArquivo + "\" mas o sistema não conseguiu gravar o vinculo no banco de dados.\nEntre em contato com o suporte do sistema. O arquivo adicionado ficou orfão.");
                            retorno.AddError(ex);
                            retorno.AddResultValid(false);
                            retorno.Status = StatusReturn.Erro;
                        }
                        else
                        {
                            arquivo.MensagensPendencias = avisos;
                            retorno.AddResultValid(false);
                            retorno.Status = StatusReturn.Falha;
                        }
                        break;
                    case 8:
                        retorno.AddResultValid(true);
                        break;
                    default:
                        foreach (string msg in arquivo.MensagensPendencias)
                        {
                            retorno.AddMessage(msg, StatusPendencia.Alta);
                        }

                        retorno.Status = StatusReturn.Falha;
                        retorno.AddResultValid(false);
                        break;
                }
            }

            return retorno;
        }

        /// <summary>
        /// Valida se o Arquivo a ser salvo, e se a estrutura das configurações estão ok.
        /// </summary>
        /// <param name="arquivo">Propriedades do arquivo a ser salvo.</param>
        /// <returns>Retorna informações sobre a validação.</returns>
        private IResultCreate<bool> ValidarSalvarArquivoVinculado(IDTOArquivoVinculado arquivo)
        {

            IResultCreate<bool> resultadoValidacao = ResultValueEx.NewResultValue<bool>();
            resultadoValidacao.AddResultValid(true);
            List<string> msgs = new List<string>();
            // Origins 0 and 99 skip the integration lookup; any other origin must match an
            // integration known to the factory.
            if (!((arquivo.Origem_arq == 0) ||
                (arquivo.Origem_arq == 99)))
            {
                if (ConfiguracoesFactory.ObterIntegracaoPorOrigem(arquivo.Origem_arq) == null)
                {
                    msgs.Add(string.Format("Não foi informado a origem da integração que se deseja adicionar o novo arquivo vinculado ao registro. Origem de valor \"{0}\" é inválida ou não está integrada com o UAU.", arquivo.Origem_arq));
                }
            }

            if (string.IsNullOrEmpty(arquivo.Identificador_arq))
            {
                msgs.Add("Não foi informado o Identificador do arquivo para ser vinculado. Essa informação é obrigatória.");
            }

            if (string.IsNullOrEmpty(arquivo.Caminho_arq))
            {
                msgs.Add("Não foi informado o nome do arquivo (Caminho) para ser vinculado ao registro. Essa informação é obrigatória.");
            }

            DateTime dt = arquivo.DataCad_arq;
            if (arquivo.DataCad_arq == DateTime.MinValue)
            {
                msgs.Add("Não foi informado a data de cadastro do arquivo (DataCad) para ser vinculado ao registro. Essa informação é obrigatória.");
            }

            if (string.IsNullOrEmpty(arquivo.Extensao))
            {
                msgs.Add("Não foi informado a extensão do arquivo (Extensao) para ser vinculado ao registro. Essa informação é obrigatória.");
            }

            // This runs even when Extensao is empty, so an empty extension can add two messages.
            if (!RegrasAnexos.TipoExtensaoValida(arquivo.Extensao))
            {
                msgs.Add("A extensão do arquivo \"" + arquivo.Extensao + "\" não pode ser vinculado ao registro, o valor não é aceito pelo sistema UAU.");
            }

            // A null or zero-length content is rejected; empty files cannot be linked.
            if (arquivo.ConteudoArquivo == null || arquivo.ConteudoArquivo.Length == 0)
            {
                msgs.Add("O arquivo não foi carregado (ConteudoArquivo) para ser vinculado ao registro. Essa informação é obrigatória.");
            }

            // The invalid-character check is skipped when the file will be renamed, because the
            // final name is generated later.
            if (!arquivo.RenomearArquivo)
            {
                if (Path.GetFileName(arquivo.Caminho_arq).Select(x => Path.GetInvalidFileNameChars().Contains(x)).Where(x => x).ToArray().Length > 0)
                {
                    msgs.Add("O nome do arquivo possui caracteres que não podem ser usados em um nome de arquivo válido.");
                }
            }

            string constGeral = string.Empty;
            string chGeral = string.Empty;
            // The configuration checks below run only when the identifier resolves to a registered
            // key (or is empty). An unresolvable identifier reports just that one problem.
            if (!string.IsNullOrEmpty(arquivo.Identificador_arq) && !this.GetValorConstanteEChavePorIdentificador(arquivo.Identificador_arq, out constGeral, out chGeral))
            {
                msgs.Add(string.Format("Não foi encontrado o valor da constante do anexo cadastrado no UAU. O identificador informado (Identificador) \"{0}\" é inválido. " +
                                            "Execute o assistente automático do UAU para atualizar o banco de dados. Se essa operação já foi realizada entre em contato com o suporte para maiores informações. " +
                                            "Não é possível adicionar esse arquivo ao registro.", arquivo.Identificador_arq));
            }
            else
            {
                IConfiguracoesBase configUso = this.IntegracaoOrigem(arquivo.Origem_arq);
                IDTOConfiguracaoUsoBaseAnexos config = this.ObterConfiguracoesUsoAnexos();

                DTOArquivoVinculadoConfig configGrid = this.configuracoesGrid.ConsultarConfiguracao<DTOArquivoVinculadoConfig>(arquivo.Identificador_arq);

                if (config.UsaCategoriaUpload && (configGrid == null || configGrid.Num_avc == 0))
                {
                    msgs.Add("O UAU está configurado para usar a categoria no vínculo com o anexo, mas ainda não foi definido o Grupo de categoria esse registro." +
                                " É necessário acessar a janela de anexo desse registro e criar a configuração." +
                                " Por enquanto não será possível fazer upload de novos arquivos para esse registro.");
                }

                // The limit is in bytes here (converted from megabytes). A file whose size equals
                // the limit is within it; only a larger one is rejected.
                if (config.TamanhoMaximoUpload > 0 && arquivo.ConteudoArquivo != null && config.TamanhoMaximoUpload < arquivo.ConteudoArquivo.Length)
                {
                    msgs.Add("O tamanho do arquivo excedeu o limite permitido para novos uploads. Não será possível adicionar esse arquivo.");
                }

                if (config.UsaCategoriaUpload)
                {
                    if (!arquivo.NumArc_arq.HasValue || arquivo.NumArc_arq.GetValueOrDefault(0) == 0)
                    {
                        msgs.Add("Não foi informado a categoria do arquivo para ser vinculado ao registro. Essa informação é obrigatória.");
                    }
                }




                //Verifica se a configuração de uso de local de redes e usuário de rede estão corretos.
                //Fazendo nova gravação para teste.
                IConfiguracoesLocal configUsoArmazenamento = configUso as IConfiguracoesLocal;

                if (configUsoArmazenamento != null &&
                    this.usuarioRede.ExisteUsuarioCadastrado() &&
                    configUsoArmazenamento.UsaUsuarioLocalSalvarAnexos &&
                    !config.LocalRedeSalvarAnexos.IsFileWriter())
                {
                    msgs.Add("O usuário " + ((IImpersonateContainer)this.usuarioRede).UsuarioLogado.Name +
                            " não tem permissão para gravar arquivos na pasta de armazenamento.\nVerifique as permissões do usuário ou as configurações de armazenamento para utilizar o usuário de rede para salvar arquivos.");
                }
            }

            // All collected problems are returned together, so the user sees every missing item at
            // once rather than one per attempt.
            if (msgs.Count > 0)
            {
                arquivo.MensagensPendencias = msgs.ToArray();

                foreach (string msg in msgs)
                {
                    resultadoValidacao.AddMessage(msg, StatusPendencia.Alta);
                }

                resultadoValidacao.Status = StatusReturn.Falha;
                resultadoValidacao.AddResultValid(false);
                return resultadoValidacao;
            }

            resultadoValidacao.AddResultValid(true);
            return resultadoValidacao;
        }

        /// <summary>
        /// Personaliza o arquivo a ser inserido de acordo com a configuração feita nas integrações.
        /// </summary>
        /// <param name="arquivo">Objeto do arquivo vinculado a ser inserido.</param>
        private IConfiguracoesBase ExecutarConfiguracaoArquivoSalvo(IDTOArquivoVinculado arquivo, int qtdRegistrosSelecionadosGrid, bool novoVinculo = false)
        {

            IConfiguracoesBase configuracaoConsulta = this.IntegracaoOrigem(arquivo.Origem_arq);
            // Caminho_arq is stored relative to the integration's storage root. For example, with
            // root "\\srv\anexos" and full path "\\srv\anexos\cli\a.pdf" it becomes "\cli\a.pdf".
            if (arquivo.CaminhoCompleto.StartsWith(configuracaoConsulta.LocalRedeSalvarAnexos))
            {
                arquivo.Caminho_arq = arquivo.CaminhoCompleto.Substring(configuracaoConsulta.LocalRedeSalvarAnexos.Length);
            }
            else if (arquivo.Caminho_arq.StartsWith(Path.DirectorySeparatorChar.ToString()))
            {
                arquivo.Caminho_arq = arquivo.CaminhoCompleto;
            }
            // A relative path without a leading separator gets one. For example, "cli\a.pdf"
            // becomes "\cli\a.pdf", so every stored path has the same form.
            if (!arquivo.Caminho_arq.StartsWith(Path.DirectorySeparatorChar.ToString()) && (!arquivo.Caminho_arq.StartsWith(configuracaoConsulta.LocalRedeSalvarAnexos)))
            {
                arquivo.Caminho_arq = string.Format("{0}{1}", Path.DirectorySeparatorChar, arquivo.Caminho_arq);
            }
            configuracaoConsulta.PersonalizarArquivoPelaConfiguracao(arquivo, qtdRegistrosSelecionadosGrid, novoVinculo);

            return configuracaoConsulta;
        }

        /// <summary>
        /// Faz a leitura de de um arquivo proveniente de uma integração de armazenamento.
        /// </summary>
        /// <param name="arquivo">Arquivo vinculado que será atualizado com o conteúdo do binário do arquivo.</param>
        /// <returns>Retorna <value>True</value> quando arquivo carregado com sucesso, ou <value>False</value> quando apresentado erro.<returns>
        public IResultValue<bool> CarregarArquivoVinculado(IDTOArquivoVinculado arquivo)
        {
            arquivo.MensagensPendencias = new string[0];

            if (this.usuarioRede.ExisteUsuarioCadastrado())
            {
                using (this.usuarioRede.AmbienteUsuarioExterno())
                {
                    this.ExecutarCarregarArquivoVinculado(arquivo);
                }
            }
            else
            {
                this.ExecutarCarregarArquivoVinculado(arquivo);
            }

            IResultCreate<bool> retorno = ResultValueEx.NewResultValue<bool>();

            // Success is decided solely by whether the integration left pending messages. The load
            // itself returns nothing.
            if (arquivo.MensagensPendencias.Length == 0)
            {
                retorno.AddResultValid(true);
            }
            else
            {
                foreach (string msg in arquivo.MensagensPendencias)
                {
                    retorno.AddMessage(msg, StatusPendencia.Alta);
                }

                retorno.AddResultValid(false);
            }

            return retorno;
        }

        private void ExecutarCarregarArquivoVinculado(IDTOArquivoVinculado arquivo)
        {
            this.IntegracaoOrigem(arquivo.Origem_arq).CarregarArquivo(arquivo);
        }

        /// <summary>
        /// Busca as constante e chaves geral de acordo com o identificador dos anexos.
        /// </summary>
        /// <param name="identificador_arq"> Identificador do anexo que se deseja pesquisar as constantes e chaves.</param>
        /// <param name="constGeral">Constante geral para o identificador.</param>
        /// <param name="chGeral">Chave geral para o identificador.</param>
        /// <returns>Retorna <value>True</value> para sucesso na operação, ou <value>False</value> caso não encontre resultados na pesquisa.</returns>
        public bool GetValorConstanteEChavePorIdentificador(string identificador_arq, out string constGeral, out string chGeral)
        {
            // A blank identifier resolves nothing and both outputs are empty.
            if (string.IsNullOrEmpty(identificador_arq) || string.IsNullOrWhiteSpace(identificador_arq))
            {
                constGeral = string.Empty;
                chGeral = string.Empty;
                return false;
            }

            string constanteBase = RegrasAnexos.GetValorConstante(identificador_arq);
            chGeral = RegrasAnexos.GetValorChave(identificador_arq, false);

            //A chave do identificador tem que ser cadastrado na tabela de vinculo com o anexo.
            AnexoChaveVinculoInfo[] info = this.repositorioAnexoChaveVinculo.ConsultarAnexoChaveVinculo(identificador_arq);
            // The identifier must be registered in the key-link table. Otherwise both outputs are
            // cleared, even though the key was already parsed.
            if (info == null || info.Length == 0)
            {
                constGeral = string.Empty;
                chGeral = string.Empty;
                return false;
            }

            constGeral = constanteBase;
            return true;
        }

        /// <summary>
        /// Cria um objeto de vinculo para um novo arquivo que serpa enviado para um armazenamento.
        /// </summary>
        /// <param name="chaveAnexo">Informações do objeto de um arquivo vinculado.</param>
        /// <param name="origem">Origem de definição do armazenamento do novo arquivo.</param>
        /// <returns>Retorna um objeto pré configurado para execução.</returns>
        public T CriarNovoArquivoVinculado<T>(IDTOAnexo chaveAnexo, byte origem = 99) where T : class, IDTOArquivoVinculado
        {
            string constGeral = string.Empty;
            string chGeral = string.Empty;

            // Fails by throwing rather than returning null, so callers never receive a file object
            // without a registered key.
            if (this.GetValorConstanteEChavePorIdentificador(RegrasAnexos.GetValorIdentificador(chaveAnexo.ConstArquivo, chaveAnexo.ChArquivo), out constGeral, out chGeral) == false)
            {
                throw new OperationCanceledException("Não foi encontrado o valor da constante do anexo cadastrado no UAU." +
                                                     "\nExecute o assistente automático do UAU para atualizar o banco de dados." +
                                                     "\nSe essa operação já foi realizada entre em contato com o suporte para maiores informações.");
            }

            // An empty dictionary (not null) is passed, so the tag query overload that uses
            // interpolation data is always taken.
            return this.CriarNovoArquivoVinculado<T>(constGeral, chGeral, chaveAnexo.EmpresaAnexo, new Dictionary<string, object>(), origem);
        }

        /// <summary>
        /// Cria um objeto de vinculo para um novo arquivo que serpa enviado para um armazenamento.
        /// </summary>
        /// <param name="constGeral">Constante geral para identificar o origem dos dados.</param>
        /// <param name="chGeral">Chave geral para identificar a origem dos dados.</param>
        /// <param name="empresa_arq">Numero da empresa que o registro está sendo cadastrado.</param>
        /// <param name="dicionarioDados">Dicionario com mais informações para interpolar a sintaxe da consulta.</param>
        /// <param name="origem">Origem de definição do armazenamento do novo arquivo.</param>
        /// <returns>Retorna um objeto pré configurado para execução.</returns>
        public T CriarNovoArquivoVinculado<T>(string constGeral, string chGeral, int? empresa_arq, Dictionary<string, object> dicionarioDados, byte origem = 99) where T : class, IDTOArquivoVinculado
        {
            string constanteBase = string.Empty;
            string chavesGerais = string.Empty;
            bool compactado = false;

            if (this.GetValorConstanteEChavePorIdentificador(RegrasAnexos.GetValorIdentificador(constGeral, chGeral), out constanteBase, out chavesGerais) == false)
            {
                throw new OperationCanceledException("Não foi encontrado o valor da constante do anexo cadastrado no UAU." +
                                                 "\nExecute o assistente automático do UAU para atualizar o banco de dados." +
                                                 "\nSe essa operação já foi realizada entre em contato com o suporte para maiores informações.");
            }

            IConfiguracoesLocal configLocal = null;
            IConfiguracoesBase configPadrao = ConsultarIntegracaoAtiva(out configLocal);

            // Origin 99 is replaced by the active integration's origin before the file is created,
            // so the new file never carries 99.
            if (origem == 99)
            {
                origem = ConfiguracoesFactory.ObterIntegracaoPorNome(configPadrao.IntegracaoNome).Origem_arq;
            }

            if (configLocal != null)
            {
                compactado = configLocal.UsaCompactarArquivos;
            }

            string[] camposTag = new string[0];
            Dictionary<string, string> camposDicionario = new Dictionary<string, string>();
            bool limparEspacosPasta = false;
            bool limparEspacosNome = false;
            bool existeConsulta = false;
            char separadorNome = StringHelpers.CharEmpty;

            if (dicionarioDados != null)
            {
                existeConsulta = this.configuracoesGrid.ConsultarTagsChaveAnexo(constGeral, chGeral, dicionarioDados,
                                                                                  out camposTag, out camposDicionario, out limparEspacosPasta, out limparEspacosNome, out separadorNome);
            }
            else
            {
                existeConsulta = this.configuracoesGrid.ConsultarTagsChaveAnexo(constGeral, chGeral,
                                                                                   out camposTag, out camposDicionario, out limparEspacosPasta, out limparEspacosNome, out separadorNome);
            }



            // A new file starts with number 0, an empty path, today's date without time, no
            // category, and the current user. The flag true tells the integration to configure it
            // as a new file.
            return this.CriarNovoArquivo<T>(0, RegrasAnexos.GetValorIdentificador(constGeral, chGeral), empresa_arq,
                                            string.Empty, DateTime.Now.Date, null, ContextoSeguranca.UsuarioUAU, origem,
                                            camposTag, compactado, camposDicionario, limparEspacosPasta, limparEspacosNome, existeConsulta, separadorNome, true);
        }

        /// <summary>
        /// Instancia um novo objeto de um arquivo vinculado.
        /// </summary>
        /// <typeparam name="T">Tipos implementados da interface de arquivos vinculados.</typeparam>
        /// <param name="num_arq">Numero do arquivo vinculado.</param>
        /// <param name="identificador_arq">Identificador do arquivo vinculado.</param>
        /// <param name="empresa_arq">Numero da empresa do registro relacionado com o arquivo vinculado.</param>
        /// <param name="caminho_arq">Caminho no armazenamento onde foi ou será gravado o arquivo.</param>
        /// <param name="dataCad_arq">Data de cadastro do arquivo vinculado.</param>
        /// <param name="numArc_arq">Numero do registro de configuração do arquivo vinculado.</param>
        /// <param name="usrCad_arq">Usuário que cadastrou o arquivo vinculado.</param>
        /// <param name="origem_arq">Origem do arquivo vinculado, para saber qual armazenamento devera ser usado.</param>
        /// <param name="tagsChaveVinculo">Campos chaves para compor o caminho para salvar o arquivo no armazenamento.</param>
        /// <param name="compactado_arq">Define se o arquivo será ou está compactado quando gravado no armazenamento.</param>
        /// <param name="dadosChaveVinculo">Dicionario com as chaves usadas para compor o caminho para salvar o arquivo no armazenamento.</param>
        /// <param name="limparEspacoPasta">Parametro para definir se deve remover os espaços do nome da pasta do caminho para salvar o arquivo no armazenamento.</param>
        /// <param name="limparEspacoNome">Parametro para definir se deve remover os espaços do nome do arquivo no caminho para salvar no armazenamento.</param>
        /// <returns>Retorna o novo objeto criado.</returns>
        private T CriarInstanciaNovoArquivo<T>(int num_arq, string identificador_arq, int? empresa_arq, string caminho_arq, DateTime dataCad_arq,
                                               int? numArc_arq, string usrCad_arq, byte origem_arq, string[] tagsChaveVinculo, bool compactado_arq,
                                               Dictionary<string, string> dadosChaveVinculo, bool limparEspacoPasta, bool limparEspacoNome,
                                               bool existeConsulta, char separadorNome) where T : class, IDTOArquivoVinculado
        {
            T arquivo = Activator.CreateInstance<T>();
            arquivo.Caminho_arq = caminho_arq;
            arquivo.DataCad_arq = dataCad_arq;
            arquivo.Empresa_arq = empresa_arq;
            arquivo.Identificador_arq = identificador_arq;
            arquivo.NumArc_arq = numArc_arq;
            arquivo.Num_arq = num_arq;
            arquivo.Origem_arq = origem_arq;
            arquivo.UsrCad_arq = usrCad_arq;
            arquivo.ConteudoArquivo = null;
            arquivo.Chave_acv = tagsChaveVinculo;
            arquivo.Compactado_arq = compactado_arq;
            arquivo.DadosChave_acv = dadosChaveVinculo;
            arquivo.ExisteConsulta = existeConsulta;
            arquivo.LimparEspacosPasta = limparEspacoPasta;
            arquivo.LimparEspacosNome = limparEspacoNome;
            arquivo.SeparadorNomes = separadorNome;

            return arquivo;
        }

        /// <summary>
        /// Cria um novo objeto de arquivo vinculado.
        /// </summary>
        /// <typeparam name="T">Implementação da interface de arquivos vinculado.</typeparam>
        /// <param name="num_arq">Numero do arquivo vinculado.</param>
        /// <param name="identificador_arq">Identificador do arquivo vinculado.</param>
        /// <param name="empresa_arq">Numero da empresa do registro relacionado com o arquivo vinculado.</param>
        /// <param name="caminho_arq">Caminho no armazenamento onde foi ou será gravado o arquivo.</param>
        /// <param name="dataCad_arq">Data de cadastro do arquivo vinculado.</param>
        /// <param name="numArc_arq">Numero do registro de configuração do arquivo vinculado.</param>
        /// <param name="usrCad_arq">Usuário que cadastrou o arquivo vinculado.</param>
        /// <param name="origem_arq">Origem do arquivo vinculado, para saber qual armazenamento devera ser usado.</param>
        /// <param name="tagsChaveVinculo">Campos chaves para compor o caminho para salvar o arquivo no armazenamento.</param>
        /// <param name="compactado_arq">Define se o arquivo será ou está compactado quando gravado no armazenamento.</param>
        /// <param name="dadosChaveVinculo">Dicionario com as chaves usadas para compor o caminho para salvar o arquivo no armazenamento.</param>
        /// <param name="limparEspacoPasta">Parametro para definir se deve remover os espaços do nome da pasta do caminho para salvar o arquivo no armazenamento.</param>
        /// <param name="limparEspacoNome">Parametro para definir se deve remover os espaços do nome do arquivo no caminho para salvar no armazenamento.</param>
        /// <param name="novo">Indica solcitação da instância de um novo arquivo quando passado como <value>True</value>, ou indica que é um arquivo consultado para ser gravado quando passado <value>False</value>.</param>
        /// <returns>Retorna o novo objeto criado.</returns>
        private T CriarNovoArquivo<T>(int num_arq, string identificador_arq, int? empresa_arq, string caminho_arq, DateTime dataCad_arq,
                                      int? numArc_arq, string usrCad_arq, byte origem_arq, string[] tagsChaveVinculo, bool compactado_arq,
                                      Dictionary<string, string> dadosChaveVinculo, bool limparEspacoPasta, bool limparEspacoNome,
                                      bool existeConsulta, char separadorNome, bool novo = false) where T : class, IDTOArquivoVinculado
        {
            var arquivo = this.CriarInstanciaNovoArquivo<T>(num_arq, identificador_arq, empresa_arq, caminho_arq, dataCad_arq, numArc_arq, usrCad_arq, origem_arq,
                                                            tagsChaveVinculo, compactado_arq, dadosChaveVinculo, limparEspacoPasta, limparEspacoNome, existeConsulta, separadorNome);
            // Each file is configured by the integration of its own origin, so a record's files
            // may come from different storages.
            IConfiguracoesBase consulta = IntegracaoOrigem(arquivo.Origem_arq);
            consulta.ConfigurarArquivo(arquivo, novo);

            return arquivo;
        }

        /// <summary>
        /// Monta os objetos de um arquivo vinculado do registro.
        /// </summary>
        /// <typeparam name="T">Implementação da interface de arquivos vinculado.</typeparam>
        /// <param name="infos">Conjunto de informações dos arquivos vinculados.</param>
        /// <param name="tagsChaveVinculo">Campos chaves para compor o caminho para salvar o arquivo no armazenamento.</param>
        /// <param name="dadosChaveVinculo">Dicionario com as chaves usadas para compor o caminho para salvar o arquivo no armazenamento.</param>
        /// <param name="limparEspacoPasta">Parametro para definir se deve remover os espaços do nome da pasta do caminho para salvar o arquivo no armazenamento.</param>
        /// <param name="limparEspacoNome">Parametro para definir se deve remover os espaços do nome do arquivo no caminho para salvar no armazenamento.</param>
        /// <returns>Retorna uma lista de objetos que  foram montados corretamente.</returns>
        private T[] MontarDTOArquivosAnexos<T>(ArquivoVinculadoInfo[] infos, string[] tagsChaveVinculo, Dictionary<string, string> dadosChaveVinculo, bool limparEspacoPasta,
                                               bool limparEspacoNome, bool existeConsulta, char separadorNome) where T : class, IDTOArquivoVinculado
        {
            ConcurrentBag<T> anexos = new ConcurrentBag<T>();
            List<T> arquivosComErro = new List<T>();

            try
            {
                UAUPrompt.SetMessageProgress("Carregando as informações de configuração do arquivos", 35);
                // Files are built in parallel, and each worker thread uses its own thread-static
                // repositories and configuration. The bag makes the output order unrelated to the
                // input order.
                Parallel.ForEach(infos, item =>
                {
                    int? empresa = null;
                    // A null company column becomes null rather than 0.
                    if (!item.IsColumnNull(item.ColumnNames().Empresa_arq))
                    {
                        empresa = Convert.ToInt32(item.Empresa_arq);
                    }

                    int? numArc_arq = null;
                    if (!item.IsColumnNull(item.ColumnNames().NumArc_arq))
                    {
                        numArc_arq = item.NumArc_arq;
                    }

                    T novoAnexo = this.CriarNovoArquivo<T>(item.Num_arq, item.Identificador_arq, empresa, item.Caminho_arq, item.DataCad_arq, numArc_arq,
                                                   item.UsrCad_arq, item.Origem_arq, tagsChaveVinculo, item.Compactado_arq,
                                                   dadosChaveVinculo, limparEspacoPasta, limparEspacoNome, existeConsulta, separadorNome);

                    anexos.Add(novoAnexo);
                });
            }
            catch (AggregateException uaggex)
            {
                List<string> camposDesconhecidos = new List<string>();
                List<string> camposComErro = new List<string>();

                foreach (ArquivoVinculadoInfo item in infos)
                {
                    int? empresa = null;
                    if (!item.IsColumnNull(item.ColumnNames().Empresa_arq))
                    {
                        empresa = Convert.ToInt32(item.Empresa_arq);
                    }
                    int? numArc_arq = null;
                    if (!item.IsColumnNull(item.ColumnNames().NumArc_arq))
                    {
                        numArc_arq = item.NumArc_arq;
                    }
                    arquivosComErro.Add(this.CriarInstanciaNovoArquivo<T>(item.Num_arq, item.Identificador_arq, empresa, item.Caminho_arq,
                                                                                    item.DataCad_arq, numArc_arq, item.UsrCad_arq, item.Origem_arq, tagsChaveVinculo, item.Compactado_arq,
                                                                                    dadosChaveVinculo, limparEspacoPasta, limparEspacoNome, existeConsulta, separadorNome));
                }

                foreach (Exception ex in uaggex.Flatten().InnerExceptions)
                {
                    // Path, access and validation errors are treated as recoverable and reported
                    // per file. Any other exception type makes the whole call throw.
                    if (ex is DirectoryNotFoundException || ex is UnauthorizedAccessException || ex is PathTooLongException || ex is ValidException)
                    {
                        camposDesconhecidos.Add(ex.Message + " - tipo : " + ex.GetType().Name);
                    }
                    else
                    {
                        camposComErro.Add(ex.Message + " - tipo : " + ex.GetType().Name);
                    }
                }

                if (camposDesconhecidos.Count > 0 && camposComErro.Count > 0)
                {
                    // When both kinds occur, the two groups are joined with "|" so the caller can
                    // split them.
                    throw new Exception(string.Join("\n", camposDesconhecidos.ToArray()) + "|" + string.Join("\n", camposComErro.ToArray()), uaggex);
                }
                else if (camposComErro.Count > 0)
                {
                    throw new Exception(string.Join("\n", camposComErro.ToArray()), uaggex);
                }
                else if (arquivosComErro.Count == 0 && camposDesconhecidos.Count > 0)
                {
                    throw new Exception(string.Join("\n", camposDesconhecidos.ToArray()), uaggex);
                }
                else if (arquivosComErro.Count > 0 && camposDesconhecidos.Count > 0)
                {
                    // With only recoverable errors, the unconfigured files are returned, each
                    // carrying all the messages.
                    for (int i = 0; i < arquivosComErro.Count; i++)
                    {
                        arquivosComErro[i].MensagensPendencias = camposDesconhecidos.ToArray();
                    }
                    return arquivosComErro.ToArray();
                }

                throw uaggex;
            }


            return anexos.ToArray();
        }

        /// <summary>
        /// Cria um nome provisório para o arquivo.
        /// </summary>
        /// <param name="arquivo">Objeto do arquivo.</param>
        /// <returns>Retorna o nome do provisório arquivo.</returns>
        public string MontarNomeProvisorioArquivo(IDTOArquivoVinculado arquivo)
        {
            IDTOArquivoVinculadoConfigGrpDesc configDTO = null;
            // The name is only rebuilt when the identifier has a grid configuration; otherwise the
            // current name from CaminhoCompleto is returned.
            if (this.configuracoesGrid.BuscarArquivoVinculadoConfigInfo(arquivo.Identificador_arq, ref configDTO))
            {
                this.configuracoesGrid.MontarNomeArquivoConfiguracao(arquivo, ref configDTO, 0);
            }

            return Path.GetFileName(arquivo.CaminhoCompleto);
        }

        /// <summary>
        /// Consulta a integração de armazenamento definida como padrão, retornando também a configuração do armazenamento local.
        /// </summary>
        /// <param name="configLocal">Configuração do armazenamento local.</param>
        /// <returns>Retorna a configuração da integração padrão, ou a configuração local quando não existir um padrão definido.</returns>
        private IConfiguracoesBase ConsultarIntegracaoAtiva(out IConfiguracoesLocal configLocal)
        {
            IDTOIntegracaoArmazenamento[] integracoes = this.ObterTodasIntegracoesArmazenamentoBasico();
            // The local integration is always resolved first, so it can be returned as the
            // fallback and handed out through configLocal.
            IDTOIntegracaoArmazenamento integracao = integracoes.Where(x => x.Nome_int == Dal.Contracts.Services.IntegracaoTipos.GetNome_int().AnexoLocal).FirstOrDefault();

            configLocal = this.IntegracaoOrigem(integracao.Origem_arq) as IConfiguracoesLocal;

            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IGestaoAnexosService anexoService = unitOfWork.NewService<IGestaoAnexosService>();

                IIntegracaoConfigDTO[] configArmazenamentoPadrao = anexoService.ConsultarConfiguracaoConfig(integracoes.Where(x => x.Nome_int != Talledex.UAU.Repositorio.Integracao.ChavesIntegracao.AnexoLocal)
                                                                                                                      .Select(x => x.Nome_int).ToArray(),
                                                                                                            new string[] { "Padrao" }).ToArray();

                // An integration counts as default when its "Padrao" setting equals "1". The local
                // integration is excluded from this query.
                configArmazenamentoPadrao = configArmazenamentoPadrao.Where(x => x.Valor_intc == "1").ToArray();

                if (configArmazenamentoPadrao.Length == 0)
                {
                    return configLocal;
                }

                // Exactly one non-local default is allowed; more than one throws instead of
                // picking one.
                if (configArmazenamentoPadrao.Length > 1)
                {
                    throw new DuplicateWaitObjectException("Existem mais de uma integração de armazenamento marcada como padrão, verifique as configuraçoes de armazenamento.");
                }

                integracao = integracoes.Where(x => x.Nome_int == configArmazenamentoPadrao[0].Nome_int).FirstOrDefault();

                if (integracao == null)
                {
                    throw new NotImplementedException(string.Format("Não foi codificado a integração de ID = \"{0}\" na \"ConfiguracoesFactory\" para ser usada no anexo do UAU.", configArmazenamentoPadrao[0].NumInt_intc));
                }
            }

            return this.IntegracaoOrigem(integracao.Origem_arq);
        }

        /// <summary>
        /// Busca todas as informações das integrações na base de dados, cabecalhos e configs.
        /// </summary>
        /// <returns>Retorna um DTO de cabecalho preenchido com as integrações da base de dados e suas configurações, quando não existir a integração o item fica nulo.</returns>
        public IDTOIntegracaoArmazenamento[] ObterTodasIntegracoesArmazenamentoBasico()
        {
            return ConfiguracoesFactory.ObtemListaIntegracoesArmazenamentos();
        }

        /// <summary>
        /// Busca todas as informações das integrações ativas na base de dados, cabecalhos e configs.
        /// </summary>
        /// <returns>Retorna um DTO de cabecalho preenchido com as integrações da base de dados e suas configurações, quando não existir a integração o item fica nulo.</returns>
        public IDTOIntegracaoArmazenamento[] ObterTodasIntegracoesArmazenamentoAtivas()
        {
            IDTOIntegracaoArmazenamento[] listaTemp = this.ObterTodasIntegracoesArmazenamentoBasico();

            ConcurrentBag<IDTOIntegracaoArmazenamento> listaDTO = new ConcurrentBag<IDTOIntegracaoArmazenamento>();
            // The cached DTOs are updated in place from each integration's configuration. Only the
            // local one and active ones are kept.
            Parallel.ForEach(listaTemp, az =>
            {
                IConfiguracoesBase consulta = this.IntegracaoOrigem(az.Origem_arq);
                ConfiguracoesFactory.AtualizarIDTOIntegracaoArmazenamento(az, consulta.IntegracaoId, consulta.LocalRedeSalvarAnexos, consulta.ArmazenamentoPadrao, consulta.IsAtivo);

                if (az.Nome_int == Talledex.UAU.Repositorio.Integracao.ChavesIntegracao.AnexoLocal || az.Ativo_int)
                {
                    listaDTO.Add(az);
                }
            });

            // When every kept integration has Num_int 0, none is persisted, so the local one is
            // marked as default and active to ensure a usable storage.
            if (listaDTO.ToArray().Where(x => x.Num_int == 0).ToArray().Length == listaDTO.Count)
            {
                var lista = listaDTO.ToList();
                int indiceLocal = lista.FindIndex(x => x.Nome_int == Talledex.UAU.Repositorio.Integracao.ChavesIntegracao.AnexoLocal);
                if (indiceLocal > -1)
                {
                    ConfiguracoesFactory.AtualizarIDTOIntegracaoArmazenamento(lista[indiceLocal], lista[indiceLocal].Num_int, lista[indiceLocal].LocalRedeSalvarAnexos, true, true);
                }
                return lista.ToArray();
            }

            return listaDTO.ToArray();
        }

        /// <summary>
        /// Fornece as configurações de todas as integrações disponíveis na base de dados do sistema.
        /// </summary>
        /// <returns>Dicionario contendo a lista de informações de configurações de todas os armazenamentos integrados.</returns>
        public IDTOIntegracaoArmazenamento[] ObterTodasIntegracoesArmazenamento()
        {
            IDTOIntegracaoArmazenamento[] listaTemp = this.ObterTodasIntegracoesArmazenamentoBasico();

            ConcurrentBag<IDTOIntegracaoArmazenamento> listaDTO = new ConcurrentBag<IDTOIntegracaoArmazenamento>();
            Parallel.ForEach(listaTemp, az =>
            {
                IConfiguracoesBase consulta = this.IntegracaoOrigem(az.Origem_arq);
                ConfiguracoesFactory.AtualizarIDTOIntegracaoArmazenamento(az, consulta.IntegracaoId, consulta.LocalRedeSalvarAnexos, consulta.ArmazenamentoPadrao, consulta.IsAtivo);

                listaDTO.Add(az);
            });

            // Same fallback as for active integrations: if none has a number, the local
            // integration becomes default and active.
            if (listaDTO.ToArray().Where(x => x.Num_int == 0).ToArray().Length == listaDTO.Count)
            {
                var lista = listaDTO.ToList();
                int indiceLocal = lista.FindIndex(x => x.Nome_int == Talledex.UAU.Repositorio.Integracao.ChavesIntegracao.AnexoLocal);
                if (indiceLocal > -1)
                {
                    ConfiguracoesFactory.AtualizarIDTOIntegracaoArmazenamento(lista[indiceLocal], lista[indiceLocal].Num_int, lista[indiceLocal].LocalRedeSalvarAnexos, true, true);
                }
                return lista.ToArray();
            }

            return listaDTO.ToArray();
        }

        /// <summary>.
        /// Consulta a integração do armazenamento que gerenciará os anexos e arquivos vinculados ao UAU.
        /// </summary>
        /// <typeparam name="I">Informa a interface da implementação da configuração das integrações de armazenamento de arquivos da UAU.</typeparam>
        /// <param name="nome">Nome da integração</param>
        /// <param name="recarregar">Indica se o objeto deve ser recarregado do banco de dados, ou utilizar o objeto que está em cache na memória.</param>
        /// <returns>Retorna um objeto das configurações da integração consultada.</returns>
        public I ObterConfiguracaoIntegracoesArmazenamento<I>(string nome, bool recarregar = false) where I : class, IConfiguracoesBase
        {
            IDTOIntegracaoArmazenamento integracao = ConfiguracoesFactory.ObterIntegracaoPorNome(nome);

            // Reload drops the cached entry so IntegracaoOrigem builds it anew from the database.
            // Without reload the cached object is returned.
            if (recarregar)
            {
                lock (valueIntegracaoConsultada)
                {
                    if (valueIntegracaoConsultada.ContainsKey(integracao.Origem_arq))
                    {
                        IConfiguracoesBase temp;
                        valueIntegracaoConsultada.TryRemove(integracao.Origem_arq, out temp);
                    }
                }
            }

            return this.IntegracaoOrigem(integracao.Origem_arq) as I;
        }

        /// <summary>
        /// Executa algumas verificações no ambiente da máquina na inicialização do anexo.
        /// </summary>
        public IResultValue<bool> ValidarUsoContextoArquivosAnexos()
        {
            IResultCreate<bool> resultValueBool = ResultValueEx.NewResultValue<bool>();
            bool pastaExiste = false;

            ConfigGeraisRepository repositorio = new ConfigGeraisRepository();

            //Verifica se existe o programa de permissão cadastrado para fazer o controle da janela.
            if (repositorio.ConsultarProgramasPermissaoArquivos() == null)
            {
                resultValueBool.AddMessage("Não foi encontrado o programa de permissão \"GEARQUIVOS\" cadastrado na base de dados.", StatusPendencia.Alta);
                resultValueBool.AddMessage("Para utilização da janela de anexo, execute o assistente de atualização automática no menu utilitários do sistema.", StatusPendencia.Alta);

                resultValueBool.AddResultValid(false);
                resultValueBool.Status = StatusReturn.Falha;

                return resultValueBool;
            }

            //Busca as configurações do sistema para anexos.
            ConfigGeraisInfo caminhoInfo = repositorio.ConsultarConfigGerais("ConfGeral", "WCaminhoFoto");

            if (caminhoInfo == null || string.IsNullOrEmpty(caminhoInfo.Valor_cfg))
            {
                resultValueBool.AddMessage("Não existe um caminho de rede definido nas configurações do sistema para uso do armazenamento de arquivos.", StatusPendencia.Alta);
                resultValueBool.AddMessage("Para configurar o uso do armazenamento acesse o menu do UAU \"Utilitarios > Configuração do sistema\" e acesse na visão de arquivos para definir o local padrão dos arquivos vinculados.", StatusPendencia.Alta);

                resultValueBool.AddResultValid(false);
                resultValueBool.Status = StatusReturn.Falha;

                return resultValueBool;
            }

            // The folder check runs as the network user when one is registered, because the
            // current user may not see the share. Any exception is treated as a missing folder.
            if (!string.IsNullOrEmpty(caminhoInfo.Valor_cfg))
            {
                if (this.usuarioRede.ExisteUsuarioCadastrado())
                {
                    using (this.usuarioRede.AmbienteUsuarioExterno())
                    {
                        try
                        {
                            pastaExiste = Directory.Exists(caminhoInfo.Valor_cfg);
                        }
                        catch
                        {
                            pastaExiste = false;
                        }
                    }
                }
                else
                {
                    try
                    {
                        pastaExiste = Directory.Exists(caminhoInfo.Valor_cfg);
                    }
                    catch
                    {
                        pastaExiste = false;
                    }
                }


                if (!pastaExiste)
                {
                    string usuario = "seu usuário";
                    if (this.usuarioRede.ExisteUsuarioCadastrado())
                    {
                        usuario = "o usuário de rede cadastrado nas configurações";
                    }

                    resultValueBool.AddMessage("O caminho de rede \"" + caminhoInfo.Valor_cfg + "\" definido para o armazenamento de arquivos do UAU não existe ou,", StatusPendencia.Alta);
                    resultValueBool.AddMessage(usuario + " está sem permissão de acesso na pasta.", StatusPendencia.Alta);
                    resultValueBool.AddMessage("Para utilização do armazenamento de arquivos do UAU é necessário que o usuário de rede ou usuário local tenha acesso a pasta de armazenamento.", StatusPendencia.Alta);

                    resultValueBool.AddResultValid(false);
                    resultValueBool.Status = StatusReturn.Falha;

                    return resultValueBool;
                }
            }


            //Obtem a lista de nomes das integrações
            string[] configNomes = ConfiguracoesFactory.ObtemListaIntegracoesArmazenamentos().Select(x => x.Nome_int).ToArray();
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var configPadraoServices = unitOfWork.NewService<IGestaoAnexosService>()
                                                     .ConsultarConfiguracaoConfig(configNomes, new string[] { "Padrao" });

                // The flag is reused here to mean "a default storage exists": at least one
                // integration, local included, must have "Padrao" equal to "1".
                pastaExiste = configPadraoServices != null && configPadraoServices.Where(x => x.Valor_intc == "1").ToArray().Length > 0;
            }

            if (!pastaExiste)
            {
                resultValueBool.AddMessage("Não existe nenhuma configuração de armazenamento definida como padrão do sistema.", StatusPendencia.Alta);
                resultValueBool.AddMessage("Para utilização do armazenamento de arquivos é necessário definir um armazenamento padrão.", StatusPendencia.Alta);
                resultValueBool.AddMessage("Essa configuração pode ser realizada acessando o menu do uau em \"Utilitários > configuração de integrações > armazenamentos\".", StatusPendencia.Alta);

                resultValueBool.AddResultValid(false);
                resultValueBool.Status = StatusReturn.Falha;

                return resultValueBool;
            }

            resultValueBool.AddResultValid(true);
            resultValueBool.Status = StatusReturn.Sucesso;

            return resultValueBool;
        }

        public IResultValue<DataTable> ExecutarConsultaTagsPersonalizada(string sintaxe, Dictionary<string, string> parametrosDePara, Dictionary<string, object> DicionarioDados)
        {
            return RegrasAnexos.ExecutarConsultaPersonalizada(sintaxe, parametrosDePara, DicionarioDados);
        }

        public void GravarEventos(IDTOArquivoVinculado arquivo)
        {
            using (IUauSqlUnitOfWork unitOfWorks = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IGestaoAnexosService anexoService = unitOfWorks.NewService<IGestaoAnexosService>();

                IEventos evento = anexoService.CreateNewEventos();

                // The event key concatenates number, user and company without separators. A null
                // company contributes an empty string.
                evento.Chave_ev = arquivo.Num_arq.ToString() + arquivo.UsrCad_arq + arquivo.Empresa_arq.ToString();
                evento.Objeto_ev = "Arquivo";
                evento.Data_ev = DateTime.Now.Date;
                evento.Hora_ev = DateTime.Now;
                evento.Evento_ev = "Exclusão";
                evento.Usuario_ev = ContextoSeguranca.UsuarioUAU;
                evento.Origem_ev = "Arquivos Vinculados";
                evento.Descricao_ev = string.Format("Número do arquivo: {0} Identificador do arquivo: {1}  Caminho do arquivo: {2} Usuário cadastro arquivo: {3}   Origem do arquivo: {4}",
                    arquivo.Num_arq, arquivo.Identificador_arq, arquivo.Caminho_arq, arquivo.UsrCad_arq, arquivo.Origem_arq);

                // The event insert runs inside its own unit of work and is committed right away.
                unitOfWorks.Begin();

                anexoService.InserirEventos(evento);

                unitOfWorks.Commit();
            }
        }

        /// <summary>
        /// The message is returned in both cases, so a warning can accompany a granted permission.
        /// </summary>
        public bool ValidarPermissoes(PermissaoAcesso permissao, out string mensagemRetorno)
        {
            string mensagemTemp = string.Empty;

            if (!UAUPermissao.ValidarPermissaoSemAlerta(PROGRAMA_PERMISSAO, permissao, out mensagemTemp))
            {
                mensagemRetorno = mensagemTemp;
                return false;
            }
            else
            {
                mensagemRetorno = mensagemTemp;
                return true;
            }
        }

        /// <summary>
        /// Gera um arquivo zip com arquivos vinculados.
        /// </summary>
        /// <param name="arquivos">Recebe uma lista de arquivos para gerar o zip.</param>
        /// <param name="mensagemRetorno">Retorna uma mensagem caso ocorrer algum problema.</param>
        public byte[] GerarArquivoZip(List<(string, int)> arquivos, out string mensagemRetorno)
        {
            mensagemRetorno = string.Empty;

            IGerenciamentoArquivosAnexos gerenciamento;
            int totalArquivos = 0;
            byte[] zipData;

            try
            {
                using (MemoryStream zipStream = new MemoryStream())
                {
                    gerenciamento = this;

                    if (arquivos == null)
                    {
                        return Array.Empty<byte>();
                    }

                    if (arquivos.Count == 0)
                    {
                        return Array.Empty<byte>();
                    }

                    // leaveOpen keeps the memory stream usable after the archive is disposed. The
                    // archive writes its central directory on disposal, so ToArray must come after
                    // this block.
                    using (ZipArchive zipArchive = new ZipArchive(zipStream, ZipArchiveMode.Create, leaveOpen: true))
                    {
                        foreach (var arquivo in arquivos)
                        {
                            if (arquivo.Item2 == 2)
                            {
                                if (gerenciamento != null)
                                {
                                    IConfiguracoesAWSS3 configS3 = gerenciamento.ObterConfiguracaoIntegracoesArmazenamento<IConfiguracoesAWSS3>(Talledex.UAU.Repositorio.Integracao.ChavesIntegracao.AnexoAWSS3);

                                    byte[] data = configS3.DownLoadArquivo(arquivo.Item1);

                                    if (data != null && data.Length > 0)
                                    {
                                        string nomeArquivo = Path.GetFileName(arquivo.Item1);

                                        // Entries are named only by file name, so two sources with
                                        // the same name produce duplicate entries in the zip.
                                        using (Stream entryStream = zipArchive.CreateEntry(nomeArquivo, CompressionLevel.Optimal).Open())
                                        using (MemoryStream memoryStream = new MemoryStream(data))
                                        {
                                            memoryStream.CopyTo(entryStream);
                                        }

                                        totalArquivos++;
                                    }
                                    else
                                    {
                                        string caminho;
                                        // The message shows the path with one leading backslash.
                                        // For example, "\\srv\a\b.pdf" is shown as "\srv\a\b.pdf".
                                        if (arquivo.Item1.StartsWith(@"\\"))
                                        {
                                            caminho = arquivo.Item1.Substring(2);
                                        }
                                        else
                                        {
                                            caminho = arquivo.Item1;
                                        }
                                        var caminhoFinal = @"\" + caminho;

                                        // Failures are appended to a single message and processing
                                        // continues, so one missing file does not stop the zip.
                                        mensagemRetorno += $"Verifique se o usuário de rede está correto (Utilitários → Configuração de Integração → Usuário de Rede), ou se o caminho está vazio ou não foi encontrado.: {caminhoFinal} ";

                                    }
                                }
                            }
                            else
                            {
                                // Local reads run as the network user, so shares that only that
                                // account can reach are still readable.
                                if (this.usuarioRede.ExisteUsuarioCadastrado())
                                {
                                    using (this.usuarioRede.AmbienteUsuarioExterno())
                                    {
                                        AdicionarArquivoLocal(arquivo.Item1, zipArchive, ref totalArquivos, ref mensagemRetorno);
                                    }
                                }
                                else
                                {
                                    AdicionarArquivoLocal(arquivo.Item1, zipArchive, ref totalArquivos, ref mensagemRetorno);
                                }
                            }
                        }
                    }

                    if (totalArquivos == 0)
                    {
                        return null;
                    }

                    // Exporta o stream final do zip para memória
                    return zipData = zipStream.ToArray();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        private void AdicionarArquivoLocal(string caminho, ZipArchive zipArchive, ref int quantidadeArq, ref string mensagemRetorno)
        {


            // A missing or unreachable file is reported in the message instead of throwing, and it
            // is not counted.
            if (File.Exists(caminho))
            {
                string nomeVinculo = Path.GetFileName(caminho);

                using (var entry = zipArchive.CreateEntry(nomeVinculo, CompressionLevel.Optimal).Open())
                using (FileStream origem = File.OpenRead(caminho))
                {
                    origem.CopyTo(entry);
                }

                quantidadeArq++;
            }
            else
            {
                string caminhoTemp;

                if (caminho.StartsWith(@"\\"))
                {
                    caminhoTemp = caminho.Substring(2);
                }
                else
                {
                    caminhoTemp = caminho;                   
                }

                // Shown with one leading backslash, as in the S3 branch. For example,
                // "\\srv\a\b.pdf" becomes "\srv\a\b.pdf".
                var caminhoFinal = @"\" + caminhoTemp;

                mensagemRetorno += $"Verifique se o usuário de rede está correto (Utilitários → Configuração de Integração → Usuário de Rede), ou se o caminho está vazio ou não foi encontrado.: {caminhoFinal} ";
            }
        }


        #endregion
    }
}
