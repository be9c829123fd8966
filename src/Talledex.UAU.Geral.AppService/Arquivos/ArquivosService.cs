/*
 * Exposes attachment, storage-configuration, e-mail and file-sharing operations by delegating to
 * helper objects and to an attachment-management service. That service is created lazily through
 * FabricaServicos and kept in a thread-static field, so every ArquivosService on the same thread
 * shares one instance until Dispose clears it. Linked-file calls convert the caller's objects to
 * DTOs, call the service, then copy content and pending messages back onto the caller's objects.
 * Storage settings are read and written one property at a time through reflection over
 * IArmazenamentoConfigLocal, keyed by property name. E-mail sending builds a message in an
 * instance field before sending it, and sharing serializes the request to JSON for a notification
 * call.
 */
using Talledex.UAU.AppService.Core.AppInicialize;
using Talledex.UAU.AppService.Core.Helpers;
using Talledex.UAU.Comp;
using Talledex.UAU.Comp.AtualizacaoAutomatica;
using Talledex.UAU.Geral.AppService.Arquivos.Entidades;
using Talledex.UAU.Geral.AppService.Arquivos.Interfaces;
using Talledex.UAU.Geral.AppService.Integracao.Armazenamento.Entidade;
using Talledex.UAU.Geral.AppService.Integracao.Armazenamento.Interfaces;
using Talledex.UAU.GestaoArmazenamentos.Interfaces.Anexos;
using Talledex.UAU.GestaoArmazenamentos.Interfaces.Configuracoes;
using Talledex.UAU.Helpers.Execucao;
using Talledex.UAU.Helpers.Sistema;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Repositorio;
using static Talledex.UAU.Repositorio.Integracao;
using Newtonsoft.Json;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.ServiceModel;
using Entidade = Talledex.UAU.Geral.AppService.Integracao.Armazenamento.Entidade;
using ResultStatus = Talledex.UAU.Helpers.Execucao.StatusReturn;
using ArquivoVinculado = Talledex.UAU.Geral.AppService.Arquivos.Entidades.ArquivoVinculado;

namespace Talledex.UAU.Geral.AppService.Arquivos {
    /// <summary>
    /// Implements IDisposable. Dispose releases only the attachment service held by the calling
    /// thread, so it should run on the thread that used the service.
    /// </summary>
    public class ArquivosService : ServicesBase, IGerenciadorAnexosConfiguracao, IDisposable {
        /// <summary>
        /// The attribute applies to the static field below. Each thread sees its own value, which
        /// starts as null on every new thread, so the servicosAnexos getter creates one service per
        /// thread.
        /// </summary>
        [ThreadStatic]

        static IGerenciamentoArquivosAnexos ValueServicosAnexos;

        #region Variáveis

        private GerConfiguracoesUAU gerConfiguracoesUAU { get; set; }
        private GerAnexo gerAnexo { get; set; }
        private GerConfiguracaoEmail gerConfiguracaoEmail { get; set; }
        /// <summary>
        /// Overwritten by the e-mail, validation and sharing methods and then returned, so each
        /// call replaces the previous result object.
        /// </summary>
        private ArquivoResultado resultado { get; set; }
        private GerUsuarios gerUsuarios { get; set; }
        /// <summary>
        /// Left null by the constructor and assigned anew only inside CompartilharArquivos.
        /// </summary>
        private GerAtualizacaoAutomatica gerAtualizacaoAutomatica { get; set; }
        /// <summary>
        /// Shared by the e-mail methods. Each send resets Sucesso to false before it does any work,
        /// so a value from an earlier call does not carry over.
        /// </summary>
        private ResultadoExecucao result { get; set; }
        /// <summary>
        /// Replaced by ConfigurarMensagemEmail on every send. The instance created in the
        /// constructor is never sent.
        /// </summary>
        private EmailMensagem emailMensagem { get; set; }
        private EmailSmtpServidor emailSmtpServidor { get; set; }
        private EnviarMail enviarMail { get; set; }
        #endregion

        /// <summary>
        /// Creates the helpers used by the configuration, attachment-history, e-mail and user
        /// methods. The attachment service itself is not created here; it is obtained on first use.
        /// </summary>
        public ArquivosService() : base() {
            gerConfiguracoesUAU = new GerConfiguracoesUAU();
            gerAnexo = new GerAnexo();
            gerConfiguracaoEmail = new GerConfiguracaoEmail();
            gerUsuarios = new GerUsuarios();
            result = new ResultadoExecucao();
            emailMensagem = new EmailMensagem();
            emailSmtpServidor = new EmailSmtpServidor();
            enviarMail = new EnviarMail();
        }

        /// <summary>
        /// Disposes and clears the current thread's service, so the next access on this thread
        /// creates a new one. Other threads keep their own instances. A full garbage collection is
        /// then forced.
        /// </summary>
        public void Dispose() {
            if (ValueServicosAnexos != null) {
                ValueServicosAnexos.Dispose();
                ValueServicosAnexos = null;
            }
            GC.SuppressFinalize(this);
            GC.Collect();
        }



        #region Novos Anexos

        /// <summary>
        /// Lazy getter: creates the service on the first access from each thread and returns the
        /// same object on later accesses from that thread.
        /// </summary>
        IGerenciamentoArquivosAnexos servicosAnexos {
            get {
                if (ValueServicosAnexos == null)
                    ValueServicosAnexos = FabricaServicos.CriarInstanciaObjeto<IGerenciamentoArquivosAnexos>();

                return ValueServicosAnexos;
            }
        }

        public IResultValue<bool> ValidarUsoContextoArquivos() => servicosAnexos.ValidarUsoContextoArquivosAnexos();

        /// <summary>
        /// Wraps the key in a DTOAnexo, asks the service for the linked files of that key and
        /// converts each result to the caller's type T.
        /// </summary>
        public T[] BuscarArquivosVinculados<T>(IAnexo chaveAnexo) where T : class, IArquivoVinculado =>
            servicosAnexos.MontarArquivosVinculadoPorChave<ArquivoVinculado>(new DTOAnexo(chaveAnexo))
                .Select((x) => ArquivoVinculado.CreateToIArquivoVinculado<T>(x)).ToArray();

        /// <summary>
        /// Same conversion as BuscarArquivosVinculados, but the service also filters the linked
        /// files by strCaminho_arq.
        /// </summary>
        public T[] BuscarArquivosVinculadosPorCaminho<T>(IAnexo chaveAnexo, string strCaminho_arq) where T : class, IArquivoVinculado =>
            servicosAnexos.MontarArquivosVinculadoPorCaminho<ArquivoVinculado>(new DTOAnexo(chaveAnexo), strCaminho_arq)
                .Select((x)=> ArquivoVinculado.CreateToIArquivoVinculado<T>(x)).ToArray();
        /// <summary>
        /// Método auxiliar para verificar se arquivo a ser aberto está na máquina
        /// </summary>
        public bool VerificarDownloadArquivo(IArquivoVinculado arquivo) {
            // The caller's object is converted to a DTO because the service fills the DTO, not the
            // original object.
            IDTOArquivoVinculado dtoArq = ArquivoVinculado.ConvertToIDTOArquivoVinculado(arquivo);
            IResultValue<bool> retorno = servicosAnexos.CarregarArquivoVinculado(dtoArq);
            if (retorno.Status == ResultStatus.OK) {
                // File content is copied back only when the load succeeded, so the caller keeps
                // its previous content on failure.
                arquivo.ConteudoArquivo = dtoArq.ConteudoArquivo;
            }
            // Pending messages are copied on success and on failure, so the caller can show why
            // the load did not succeed.
            arquivo.MensagensPendencias = dtoArq.MensagensPendencias;
            return retorno.Status == ResultStatus.OK;
        }

        /// <summary>
        /// A null or empty name returns every active storage integration. Any other name returns a
        /// one-element array that wraps the configuration found for that name.
        /// </summary>
        public ITipoArmazenamento[] CarregarInformacoesIntegracoes(string integracaoNome = "") {
            ITipoArmazenamento[] retorno;
            if (string.IsNullOrEmpty(integracaoNome)) {
                retorno = servicosAnexos.ObterTodasIntegracoesArmazenamentoAtivas()
                    .Select((x) => new Entidade.TipoArmazenamento(x)).ToArray();
            } else {
                var x = servicosAnexos.ObterConfiguracaoIntegracoesArmazenamento<IConfiguracoesBase>(integracaoNome, false);
                retorno = new ITipoArmazenamento[] { new Entidade.TipoArmazenamento(x) };
            }
            return retorno;
        }


        /// <summary>
        /// Lists folders and maps each one to an Arquivo entry with Tipo "Diretorio", isArquivo
        /// false and no extension.
        /// </summary>
        public List<IArquivo> ObterEstruturaDiretorios(string pasta, byte origem, bool todasPastas = true) {

            // An origem of 0 is sent as 99, and any other value is sent unchanged. For example, 0
            // becomes 99 and 5 stays 5.
            var retorno = servicosAnexos.ListaPastas(todasPastas, pasta, origem == 0 ? (byte)99 : origem);
            if (retorno.Status == ResultStatus.OK) {
                List<Entidade.Arquivo> resultado = new List<Entidade.Arquivo>();
                foreach (var item in retorno.Content) {
                    resultado.Add(new Entidade.Arquivo() {
                        Nome = item.Nome,
                        Url = item.CaminhoCompleto,
                        Tipo = "Diretorio",
                        isArquivo = false,
                        Extensao = string.Empty,
                        Parent = item.Parente
                    });
                }
                return resultado.ToList<IArquivo>();
            } else if (retorno.Status == ResultStatus.InternalServerError
                && retorno.Errors != null
                && retorno.Errors.Length > 0) {
                // InternalServerError with at least one error rethrows the first error's exception
                // object. BadRequest returns an empty list. Any other status, including
                // InternalServerError with no errors, throws the generic not-found message.
                throw retorno.Errors[0].Exception;
            } else if (retorno.Status == ResultStatus.BadRequest) {
                return new List<IArquivo>();
            } else {
                throw new Exception($"Os diretórios da pasta ( { pasta } ) não foram encontrados ou está sem permissão na mesma");
            }
        }

        /// <summary>
        /// Activator.CreateInstance&lt;T&gt; needs a public parameterless constructor on T. The
        /// service's IdIntegracao is mapped to IdConfigLocal, and LocalRedeSalvarAnexos is mapped
        /// to WCaminhoFoto.
        /// </summary>
        public T ObterConfiguracaoUsoAnexos<T>() where T : class, IArmazenamentoConfigLocal {
            var retorno = servicosAnexos.ObterConfiguracoesUsoAnexos();
            
            var _retorno = Activator.CreateInstance<T>();
            _retorno.UsaCompactarArquivos = retorno.UsaCompactarArquivos;
            _retorno.IdConfigLocal = retorno.IdIntegracao;
            _retorno.OcultarCaminhoAnexos = retorno.OcultarCaminhoAnexos;
            _retorno.UsaCategoriaUpload = retorno.UsaCategoriaUpload;
            _retorno.UsaCompactarArquivos = retorno.UsaCompactarArquivos;
            _retorno.WCaminhoFoto = retorno.LocalRedeSalvarAnexos;
            _retorno.TamanhoMaximoUpload = retorno.TamanhoMaximoUpload;
            _retorno.AbrirArquivosNaOrigem = retorno.AbrirArquivosNaOrigem;
            return _retorno;
        }

        /// <summary>
        /// Saves a file sent by a caller as a new linked file. It resolves the attachment key,
        /// builds a DTO rooted in the network folder, checks that the relative path stays inside
        /// that folder, and then saves. Every failure reaches the caller as an exception.
        /// </summary>
        public bool GravarArquivo<T>(T request, byte origem = 99) where T : class, IArquivo {
            try {
                string strConstanteGeral = string.Empty;
                string strValor = string.Empty;
                // Translates the request's identifier into the general constant and key value. If
                // no match is found, an exception is thrown before anything is created.
                if (!servicosAnexos.GetValorConstanteEChavePorIdentificador(request.Identificador, out strConstanteGeral, out strValor))
                    throw new Exception("Não foi localizado a chave de identificação deste anexo no uau. " +
                        "Se a chave foi informada corretamente, execute o assistente de atualização automática do UAU. " +
                        "Se essa operação já foi realizada, entre em contato com o suporte para maiores esclarecimentos.");

                // The new DTO supplies PastaRede, the network folder that the request path is made
                // relative to.
                var dtoArq = servicosAnexos.CriarNovoArquivoVinculado<ArquivoVinculado>(strConstanteGeral, strValor, request.Empresa, null, origem);
                string caminho = string.Empty;
                // Strips the network-folder prefix with a case-sensitive StartsWith. For example,
                // with PastaRede "\\srv\anexos", "\\srv\anexos\obra\a.pdf" becomes "\obra\a.pdf".
                // A prefix that differs only in case is not stripped, and the path stays rooted.
                if (request.Caminho.StartsWith(dtoArq.PastaRede))
                    dtoArq.Caminho_arq = request.Caminho.Substring(dtoArq.PastaRede.Length);
                else
                    dtoArq.Caminho_arq = request.Caminho;

                // Drops one leading backslash. Path.Combine returns its second argument unchanged
                // when that argument is rooted, so keeping "\obra\a.pdf" would discard PastaRede.
                if (dtoArq.Caminho_arq.StartsWith(@"\"))
                    caminho = dtoArq.Caminho_arq.Substring(1);
                else
                    caminho = dtoArq.Caminho_arq;

                // A path that is still rooted, such as an unstripped "\\srv\outro\a.pdf", or one
                // with a ".." segment is rejected here, before any data is written.
                if (!CaminhoRelativoDentroDaPasta(caminho))
                    throw new InvalidOperationException($"O caminho informado ( { request.Caminho } ) não pertence à pasta de anexos.");

                dtoArq.CaminhoCompleto = Path.Combine(dtoArq.PastaRede, caminho);
                dtoArq.ConteudoArquivo = request.bytes;
                // Only the date part is stored, and the time of day is dropped.
                dtoArq.DataCad_arq = DateTime.Now.Date;
                dtoArq.Empresa_arq = request.Empresa;
                // Normalizes the extension to a leading dot. For example, "pdf" becomes ".pdf" and
                // ".pdf" stays unchanged.
                dtoArq.Extensao = request.Extensao.StartsWith(".") ? request.Extensao : $".{request.Extensao}";
                dtoArq.Nome = request.Nome;
                dtoArq.NumArc_arq = null;
                dtoArq.UsrCad_arq = request.Usuario;
                var retorno = servicosAnexos.SalvarArquivoVinculado(dtoArq, false);
                if (retorno.Content)
                    return true;

                // The error text is the pending messages joined by newlines. When Errors is not
                // null, ". " followed by a blank line and the first error's message is appended.
                string msgErroValidacao = string.Empty;
                if (retorno.Errors != null) {
                    msgErroValidacao += ". \n\n";
                    msgErroValidacao += retorno.Errors[0].Exception.Message;
                }
                throw new InvalidOperationException(string.Join("\n", dtoArq.MensagensPendencias) + msgErroValidacao);
            } catch (Exception) {
                throw;
            }
        }


        /// <summary>
        /// Checks a path relative to the attachment folder. An empty path is accepted because it
        /// stands for the folder itself, and a rooted path is rejected. Both separator characters
        /// split the path, and a segment made only of dots and spaces that contains ".." is
        /// rejected. For example, "obra\..\x" and "obra\ .. \x" are rejected, while "obra\v1..2\x"
        /// is accepted.
        /// </summary>
        private static bool CaminhoRelativoDentroDaPasta(string caminho) {
            if (string.IsNullOrEmpty(caminho))
                return true;
            if (Path.IsPathRooted(caminho))
                return false;
            return !caminho.Split(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar)
                .Any(x => x.Contains("..") && x.Trim(' ', '.').Length == 0);
        }

        /// <summary>
        /// Asks the service for a new empty linked file for the given constant, key and company,
        /// and converts it to the caller's type T.
        /// </summary>
        public T CriarNovoArquivoVinculadoBase<T>(string constGeral, string chGeral, int? empresa, Dictionary<string, object> dicionarioDados, byte origem = 99) where T : class, IArquivoVinculado {
            return ArquivoVinculado.CreateToIArquivoVinculado<T>(servicosAnexos.CriarNovoArquivoVinculado<ArquivoVinculado>(constGeral, chGeral, empresa, dicionarioDados, origem));
        }

        /// <summary>
        /// nomeArquivo is set from the DTO's Caminho_arq whether or not the save succeeded. On
        /// failure, the caller's MensagensPendencias is replaced by the DTO's pending messages
        /// followed by every error message. On success, those messages are left untouched.
        /// </summary>
        public bool GravarArquivosVinculados<T>(T arquivo, bool arquivoIncluso, ref string nomeArquivo, int qtdRegistrosSelecionadosGrid, bool novoVinculo) where T : class, IArquivoVinculado {
            IDTOArquivoVinculado dtoArq = ArquivoVinculado.ConvertToIDTOArquivoVinculado(arquivo);
            IResultValue<bool> retorno = servicosAnexos.SalvarArquivoVinculado(dtoArq, arquivoIncluso, qtdRegistrosSelecionadosGrid, novoVinculo);
            nomeArquivo = Path.GetFileName(dtoArq.Caminho_arq);
            if (!retorno.Content) {
                List<string> sdfd = new List<string>();
                sdfd.AddRange(dtoArq.MensagensPendencias);
                if (retorno.Errors != null  && retorno.Errors.Length > 0) {
                    sdfd.AddRange(retorno.Errors.Select((x) => x.Exception.Message)
                    .ToArray());
                }
                arquivo.MensagensPendencias = sdfd.ToArray();
            }
            return retorno.Content;

        }

        /// <summary>
        /// dtoArq is passed by ref, so the service may replace it, and the messages are read from
        /// whatever object it points to after the call. The caller's arquivo variable itself is
        /// never reassigned. Its messages change only on failure, in the same way as in
        /// GravarArquivosVinculados.
        /// </summary>
        public bool ExcluirArquivoVinculados<T>(ref T arquivo, bool ExcluirArquivo) where T : class, IArquivoVinculado {
            IDTOArquivoVinculado dtoArq = ArquivoVinculado.ConvertToIDTOArquivoVinculado(arquivo);
            IResultValue<bool> retorno = servicosAnexos.ExcluirArquivoVinculado(ref dtoArq, ExcluirArquivo);
            if (!retorno.Content) {
                List<string> sdfd = new List<string>();
                sdfd.AddRange(dtoArq.MensagensPendencias);
                if (retorno.Errors != null  && retorno.Errors.Length > 0) {
                    sdfd.AddRange(retorno.Errors.Select((x) => x.Exception.Message)
                    .ToArray());
                }
                arquivo.MensagensPendencias = sdfd.ToArray();
            }
            return retorno.Content;

        }
        /// <summary>
        /// Fetches the AWS S3 integration configuration under its fixed key and returns the bytes
        /// that configuration downloads for relativePath.
        /// </summary>
        public byte[] BuscarArquivoAnexoAwSs3(string relativePath) {
            return servicosAnexos.ObterConfiguracaoIntegracoesArmazenamento<IConfiguracoesAWSS3>(ChavesIntegracao.AnexoAWSS3, false).DownLoadArquivo(relativePath);
        }

        /// <summary>
        /// Queries the usage configuration with an empty identifier and no company or data
        /// dictionary.
        /// </summary>
        public IConfiguracaoSelecionarArquivos ConsultarConfiguracaoUsoAnexoVazio()
            => servicosAnexos.ConsultarConfiguracaoUsoAnexo<ArquivoVinculado, ConfiguracaoSelecionarArquivos>(string.Empty, null, null);

        public IConfiguracaoSelecionarArquivos ConsultarConfiguracaoUsoAnexo(string identificador, int? empresa
            , Dictionary<string, object> dadosDiconario)
            => servicosAnexos.ConsultarConfiguracaoUsoAnexo<ArquivoVinculado, ConfiguracaoSelecionarArquivos>(identificador, empresa, dadosDiconario);

        /// <summary>
        /// Builds a temporary linked-file item from a full path and asks the service for a
        /// provisional name. For example, "C:\tmp\foto.jpg" gives Caminho_arq "foto.jpg" and
        /// Extensao ".jpg". The item is marked as existing, with NumArc_arq set to 0.
        /// </summary>
        public string MontarNomeArquivoProvisorio(string caminhoNomeArquivo, string constGeral, string chGeral, int? empresa, Dictionary<string, object> dicionarioDados) {
            var itemAnexo = servicosAnexos.CriarNovoArquivoVinculado<ArquivoVinculado>(constGeral, chGeral, empresa, dicionarioDados, (byte)99);
            itemAnexo.Caminho_arq = Path.GetFileName(caminhoNomeArquivo);
            itemAnexo.CaminhoCompleto = caminhoNomeArquivo;
            itemAnexo.NumArc_arq = 0;
            itemAnexo.Existe = true;
            itemAnexo.Extensao = Path.GetExtension(caminhoNomeArquivo);
            return servicosAnexos.MontarNomeProvisorioArquivo(itemAnexo);
        }


        /// <summary>
        /// OK maps each folder through IOPastaArquivo.GetNew. If there are errors, a single
        /// exception is thrown carrying their messages, a header line and their stack traces.
        /// Otherwise, service messages are thrown joined by newlines. With neither errors nor
        /// messages, the method returns null, so callers must handle a null array.
        /// </summary>
        public IIOPastaArquivo[] BuscarPastas(string localPesquisa, bool buscarSubPastas) {
            var retorno = servicosAnexos.ListaPastas(buscarSubPastas, localPesquisa, (byte)99);
            if (retorno.Status == ResultStatus.OK) {
                return retorno.Content.Select(x => IOPastaArquivo.GetNew(x)).ToArray();
            } else if (retorno.Errors != null && retorno.Errors.Length > 0) {
                List<string> msg = retorno.Errors.Select(x => x.Exception.Message).ToList();
                msg.Add("Detalhes técnicos para o suporte:");
                msg.AddRange(retorno.Errors.Select(x => x.Exception.StackTrace).ToArray());
                throw new Exception(string.Join("\n", msg.ToArray()));
            } else if (retorno.Messages != null && retorno.Messages.Length > 0) {
                throw new Exception(retorno.GetMessages("\n"));
            } else {
                return null;
            }
        }

        /// <summary>
        /// Same status handling as BuscarPastas, including the null result, but lists files instead
        /// of folders.
        /// </summary>
        public IIOPastaArquivo[] BuscarArquivos(string localPesquisa, bool buscarSubPastas) {
            var retorno = servicosAnexos.ListaArquivos(buscarSubPastas, localPesquisa, (byte)99);
            if (retorno.Status == ResultStatus.OK) {
                return retorno.Content.Select(x => IOPastaArquivo.GetNew(x)).ToArray();
            } else if (retorno.Errors != null && retorno.Errors.Length > 0) {
                List<string> msg = retorno.Errors.Select(x => x.Exception.Message).ToList();
                msg.Add("Detalhes técnicos para o suporte:");
                msg.AddRange(retorno.Errors.Select(x => x.Exception.StackTrace).ToArray());
                throw new Exception(string.Join("\n", msg.ToArray()));
            } else if (retorno.Messages != null && retorno.Messages.Length > 0) {
                throw new Exception(retorno.GetMessages("\n"));
            } else {
                return null;
            }
        }


        /// <summary>
        /// The four checks are not exclusive, so an item that passes more than one is added once
        /// for each check it passes. A null element, or a null array, throws a
        /// NullReferenceException.
        /// </summary>
        public T[] ConverterAnexo<T>(object[] itensAnexos) where T : class, IAnexo {
            List<T> listaAnexo = new List<T>();
            foreach (object item in itensAnexos) {
                if (item.GetType().Equals(typeof(Comp.Anexos.Anexo))) {
                    var compAnexo = item as Comp.Anexos.Anexo;
                    listaAnexo.Add(ConverterModelParaInfo<T>(compAnexo));
                }
                if (item.GetType().Equals(typeof(List<Comp.Anexos.Anexo>))) {
                    (item as List<Comp.Anexos.Anexo>).ForEach(x => listaAnexo.Add(ConverterModelParaInfo<T>(x)));
                }

                // For a list whose items are IAnexo, each item is cast to T. Every item must
                // really be of the requested type.
                if (TiposHelpers.IsTypeIlist(item.GetType()) &&
                (typeof(IAnexo)).IsAssignableFrom(TiposHelpers.GetItemListType(item as IList)))
                    listaAnexo.AddRange((item as IList).Cast<T>().ToArray());

                if ((typeof(IAnexo)).IsAssignableFrom(item.GetType())) {
                    // The direct cast throws InvalidCastException when the item implements IAnexo
                    // but is not of type T.
                    listaAnexo.Add((T)item);
                }
            }
            // Gives every result a non-null DicionarioDados. T is a reference type, so the
            // caller's own objects are changed as well. ToArray runs the Select immediately.
            return listaAnexo.Select(x => {
                if (x.DicionarioDados == null) { x.DicionarioDados = new Dictionary<string, object>(); }
                return x;
            }).ToArray();
        }


        #endregion

        /// <summary>
        /// Only InternalServerError is reported: mensagens becomes the first error's
        /// AdditionalMessage, a newline and its exception message, and the method returns null.
        /// Every other status returns Content with an empty message.
        /// </summary>
        public DataTable ExecutarConsultaPersonalizadaTags(string sintaxe,
            Dictionary<string, string> parametros, Dictionary<string, object> dicionarioDados, out string mensagens) {
            var retorno = servicosAnexos.ExecutarConsultaTagsPersonalizada(sintaxe, parametros, dicionarioDados);
            if (retorno.Status == ResultStatus.InternalServerError) {
                mensagens = retorno.Errors[0].AdditionalMessage + "\n" + retorno.Errors[0].Exception.Message;
                return null;
            }
            mensagens = string.Empty;
            return retorno.Content;
        }

        #region Configuração de Local
        public void GravarConfiguracaoArquivo<T>(T confArquivo, string user) where T : class, IArmazenamentoConfigLocal {
            // The previous values are read before any write, so the event text can still show the
            // old value after the new one is saved.
            var confAnterior = (IArmazenamentoConfigLocal)ConsultarConfiguracaoArquivo<T>();
            // For an interface type, GetProperties returns only the properties declared directly
            // on it. Properties added by T, or inherited from other interfaces, are neither saved
            // nor loaded.
            var propriedades = typeof(IArmazenamentoConfigLocal).GetProperties();
            //Nome do campo no banco é o mesmo de memória
            bool mudou = false;
            foreach (var propriedade in propriedades) {
                // GravarConfigGerais sets mudou when the stored value changed, and only then is an
                // event recorded. A null property value is written as an empty string.
                gerConfiguracoesUAU.GravarConfigGerais("ConfGeral", propriedade.Name, Convert.ToString(propriedade.GetValue(confArquivo)), ref mudou);
                if (mudou) {
                    GravarEventosAlteracoesConfiguracaoArquivo(propriedade.Name, Convert.ToString(propriedade.GetValue(confArquivo)), confAnterior, user);
                }
            }
        }

        /// <summary>
        /// Each property is read from "ConfGeral" under its own name, with "-1" as the default. An
        /// empty stored value leaves the property at the value set by T's constructor.
        /// </summary>
        public T ConsultarConfiguracaoArquivo<T>() where T : class, IArmazenamentoConfigLocal {
            T itemConfig = Activator.CreateInstance<T>();
            var propriedades = typeof(IArmazenamentoConfigLocal).GetProperties();
            //Nome do campo no banco é o mesmo de memória
            foreach (var propriedade in propriedades) {
                string nm_conf = gerConfiguracoesUAU.ConsultarConfigGerais("ConfGeral", propriedade.Name, "-1");
                if (!string.IsNullOrEmpty(nm_conf)) {
                    object valor;
                    if (propriedade.PropertyType == typeof(bool)) {
                        // A bool is true only for "1" or for "true" in any case. Every other text,
                        // including the default "-1", gives false.
                        valor = nm_conf == "1" || nm_conf.Equals("true", StringComparison.OrdinalIgnoreCase);
                    } else {
                        // Other types use Convert.ChangeType. For example, "-1" becomes -1 for an
                        // int property, while text such as "abc" throws a FormatException.
                        valor = Convert.ChangeType(nm_conf, propriedade.PropertyType);
                    }
                    propriedade.SetValue(itemConfig, valor);
                }
            }
            return itemConfig;
        }


        /// <summary>
        /// Grava os eventos de alteração da configuração de arquivo
        /// </summary>
        public void GravarEventosAlteracoesConfiguracaoArquivo(string strNmConfig, string strValorNovo, IArmazenamentoConfigLocal strValorAntigos, string usuario) {
            GerEventos GerEventos = new GerEventos();
            EventosInfo EventosInfo = new EventosInfo();
            EventosInfo = GerEventos.MontarInfoEventos("", "ConfGeral", "Alteração", usuario, "Configurações Gerais", "");
            if (strNmConfig == "wTamanhoMaxArquivo") {
                EventosInfo.Chave_ev = "Tamanho Máximo Arquivo Vinculado - " + strValorAntigos.TamanhoMaximoUpload.ToString() + "/" + strValorNovo;
                GerEventos.InserirEventos(EventosInfo);
            } else if (strNmConfig == "WCaminhoFoto") {
                EventosInfo.Chave_ev = "Caminho Foto - " + strValorNovo;
                GerEventos.InserirEventos(EventosInfo);
            }
        }
        #endregion

        #region Anexos

        public List<T> ConsultarHistoricoArquivoVinculado<T>(List<string> CaminhoArq = null, DateTime? DataInicio = null, DateTime? DataFim = null) where T : class, IHistoricoArquivoVinculado {
            // When neither date is given, both are sent as DateTime.MinValue. If only one is
            // given, the missing one is sent as DateTime.MinValue.
            if (!DataInicio.HasValue && !DataFim.HasValue) {
                DataInicio = DateTime.MinValue;
                DataFim = DateTime.MinValue;
            }
            var lst = ConvertToList<T>(gerAnexo.ConsultarHistoricoArquivoVinculado(CaminhoArq,
                DataInicio.GetValueOrDefault(), DataFim.GetValueOrDefault()).GetDataSet().Tables[0]);
            // Splits each stored full path into folder and file name. For example, "\\srv\a\b.pdf"
            // gives Local_arq "\\srv\a" and Caminho_harq "b.pdf".
            foreach (var item in lst) {
                item.Local_arq = Path.GetDirectoryName(item.CaminhoNomeArq);
                item.Caminho_harq = Path.GetFileName(item.CaminhoNomeArq);
            }
            return lst;
        }


        /// <summary>
        /// Converts the history model to HistoricoArquivoVinculadoInfo before writing it.
        /// </summary>
        public void GravarHistoricoArquivoVinculado<T>(IHistoricoArquivoVinculado Historico) {
            gerAnexo.GravarHistoricoArquivoVinculado(ConverterModelParaInfo<HistoricoArquivoVinculadoInfo>(Historico));
        }



        /// <summary>
        /// Returns the rows of the first table of the query result, converted to T.
        /// </summary>
        public List<T> ConsultarArquivoVinculadoPorCaminho<T>(string caminho) where T : class, IArquivoVinculado {
            return ConvertToList<T>(gerAnexo.ConsultarArqVincPorCaminho(caminho).GetDataSet().Tables[0]);
        }

        public void AtualizarCaminhoArquivoVinculado(string CaminhoArq, string CaminhoArqNovo) {
            gerAnexo.AtualizarCaminhoArquivoVinculado(CaminhoArq, CaminhoArqNovo);
        }

        #endregion

        #region Envio de E-mail
        /// <summary>
        /// Initializes the SMTP server from the user's account. Only when that succeeds is the
        /// message built and sent. ConfigurarMensagemEmail must run first, because the sender is
        /// given the current emailMensagem.
        /// </summary>
        public IArquivosResultado EnviarEmail<T>(T item, string usr) where T : class, IEnviarEmail {
            // result and resultado are instance fields reused across calls. emailMensagem is
            // created anew for each message, so earlier recipients are not kept.
            result.Sucesso = false;
            var envio = emailSmtpServidor.InicializarServidor(EmailSmtpServidor.TipoContaEmail.Usuario, usr, 0);
            // Failure is detected by comparing the textual form with false.ToString(), which is
            // "False". Any other text lets sending continue.
            if (envio.ToString().Equals(false.ToString())) {
                result.Mensagem = "Não foi possível iniciar a configuração do e-mail para o usuário " + usr + "\nVerifique as configurações de e-mail para este usuário. Não será possível enviar o e-mail.";
                resultado = new ArquivoResultado(result.Mensagem, result.Sucesso);
                return resultado;
            }
            ConfigurarMensagemEmail(item);
            return ProcessarEnvioEmail(item);
        }

        /// <summary>
        /// Same flow as EnviarEmail, but the server is initialized from the e-mail pattern number
        /// with an empty user.
        /// </summary>
        public IArquivosResultado EnviarEmialPorPadrao<T>(T item, int padraoEmail) where T : class, IEnviarEmail {
            result.Sucesso = false;
            var envio = emailSmtpServidor.InicializarServidor(EmailSmtpServidor.TipoContaEmail.PadraoEmail, string.Empty, padraoEmail);
            if (envio.ToString().Equals(false.ToString())) {
                result.Mensagem = $"Não foi possível iniciar a configuração do padrão de e-mail {padraoEmail} \n" +
                  $"Verifique as configurações de e-mail para este padrão. Não será possível enviar o e-mail.";
                resultado = new ArquivoResultado(result.Mensagem, result.Sucesso);
                return resultado;
            }
            ConfigurarMensagemEmail(item);
            return ProcessarEnvioEmail(item);
        }

        /// <summary>
        /// Hands the initialized server and the current message to the sender. The result's Sucesso
        /// flag carries the value returned by EnviarEmail. An exception becomes an unsuccessful
        /// result that holds the exception's message.
        /// </summary>
        private IArquivosResultado ProcessarEnvioEmail<T>(T item) {
            enviarMail.Inicializador(emailSmtpServidor, emailMensagem);

            try {
                result.Sucesso = enviarMail.EnviarEmail();
                resultado = new ArquivoResultado("E-mail enviado com sucesso.", result.Sucesso);
            } catch (Exception ex) {
                resultado = new ArquivoResultado(ex.Message, false);
            }
            return resultado;
        }

        private void ConfigurarMensagemEmail<T>(T item) where T : class, IEnviarEmail {
            emailMensagem = new EmailMensagem();
            // Blind copies are added only when CopiaOculta is true and the text is non-empty.
            if (item.CopiaOculta && !string.IsNullOrEmpty(item.TextoCopiaOculta)) {
                string[] copiaOculta = item.TextoCopiaOculta.Split(';');
                for (int i = 0; i < copiaOculta.Length; i++) {
                    if (!string.IsNullOrEmpty(copiaOculta.GetValue(i).ToString())) {
                        emailMensagem.AddCopiaOculta(copiaOculta.GetValue(i).ToString());
                    }
                }
            }

            string[] enderecos = item.EmailDestinatario.Split(';');
            for (int i = 0; i < enderecos.Length; i++) {
                if (!string.IsNullOrEmpty(enderecos.GetValue(i).ToString())) {
                    emailMensagem.AddDestinatario(enderecos.GetValue(i).ToString());
                }
            }

            emailMensagem.Remetente = item.Remetente;
            emailMensagem.Assunto = item.Assunto;
            emailMensagem.Conteudo = item.corpoEmail;
            emailMensagem.ConfirmaEntrega = item.confirmarRecebimento;
            emailMensagem.ConfirmaLeitura = item.confirmarLeitura;

            // Each dictionary entry becomes one attachment: the value is passed first and the key
            // second.
            if (item.NomeEArquivos != null) {
                foreach (var chave in item.NomeEArquivos.Keys) {
                    emailMensagem.AddAnexoStream(item.NomeEArquivos[chave], chave);
                }
            }
        }

        /// <summary>
        /// The recordset returned for the pattern search is converted to a DataSet, and its first
        /// table is mapped to T. The local result hides the instance field of the same name.
        /// </summary>
        public List<T> BuscarPadraoEmail<T>(int tipoEmail, string empresa) {
            var result = gerConfiguracaoEmail.BuscarPadraoEmail(tipoEmail, empresa, "");
            return ConvertToList<T>(MetodosGerais.RetornaDataSet(result).Tables[0]);
        }

        public int ConsultarTipodeEmail(int empresa) {
            return gerConfiguracaoEmail.ConsultarTipoDeEmail(empresa);
        }

        /// <summary>
        /// Looks up senders for the user and pattern, and maps the first table of the recordset to
        /// T.
        /// </summary>
        public List<T> BuscarRemetentes<T>(string usr, int numPadrao) {
            UAUADODB.Recordset result = gerConfiguracaoEmail.ConsultarRemetente(usr, string.Empty, string.Empty, numPadrao);
            return ConvertToList<T>(MetodosGerais.RetornaDataSet(result).Tables[0]);
        }

        /// <summary>
        /// Uses a new validator on each call and copies its message and success flag into the
        /// shared resultado field.
        /// </summary>
        public IArquivosResultado ValidarEmail(string email) {
            var result = new GerMailInterno().ValidaEmail(email);
            resultado = new ArquivoResultado(result.Mensagem, result.Sucesso);
            return resultado;
        }

        public List<T> BuscarDestinatarios<T>() where T : class, IPessoaUsuario {
            var emailDestinatario = gerConfiguracaoEmail.ConsultarEmailDestinatarios();
            List<T> listaEmailDest = new List<T>();
            foreach (var item in emailDestinatario) {
                listaEmailDest.Add(ConverterModelParaInfo<T>(item));
            }
            return listaEmailDest;
        }

        #endregion

        #region Busca de Usuários mobile - Compartilhar Arquivos

        public List<T> ConsultarUsuarios<T>() where T : class, IUsuarioMobile {
            return ConvertToList<T>(gerUsuarios.ConsultarUsuariosMobile().GetDataSet().Tables[0]);
        }
        #endregion



        #region Novas Integrações - Compartilhar Arquivos

        /// <summary>
        /// Reads the company code from configuration with the default "-1". int.Parse runs outside
        /// the try, so a non-numeric stored value throws a FormatException to the caller.
        /// </summary>
        public IArquivosResultado CompartilharArquivos<T>(T arquivosCompartilhados) where T : class, ICompartilharArquivos {
            gerAtualizacaoAutomatica = new GerAtualizacaoAutomatica();
            var empresa = int.Parse(gerConfiguracoesUAU.ConsultarConfigGerais("ConfGeral", "WCodigoEmpresaTalledex", "-1"));
            // Marking serialization errors as handled makes Json.NET skip the members that fail,
            // instead of stopping the whole serialization.
            JsonSerializerSettings jsonSerializerSettings = new JsonSerializerSettings {
                Error = (se, ev) => { ev.ErrorContext.Handled = true; }
            };
            var texto = JsonConvert.SerializeObject(arquivosCompartilhados, jsonSerializerSettings);
            //Solicitando a EO para notificar. como parâmetros passamos a empresa, os arquivos e o numero do aplicativo (4 = Arquivos)
            try {
                // Errors raised while sending the notification become an unsuccessful result that
                // holds the exception message.
                gerAtualizacaoAutomatica.EnviarNotificacao(empresa, texto, (byte)4);
                resultado = new ArquivoResultado("Arquivos Compartilhados com Sucesso.", true);

            } catch (Exception ex) {
                resultado = new ArquivoResultado(ex.Message, false);
            }
            return resultado;
        }



        #endregion

        #region Comentado
        public bool MoverArquivo(string arquivoOrigem, string arquivoDestino) {
            return false;
        }

        public bool MoverArquivo(List<string> listaDeArquivos, string caminhoOrigem, string caminhoDestino) {
            return false;
        }

        public DirectoryInfo[] RetornaDiretorios(string diretorio) {
            return new DirectoryInfo[0];
        }

        public FileInfo[] RetornaArquivos(string diretorio) {
            return new FileInfo[0];
        }

        bool executou { get; set; }

        public FileInfo RetornaInfoArquivo(string diretorio) {
            return new FileInfo("");
        }

        public DirectoryInfo RetornaInfoDiretorio(string diretorio) {
            return new DirectoryInfo("");
        }

        public List<T> ListarArquivo<T>(string caminho) where T : class, IArquivo {
            return new List<T>();
        }

        public bool IsArquivo(string camimho) {
            return false;
        }

        public bool IsDrive(string camimho) {
            return false;
        }

        public bool VerificaAcessoAoDiretorio(string pasta, bool lancarExcessao = false) {
            return false;
        }



        #endregion

        #region CONTROLE DE ACESSOS E SECURITY

        //Faz o controle de instancia do Service WCF, quando lançado um exception
        public static bool CreateNewInstance {
            get;
            set;
        }


        public static DateTime TempoExpirado {
            get;
            set;
        }

        /// <summary>
        /// Grava Log de Exclusão de Arquivos Vinculados
        /// </summary>
        /// <param name="arquivoVinculado">arquivo vinculado que esta sendo excluído</param>
        public void GravaLogEventosExclusãoArquivoVinculado<T> (T arquivoVinculado) where T : class, IArquivoVinculado {
            // Converts the caller's object to a DTO and has the service record the deletion event
            // from it.
            IDTOArquivoVinculado dtoArq = ArquivoVinculado.ConvertToIDTOArquivoVinculado(arquivoVinculado);
            servicosAnexos.GravarEventos(dtoArq);
        }


        /// <summary>
        /// Sets the shared static flag and returns the new exception without throwing it, so the
        /// caller must throw it. Only the message of ex is carried into the new exception.
        /// </summary>
        private Exception ValidarErrosServicos(EndpointNotFoundException ex, string mensagem = "") {
            CreateNewInstance = true;
            return new Exception($"SERVIÇO: {mensagem}\n Mensagem do serviço: {ex.Message}");
        }

        /// <summary>
        /// The message from the permission check is passed back in both outcomes. The method
        /// returns true only when the deletion permission is granted.
        /// </summary>
        public bool ValidarPermissaoParaExclusao(out string mensagemRetorno) {
            string msgRetorno = string.Empty;
            if (!servicosAnexos.ValidarPermissoes(PermissaoAcesso.ExclusaoAnexo, out msgRetorno)) {
                mensagemRetorno = msgRetorno;
                return false;     
            }
            mensagemRetorno = msgRetorno;
            return true;
        }

        #endregion

        #region Tratamento de Zip

        /// <summary>
        /// Delegates zip creation to the service, which also fills mensagemRetorno.
        /// </summary>
        public byte[] GerarArquivoZip(List<(string, int)> arquivos, out string mensagemRetorno) {
            return servicosAnexos.GerarArquivoZip(arquivos, out mensagemRetorno);
        }

        #endregion
    }
}
