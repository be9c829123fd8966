/*
 * Provides a facade that turns the tag configurations used by attachment-grid screens into
 * data-transfer objects, hands them to the grid-attachment service, and maps the results back into
 * caller-chosen types. Two service objects are created lazily, on first use, and kept in
 * thread-static fields, so every instance on the same thread shares them and Dispose releases them
 * for the calling thread only. Tag arrays are split by tag type into key-link, custom, query and
 * category groups before validation or text building, and the grid results are flattened back into
 * one array. The definition methods save or load a query definition: its SQL text, its output
 * columns, its parameter mapping and its file and folder name options. Loading a definition also
 * runs the SQL to decide whether it is valid.
 */
using Talledex.UAU.AppService.Core.AppInicialize;
using Talledex.UAU.Geral.AppService.Arquivos.Entidades;
using Talledex.UAU.Geral.AppService.Arquivos.Interfaces;
using Talledex.UAU.GestaoArmazenamentos.Interfaces.Anexos;
using Talledex.UAU.Helpers.Execucao;
using Talledex.UAU.Injector.Clientes;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;

namespace Talledex.UAU.Geral.AppService.Arquivos
{
    /// <summary>
    /// Holds no state of its own. All work goes through the two thread-shared services reached by
    /// the lazy properties below.
    /// </summary>
    public class ConfiguracaoGridsServices : ServicesBase, IDisposable
    {
        /// <summary>
        /// Thread-static, so each thread holds its own service instance and all instances of this
        /// class on that thread share it. A field initializer here would run only on the first
        /// thread, which is why creation is left to the lazy getter.
        /// </summary>
        [ThreadStatic]
        private static IConfiguracoesGridAnexos ValueServicosGridAnexos;
        [ThreadStatic]
        private static IGerenciamentoArquivosAnexos ValueServicosAnexos;

        /// <summary>
        /// Releases the services of the current thread only and sets the fields to null, so the
        /// next property access on that thread creates fresh instances. Because the fields are
        /// shared, disposing one instance also discards the services another instance on the same
        /// thread was using.
        /// </summary>
        public void Dispose()
        {
            if (!(ValueServicosGridAnexos is null))
            {
                ValueServicosGridAnexos.Dispose();
                ValueServicosGridAnexos = null;
            }

            if (!(ValueServicosAnexos is null))
            {
                ValueServicosAnexos.Dispose();
                ValueServicosAnexos = null;
            }

            GC.SuppressFinalize(this);
            GC.Collect();
        }

        /// <summary>
        /// Creates the grid service through the factory the first time it is read on a thread and
        /// returns the cached instance after that. Setting the field back to null in Dispose makes
        /// the next read create a new one.
        /// </summary>
        private IConfiguracoesGridAnexos servicosGridAnexos
        {
            get
            {
                if (ValueServicosGridAnexos is null)
                    ValueServicosGridAnexos = FabricaServicos.CriarInstanciaObjeto<IConfiguracoesGridAnexos>();

                return ValueServicosGridAnexos;
            }
        }

        /// <summary>
        /// Same lazy per-thread pattern for the attachment service. It is only needed when a stored
        /// query is executed during a definition lookup.
        /// </summary>
        private IGerenciamentoArquivosAnexos servicosAnexos
        {
            get
            {
                if (ValueServicosAnexos is null)
                    ValueServicosAnexos = FabricaServicos.CriarInstanciaObjeto<IGerenciamentoArquivosAnexos>();

                return ValueServicosAnexos;
            }
        }

        /// <summary>
        /// Negates the service's validity check, so true means the value cannot be used as a file
        /// or folder name text.
        /// </summary>
        public bool ExisteCaracteresInvalidos(object valor) =>
            !servicosGridAnexos.TextoArquivoOuPastaValidos(valor);

        /// <summary>
        /// Returns the service's verdict and, when the status is not HTTP OK, fills mensagens with
        /// the service messages joined by newlines; otherwise mensagens stays empty. Content is
        /// returned whatever the status, so callers should rely on the boolean and treat mensagens
        /// as extra detail.
        /// </summary>
        public bool ValidarConfiguracaoTagsGridAnexoParaNomeArquivos(ITagsConfiguracaoAnexos[] valores, string constGeral, string chGeral, out string mensagens)
        {
            mensagens = string.Empty;

            this.ConverterTagsIDTOGridAnexoArquivoOuPasta(
                valores,
                out IDTOGridAnexoArquivoOuPasta[] itensChaveVinculo,
                out IDTOGridAnexoArquivoOuPasta[] itensPersonalizado,
                out IDTOGridAnexoArquivoOuPasta[] itensConsulta,
                out IDTOGridAnexoArquivoOuPasta itemCategoria);

            IResultValue<bool> dTRetorno = this.servicosGridAnexos.ValidarConfiguracaoTag(
                itensChaveVinculo,
                itensPersonalizado,
                itensConsulta,
                itemCategoria,
                constGeral,
                chGeral,
                TipoConfigGrid.NomeArquivos);

            if ((System.Net.HttpStatusCode)dTRetorno.Status != System.Net.HttpStatusCode.OK)
            {
                mensagens = dTRetorno.GetMessages("\n");
            }

            return dTRetorno.Content;
        }

        /// <summary>
        /// Identical to the file-name variant except that the tags are checked under the
        /// folder-name configuration type.
        /// </summary>
        public bool ValidarConfiguracaoTagsGridAnexoParaNomePastas(ITagsConfiguracaoAnexos[] valores, string constGeral, string chGeral, out string mensagens)
        {
            mensagens = string.Empty;

            this.ConverterTagsIDTOGridAnexoArquivoOuPasta(
                valores,
                out IDTOGridAnexoArquivoOuPasta[] itensChaveVinculo,
                out IDTOGridAnexoArquivoOuPasta[] itensPersonalizado,
                out IDTOGridAnexoArquivoOuPasta[] itensConsulta,
                out IDTOGridAnexoArquivoOuPasta itemCategoria);

            IResultValue<bool> dTRetorno = this.servicosGridAnexos.ValidarConfiguracaoTag(
                itensChaveVinculo,
                itensPersonalizado,
                itensConsulta,
                itemCategoria,
                constGeral,
                chGeral,
                TipoConfigGrid.NomePastas);

            if ((System.Net.HttpStatusCode)dTRetorno.Status != System.Net.HttpStatusCode.OK)
            {
                mensagens = dTRetorno.GetMessages("\n");
            }

            return dTRetorno.Content;
        }

        /// <summary>
        /// A T[] is passed where ITagsConfiguracaoAnexos[] is expected, which relies on array
        /// covariance for reference types; the class constraint makes this possible. The returned
        /// object pairs the user-facing description text with the text stored in the database.
        /// </summary>
        public ITagsExibicaoAnexos MontarTextoDescricaoArquivoGridConfig<T>(T[] itensValidacao, char separador)
            where T : class, ITagsConfiguracaoAnexos
        {
            this.ConverterTagsIDTOGridAnexoArquivoOuPasta(
                itensValidacao,
                out IDTOGridAnexoArquivoOuPasta[] itensChaveVinculo,
                out IDTOGridAnexoArquivoOuPasta[] itensPersonalizado,
                out IDTOGridAnexoArquivoOuPasta[] itensConsulta,
                out IDTOGridAnexoArquivoOuPasta itemCategoria);

            IDTOConfiguracoesGridAnexos dTConfig = this.servicosGridAnexos.MontarTextoArquivoPastaGridConfiguracao(
                 itensChaveVinculo,
                 itensPersonalizado,
                 itensConsulta,
                 itemCategoria,
                 TipoConfigGrid.NomeArquivos,
                 separador);

            return new TagsExibicaoAnexos(dTConfig.TextoDescricaoUsuario, dTConfig.TextoPadraoBd);
        }

        /// <summary>
        /// Folder-name counterpart of the file-name text builder; the only difference is the
        /// configuration type passed to the service.
        /// </summary>
        public ITagsExibicaoAnexos MontarTextoDescricaoPastaGridConfig<T>(T[] itensValidacao, char separador)
            where T : class, ITagsConfiguracaoAnexos
        {
            this.ConverterTagsIDTOGridAnexoArquivoOuPasta(
                itensValidacao,
                out IDTOGridAnexoArquivoOuPasta[] itensChaveVinculo,
                out IDTOGridAnexoArquivoOuPasta[] itensPersonalizado,
                out IDTOGridAnexoArquivoOuPasta[] itensConsulta,
                out IDTOGridAnexoArquivoOuPasta itemCategoria);

            IDTOConfiguracoesGridAnexos dTConfig = this.servicosGridAnexos.MontarTextoArquivoPastaGridConfiguracao(
                 itensChaveVinculo,
                 itensPersonalizado,
                 itensConsulta,
                 itemCategoria,
                 TipoConfigGrid.NomePastas,
                 separador);

            return new TagsExibicaoAnexos(dTConfig.TextoDescricaoUsuario, dTConfig.TextoPadraoBd);
        }

        /// <summary>
        /// Splits the input by Tipo, keeping input order within each group. Tags with any other
        /// type are dropped. If several tags are categories, the last one wins, and itemCategoria
        /// stays null when none is present. The three output arrays are never null, only possibly
        /// empty. A null input array makes the foreach throw. Tipo, SeparadorAtual and the
        /// description fields are not copied, because the group itself records the type.
        /// </summary>
        private void ConverterTagsIDTOGridAnexoArquivoOuPasta(
            ITagsConfiguracaoAnexos[] valoresEntrada,
            out IDTOGridAnexoArquivoOuPasta[] itensChaveVinculo,
            out IDTOGridAnexoArquivoOuPasta[] itensPersonalizado,
            out IDTOGridAnexoArquivoOuPasta[] itensConsulta,
            out IDTOGridAnexoArquivoOuPasta itemCategoria)
        {
            itemCategoria = null;

            List<DTOGridAnexoArquivoOuPasta> lChaveVinculo = new List<DTOGridAnexoArquivoOuPasta>();
            List<DTOGridAnexoArquivoOuPasta> lPersonalizado = new List<DTOGridAnexoArquivoOuPasta>();
            List<DTOGridAnexoArquivoOuPasta> lConsulta = new List<DTOGridAnexoArquivoOuPasta>();

            foreach (ITagsConfiguracaoAnexos item in valoresEntrada)
            {
                // Copies only the column, index, usage and value fields. Pre and post values
                // travel with the item so the service can build text around each tag value.
                DTOGridAnexoArquivoOuPasta dTItem = new DTOGridAnexoArquivoOuPasta
                {
                    ColunaDescricao = item.ColunaDescricao,
                    ColunaTabela = item.ColunaTabela,
                    TabelaColuna = item.TabelaColuna,
                    Index = item.Index,
                    Utilizado = item.Utilizado,
                    Valor = item.Valor,
                    ValorPos = item.ValorPos,
                    ValorPre = item.ValorPre,
                    ColunaBD = item.ColunaBD,
                };

                switch (item.Tipo)
                {
                    case TipoTag.ChaveVinculo:
                        lChaveVinculo.Add(dTItem);
                        break;

                    case TipoTag.Personalizado:
                        lPersonalizado.Add(dTItem);
                        break;

                    case TipoTag.Consulta:
                        lConsulta.Add(dTItem);
                        break;

                    case TipoTag.Categoria:
                        itemCategoria = dTItem;
                        break;

                    default:
                        break;
                }
            }

            // Arrays are built once the loop ends, so the service receives fixed snapshots of each
            // group.
            itensChaveVinculo = lChaveVinculo.ToArray();
            itensPersonalizado = lPersonalizado.ToArray();
            itensConsulta = lConsulta.ToArray();
        }

        /// <summary>
        /// Has the service rebuild the grid tags from the currently stored name text valorAtual,
        /// then turns them into caller-chosen T objects in one flat array.
        /// </summary>
        public T[] MontarConfiguracaoGridParaNomeArquivos<T>(string valorAtual, string constGeral, string chGeral)
            where T : class, ITagsConfiguracaoAnexos
        {
            IDTOConfiguracoesGridAnexos dTConfiguracoesGrid = this.servicosGridAnexos.MontarConfiguracaoGrid(
                valorAtual,
                constGeral,
                chGeral,
                TipoConfigGrid.NomeArquivos);

            return this.ConverterIDTOConfiguracaoGridAnexos<T>(dTConfiguracoesGrid);
        }

        public T[] MontarConfiguracaoGridParaNomePastas<T>(string valorAtual, string constGeral, string chGeral)
            where T : class, ITagsConfiguracaoAnexos
        {
            IDTOConfiguracoesGridAnexos dTConfiguracoesGrid = this.servicosGridAnexos.MontarConfiguracaoGrid(
                valorAtual,
                constGeral,
                chGeral,
                TipoConfigGrid.NomePastas);

            return this.ConverterIDTOConfiguracaoGridAnexos<T>(dTConfiguracoesGrid);
        }

        /// <summary>
        /// Flattens the grid result in a fixed order: key-link tags first, then custom, then query,
        /// then the category last. Example: 2 key-link, no custom, 1 query and a category give 4
        /// items typed ChaveVinculo, ChaveVinculo, Consulta, Categoria. Each item also gets the
        /// grid-wide separator, user description and database text, so any element can rebuild the
        /// whole name. T needs a public parameterless constructor for Activator.CreateInstance.
        /// </summary>
        private T[] ConverterIDTOConfiguracaoGridAnexos<T>(IDTOConfiguracoesGridAnexos valores)
            where T : class, ITagsConfiguracaoAnexos
        {
            List<T> lRetorno = new List<T>();
            // ParametrosChaveVinculo is enumerated without a null check, unlike the later groups,
            // so it must be non-null on any result the service returns.
            foreach (IDTOGridAnexoArquivoOuPasta item in valores.ParametrosChaveVinculo)
            {
                T tagConfigItem = (T)Activator.CreateInstance<T>();
                tagConfigItem.ColunaDescricao = item.ColunaDescricao;
                tagConfigItem.ColunaTabela = item.ColunaTabela;
                tagConfigItem.Index = item.Index;
                tagConfigItem.TabelaColuna = item.TabelaColuna;
                tagConfigItem.ColunaBD = item.ColunaBD;
                // Tipo comes from the group being read, not from the source item, so the group
                // alone decides how the item is classified on the way back.
                tagConfigItem.Tipo = TipoTag.ChaveVinculo;
                tagConfigItem.Utilizado = item.Utilizado;
                tagConfigItem.Valor = item.Valor;
                tagConfigItem.ValorPos = item.ValorPos;
                tagConfigItem.ValorPre = item.ValorPre;
                tagConfigItem.SeparadorAtual = valores.Separador;
                tagConfigItem.DescricaoApresentacao = valores.TextoDescricaoUsuario;
                tagConfigItem.ValorTagGravacaoBd = valores.TextoPadraoBd;
                lRetorno.Add(tagConfigItem);
            }

            if (!(valores.ParametrosPersonalizados is null) && valores.ParametrosPersonalizados.Length > 0)
            {
                foreach (IDTOGridAnexoArquivoOuPasta item in valores.ParametrosPersonalizados)
                {
                    T tagConfigItem = (T)Activator.CreateInstance<T>();
                    tagConfigItem.ColunaDescricao = item.ColunaDescricao;
                    tagConfigItem.ColunaTabela = item.ColunaTabela;
                    tagConfigItem.Index = item.Index;
                    tagConfigItem.TabelaColuna = item.TabelaColuna;
                    tagConfigItem.ColunaBD = item.ColunaBD;
                    tagConfigItem.Tipo = TipoTag.Personalizado;
                    tagConfigItem.Utilizado = item.Utilizado;
                    tagConfigItem.Valor = item.Valor;
                    tagConfigItem.ValorPos = item.ValorPos;
                    tagConfigItem.ValorPre = item.ValorPre;
                    tagConfigItem.SeparadorAtual = valores.Separador;
                    tagConfigItem.DescricaoApresentacao = valores.TextoDescricaoUsuario;
                    tagConfigItem.ValorTagGravacaoBd = valores.TextoPadraoBd;
                    lRetorno.Add(tagConfigItem);
                }
            }

            if (!(valores.ParametrosConsulta is null) && valores.ParametrosConsulta.Length > 0)
            {
                foreach (IDTOGridAnexoArquivoOuPasta item in valores.ParametrosConsulta)
                {
                    T tagConfigItem = (T)Activator.CreateInstance<T>();
                    tagConfigItem.ColunaDescricao = item.ColunaDescricao;
                    tagConfigItem.ColunaTabela = item.ColunaTabela;
                    tagConfigItem.Index = item.Index;
                    tagConfigItem.TabelaColuna = item.TabelaColuna;
                    tagConfigItem.ColunaBD = item.ColunaBD;
                    tagConfigItem.Tipo = TipoTag.Consulta;
                    tagConfigItem.Utilizado = item.Utilizado;
                    tagConfigItem.Valor = item.Valor;
                    tagConfigItem.ValorPos = item.ValorPos;
                    tagConfigItem.ValorPre = item.ValorPre;
                    tagConfigItem.SeparadorAtual = valores.Separador;
                    tagConfigItem.DescricaoApresentacao = valores.TextoDescricaoUsuario;
                    tagConfigItem.ValorTagGravacaoBd = valores.TextoPadraoBd;
                    lRetorno.Add(tagConfigItem);
                }
            }

            // The category is a single object, so at most one category entry is added.
            if (!(valores.ParametrosCategoria is null))
            {
                T tagConfigItem = (T)Activator.CreateInstance<T>();
                tagConfigItem.ColunaDescricao = valores.ParametrosCategoria.ColunaDescricao;
                tagConfigItem.ColunaTabela = valores.ParametrosCategoria.ColunaTabela;
                tagConfigItem.Index = valores.ParametrosCategoria.Index;
                tagConfigItem.TabelaColuna = valores.ParametrosCategoria.TabelaColuna;
                tagConfigItem.ColunaBD = valores.ParametrosCategoria.ColunaBD;
                tagConfigItem.Tipo = TipoTag.Categoria;
                tagConfigItem.Utilizado = valores.ParametrosCategoria.Utilizado;
                tagConfigItem.Valor = valores.ParametrosCategoria.Valor;
                tagConfigItem.ValorPos = valores.ParametrosCategoria.ValorPos;
                tagConfigItem.ValorPre = valores.ParametrosCategoria.ValorPre;
                tagConfigItem.SeparadorAtual = valores.Separador;
                tagConfigItem.DescricaoApresentacao = valores.TextoDescricaoUsuario;
                tagConfigItem.ValorTagGravacaoBd = valores.TextoPadraoBd;
                lRetorno.Add(tagConfigItem);
            }

            return lRetorno.ToArray();
        }

        /// <summary>
        /// Loads the stored configuration for the grid identifier as the concrete
        /// ArquivoAnexoConfig and converts it to the requested implementation.
        /// </summary>
        public T ConsultarConfiguracaoGridAnexo<T>(string identificadorGrid)
            where T : class, IArquivoAnexoConfig =>
            (T)ArquivoAnexoConfig.ConvertNew<T>(this.servicosGridAnexos.ConsultarConfiguracao<ArquivoAnexoConfig>(identificadorGrid));

        /// <summary>
        /// Each of the next three methods first converts the caller's object into the service DTO,
        /// then forwards it; the service decides what counts as valid, saved or deleted.
        /// </summary>
        public bool ValidarConfiguracaoGridAnexo<T>(T value)
            where T : class, IArquivoAnexoConfig
            => this.servicosGridAnexos.ConfiguracaoValida(ArquivoAnexoConfig.GetNewDTOArquivoVinculadoConfig(value));

        public bool GravarConfiguracaoGridAnexo<T>(T value)
            where T : class, IArquivoAnexoConfig =>
            this.servicosGridAnexos.GravarConfiguracao(ArquivoAnexoConfig.GetNewDTOArquivoVinculadoConfig(value));

        public bool ExcluirConfiguracaoGridAnexo<T>(T value, out string mensagem)
            where T : class, IArquivoAnexoConfig =>
            this.servicosGridAnexos.ExcluirConfiguracao(ArquivoAnexoConfig.GetNewDTOArquivoVinculadoConfig(value), out mensagem);

        /// <summary>
        /// Builds a fresh definition for constGeral and fills it from value, then saves it. Each
        /// key/value pair in ParametrosConsulta becomes one SQL parameter: the key goes to
        /// ParametroConsulta and the value to ParametroAnexo. The lookup method below reverses this
        /// mapping.
        /// </summary>
        public bool AtualizarConfiguracaoDefinicaoGridAnexo<T>(T value, string constGeral, out string mensagem) where T : class, IConfiguracaoConsulta
        {
            IDTOConfiguracaoDefinicao configCriada = this.servicosGridAnexos.CriarConfiguracaoDefinicaoConsulta(constGeral);
            configCriada.DadosConsulta.SetColunasSql(value.ColunasConsulta);
            configCriada.DadosConsulta.ConsultaSql = value.SintaxeConsulta;
            configCriada.DadosConsulta.ParametrosSql = value.ParametrosConsulta.Select(x =>
            {
                IConfiguracaoDefinicaoParametros dTRetor = configCriada.DadosConsulta.ParametrosSqlCreateNew();
                dTRetor.ParametroAnexo = x.Value;
                dTRetor.ParametroConsulta = x.Key;
                return dTRetor;
            }).ToArray();

            configCriada.ConfigGridDefinicao.ConstGeral_avd = constGeral;
            // Only the first character of SeparadorNomeArquivo is stored, so "-_" saves '-'. An
            // empty string throws IndexOutOfRangeException before anything is saved.
            configCriada.ConfigGridDefinicao.SeparadorArquivo_adv = value.SeparadorNomeArquivo[0];
            configCriada.ConfigGridDefinicao.RemoverEspacoArquivo_avd = value.RemoverEspacoNomeArquivo;
            configCriada.ConfigGridDefinicao.RemoverEspacoPasta_avd = value.RemoverEspacoNomePasta;
            // mensagem and the success flag come straight from the service's save.
            return this.servicosGridAnexos.GravarConfiguracaoDefinicaoConsulta(configCriada, out mensagem);
        }

        /// <summary>
        /// Loads the definition for constGeral and fills a new T from it. The query parameters
        /// become a dictionary keyed by ParametroConsulta, and a second ParametroConsulta with the
        /// same name makes Dictionary.Add throw. dados supplies the input names and the values used
        /// to run the query, so a null dados throws in the Select call.
        /// </summary>
        public T ConsultarConfiguracaoDefinicaoGridAnexo<T>(string constGeral, Dictionary<string, object> dados)
            where T : class, IConfiguracaoConsulta
        {
            IDTOConfiguracaoDefinicao dTConfigDefinicao = this.servicosGridAnexos.ConsultarConfiguracaoDefinicaoConsulta(constGeral);
            T instanciaRetorno = Activator.CreateInstance<T>();
            instanciaRetorno.ColunasConsulta = dTConfigDefinicao.DadosConsulta.GetColunasSql();
            instanciaRetorno.DicionarioDados = dados;
            instanciaRetorno.ParametrosEntrada = dados.Select(x => x.Key).ToArray();
            Dictionary<string, string> dicConsultas = new Dictionary<string, string>();
            // lVinculados holds display strings such as "CODIGO = :obra", built by the format
            // method at the end of this class, in the same order as the stored parameters.
            List<string> lVinculados = new List<string>();
            List<string> lSaidaConsultas = new List<string>();
            foreach (IConfiguracaoDefinicaoParametros item in dTConfigDefinicao.DadosConsulta.ParametrosSql)
            {
                dicConsultas.Add(item.ParametroConsulta, item.ParametroAnexo);
                lVinculados.Add(this.ConsultarConfiguracaoDefinicaoFormatarVinculado(item.ParametroConsulta, item.ParametroAnexo));
                lSaidaConsultas.Add(item.ParametroConsulta);
            }

            instanciaRetorno.ParametrosConsulta = dicConsultas;
            instanciaRetorno.ParametrosSaida = lSaidaConsultas.ToArray();
            // When the definition has no parameters, ParametrosVinculados is left at whatever
            // value T's constructor gives it.
            if (lVinculados.Count > 0)
                instanciaRetorno.ParametrosVinculados = lVinculados.ToArray();

            // The stored separator is one char, so it comes back as a one-character string; a
            // longer separator saved earlier returns only its first character.
            instanciaRetorno.SeparadorNomeArquivo = dTConfigDefinicao.ConfigGridDefinicao.SeparadorArquivo_adv.ToString();
            instanciaRetorno.RemoverEspacoNomeArquivo = dTConfigDefinicao.ConfigGridDefinicao.RemoverEspacoArquivo_avd;
            instanciaRetorno.RemoverEspacoNomePasta = dTConfigDefinicao.ConfigGridDefinicao.RemoverEspacoPasta_avd;
            instanciaRetorno.SintaxeConsulta = dTConfigDefinicao.DadosConsulta.ConsultaSql;
            // Valido starts false and only becomes true when SQL text exists, the query runs with
            // HTTP OK status and the result has at least one column. A result with columns and
            // zero rows still counts as valid.
            instanciaRetorno.Valido = false;
            if (!string.IsNullOrEmpty(instanciaRetorno.SintaxeConsulta))
            {
                // The query is run with the parameter mapping just loaded and the caller's dados
                // as the values.
                IResultValue<DataTable> dTResultConsulta = this.servicosAnexos.ExecutarConsultaTagsPersonalizada(
                    instanciaRetorno.SintaxeConsulta,
                    instanciaRetorno.ParametrosConsulta,
                    dados);
                instanciaRetorno.Valido = (System.Net.HttpStatusCode)dTResultConsulta.Status == System.Net.HttpStatusCode.OK && dTResultConsulta.Content.Columns.Count > 0;
            }

            return instanciaRetorno;
        }

        /// <summary>
        /// Forwards the deletion for constGeral to the grid service; mensagem carries its messages.
        /// </summary>
        public bool ExcluirConfiguracaoDefinicaoGridAnexo(string constGeral, out string mensagem)
        {
            return this.servicosGridAnexos.ExcluirConfiguracaoDefinicaoConsulta(constGeral, out mensagem);
        }

        /// <summary>
        /// Formats an output column and an input parameter as "saida = :entrada", for example
        /// ("CODIGO", "obra") gives "CODIGO = :obra". The colon prefix marks the input as a named
        /// bind parameter.
        /// </summary>
        public string ConsultarConfiguracaoDefinicaoFormatarVinculado(string parametroSaida, string parametroEntrada) => $"{parametroSaida} = :{parametroEntrada}";
    }
}
