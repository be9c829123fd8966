namespace Talledex.UAU.GestaoArmazenamentos.Anexos
{
    using Talledex.UAU.Dal.Contracts;
    using Talledex.UAU.Dal.Contracts.Services;
    using Talledex.UAU.Dal.Interfaces.Dto;
    using Talledex.UAU.Dal.Interfaces.Entity;
    using Talledex.UAU.GestaoArmazenamentos.Helpers;
    using Talledex.UAU.GestaoArmazenamentos.Interfaces.Anexos;
    using Talledex.UAU.GestaoArmazenamentos.Repositorios;
    using Talledex.UAU.Helpers.Execucao;
    using Talledex.UAU.Helpers.Extensoes;
    using Talledex.UAU.Helpers.Sistema;
    using static Talledex.UAU.Helpers.Sistema.UAUInfra;
#if false // UAUInfra is a class here, so these imports name nothing; nothing of theirs is used
    using Talledex.UAU.Helpers.Sistema.UAUInfra.Consulta;
    using Talledex.UAU.Helpers.Sistema.UAUInfra.Core;
#endif
    using Talledex.UAU.Injector.Clientes;
    using Talledex.UAU.Repositorio;
    using System;
    using System.Collections.Generic;
    using System.Data;
    using System.IO;
    using System.Linq;
    using System.Text.RegularExpressions;

    /// <summary>
    /// Classe para consultar as configurações dos gride de anexos.
    /// </summary>
    internal class ConfiguracoesGridAnexos : IConfiguracoesGridAnexos, IDisposable
    {
        #region Variáveis

        /// <summary>
        /// A variável privada que contém o repositório Anexo.
        /// </summary>
        [ThreadStatic]
        private static IAnexoChaveVinculoRepository valueRepositorio;

        /// <summary>
        /// A variável que contém as chaves para anexos que já foram consultadas e montadas.
        /// </summary>
        private Dictionary<string, Tuple<string[], Dictionary<string, string>, bool, bool, char>>
            ChavesAnexosMontada;

        #endregion

        #region Propriedades

        /// <summary>
        /// Obtém o repositório Anexo.
        /// </summary>
        /// <value>
        /// Instância para interagir com a tabela Anexo.
        /// </value>
        public IAnexoChaveVinculoRepository repositorio
        {
            // The backing field is [ThreadStatic], so one repository is shared by every instance
            // on the same thread and each thread builds its own on first use. The field
            // initialiser never runs on other threads, which is why the null check is needed on
            // every read.
            get
            {
                if (valueRepositorio == null)
                {
                    // esse recurso automaticamente ignora o new, 
                    // então a criação para essa interface é só a assinatura da classe e não o 
                    // código new repostitoryAnexo.
                    valueRepositorio = FabricaServicos.CriarInstanciaObjeto<IAnexoChaveVinculoRepository>();
                }

                return valueRepositorio;
            }
        }

        #endregion

        #region Métodos Públicos

        /// <summary>
        /// Executa o dispose dos dados em cache que precisa ser liberado.
        /// </summary>
        public void Dispose()
        {
            // Clearing the field affects the whole thread, not just this instance. Any other
            // instance on the same thread rebuilds the repository on its next access.
            if (valueRepositorio != null)
            {
                valueRepositorio = null;
            }

            if (this.ChavesAnexosMontada != null)
            {
                this.ChavesAnexosMontada = null;
            }

            GC.SuppressFinalize(this);
            GC.Collect();
        }

        /// <summary>
        /// Consultar e montar as tags de chaves para uma constante de anexo informada.
        /// </summary>
        /// <param name="constGeral">
        /// A constante para consultar as chaves.
        /// </param>
        /// <param name="chGeral">
        /// O identificador da chave para consultar as chaves.
        /// </param>
        /// <param name="chaves">
        /// Retorno com o array de chaves.
        /// </param>
        /// <param name="dicionarioDados">
        /// Retorno com todas as chaves encontradas e seus valores.
        /// </param>
        /// <param name="limparCampoPasta">
        /// Retorno do valor que deve limpar os campos de pasta ou arquivo sem valores.
        /// </param>
        /// <param name="limparCampoNome">
        /// Retorno do valor que deve limpar os campos de nome de arquivo sem valores.
        /// </param>
        /// <param name="separadorNome">
        /// Retorno do caractere de separador de nomes de arquivos.
        /// </param>
        /// <returns>
        /// Um valor booleano que indica se a consulta retornou algum valor.
        /// </returns>
        public bool ConsultarTagsChaveAnexo(string constGeral, string chGeral, out string[] chaves, out Dictionary<string, string> dicionarioDados,
            out bool limparCampoPasta, out bool limparCampoNome, out char separadorNome)
        {
            // inicialza os parâmetros de out, porque nesse método o resultado pode retornar null e não inicializar o valor que saiu por ser de out.
            chaves = new string[0];
            dicionarioDados = new Dictionary<string, string>();
            limparCampoPasta = false;
            limparCampoNome = false;
            separadorNome = '.';

            AnexoChaveVinculoInfo[] chavesVinculos = this.repositorio.ConsultarAnexoChaveVinculo(
                RegrasAnexos.GetValorIdentificador(constGeral, chGeral));

            IArquivoVinculadoDefinicao personalizado = this.ConsultarConfiguracaoDefinicao(constGeral);
            bool possuiConsulta = !string.IsNullOrEmpty(personalizado.Consulta_avd);
            // The guard returns false when there are no links and no custom query. A constant with
            // links but no query still returns false at the end, although the dictionary is
            // filled.
            if ((chavesVinculos == null || personalizado == null) ||
                (chavesVinculos.Length == 0 && !possuiConsulta))
            {
                return false;
            }

            string pChaveArc = RegrasAnexos.GetValorIdentificador(constGeral, chGeral);
            // Link keys are stored joined by '-', so "empresa-obra" becomes the two tags "empresa"
            // and "obra".
            List<string> chavesTag = chavesVinculos.SelectMany(x => x.Chave_acv.Split('-')).ToList();
            // The dictionary receives the values for the linked key fields taken from the
            // identifier.
            RegrasAnexos.RetornaConstanteEDicionarioValores(pChaveArc, chavesTag.ToArray(), out dicionarioDados);

            if (personalizado != null && !string.IsNullOrEmpty(personalizado.ColunasBd_avd))
            {
                // ColunasBd_avd holds column names separated by '|'. For example, "a|b" adds the
                // two tags "a" and "b".
                string[] colunas = personalizado.ColunasBd_avd.Split('|').ToArray();
                chavesTag.AddRange(colunas);

                // agora atualizando os dados do dicionário com as colunas que não existem;
                foreach (string coluna in colunas)
                {
                    // Custom columns have no value without running the query, so they are always
                    // set to empty, even when a linked key already gave that name a value.
                    if (dicionarioDados.ContainsKey(coluna))
                    {
                        dicionarioDados[coluna] = string.Empty;
                    }
                    else
                    {
                        dicionarioDados.Add(coluna, string.Empty);
                    }
                }
            }

            chaves = chavesTag.ToArray();
            if (personalizado != null)
            {
                limparCampoPasta = personalizado.RemoverEspacoPasta_avd;
                limparCampoNome = personalizado.RemoverEspacoArquivo_avd;
                separadorNome = personalizado.SeparadorArquivo_adv;
            }

            // The result only tells whether a custom query is configured, independent of how many
            // linked keys were found.
            return possuiConsulta;
        }

        /// <summary>
        /// Consulta e Monta as configurações de anexo, com preenchimento de dados da consulta interna ou SQL para o caminho e o nome do arquivo.
        /// </summary>
        /// <param name="constGeral">
        /// A constante para consultar as chaves.
        /// </param>
        /// <param name="chGeral">
        /// O identificador da chave para consultar as chaves.
        /// </param>
        /// <param name="dadosAnexo">
        /// Os dados informados do anexo para executar a consulta SQL definida.
        /// </param>
        /// <param name="chaves">
        /// Retorno com o array de chaves.
        /// </param>
        /// <param name="dicionarioDados">
        /// Retorno com todas as chaves encontradas e seus valores.
        /// </param>
        /// <param name="limparCampoPasta">
        /// Retorno do valor que deve limpar os campos de pasta ou arquivo sem valores.
        /// </param>
        /// <param name="limparCampoNome">
        /// Retorno do valor que deve limpar os campos de nome de arquivo sem valores.
        /// </param>
        /// <param name="separadorNome">
        /// Retorno do caractere de separador de nomes de arquivos.
        /// </param>
        /// <returns>
        /// Um valod booleano que indica se a consulta retornou algum valor.
        /// </returns>
        public bool ConsultarTagsChaveAnexo(string constGeral, string chGeral, Dictionary<string, object> dadosAnexo, out string[] chaves, out Dictionary<string, string> dicionarioDados,
            out bool limparCampoPasta, out bool limparCampoNome, out char separadorNome)
        {
            // se a chave de anexos já tiver sido montada, não precisa refazer novamente
            if (this.ChavesAnexosMontada == null)
            {
                // The cache belongs to this instance, is keyed by the constant-plus-key
                // identifier, and lasts until Dispose. Nothing in this class removes or refreshes
                // a single entry, so configuration changes saved after the first lookup are not
                // seen by this instance.
                this.ChavesAnexosMontada = new Dictionary<string, Tuple<string[], Dictionary<string, string>, bool, bool, char>>();
            }

            string chaveConst = RegrasAnexos.GetValorIdentificador(constGeral, chGeral);
            // A cache hit hands back the same array and dictionary objects that were stored.
            // Changes a caller makes to them show up in every later hit for that key.
            if (this.ChavesAnexosMontada.ContainsKey(chaveConst))
            {
                chaves = this.ChavesAnexosMontada[chaveConst].Item1;
                dicionarioDados = this.ChavesAnexosMontada[chaveConst].Item2;
                limparCampoPasta = this.ChavesAnexosMontada[chaveConst].Item3;
                limparCampoNome = this.ChavesAnexosMontada[chaveConst].Item4;
                separadorNome = this.ChavesAnexosMontada[chaveConst].Item5;
                // On a hit the result only reflects whether the cached dictionary has entries. A
                // fresh lookup below returns true only when the custom query returned rows, so for
                // the same key the first call and later calls can disagree.
                return dicionarioDados.Count > 0;
            }

            // inicialza os parâmetros de out, porque nesse método o resultado pode retornar null e não inicializar o valor que saiu por ser de out.
            chaves = new string[0];
            dicionarioDados = new Dictionary<string, string>();
            limparCampoPasta = false;
            limparCampoNome = false;
            separadorNome = '.';

            AnexoChaveVinculoInfo[] chavesVinculos = this.repositorio.ConsultarAnexoChaveVinculo(chaveConst);

            IDTOConfiguracaoDefinicao personalizado = this.ConsultarConfiguracaoDefinicaoConsulta(constGeral);
            bool possuiConsulta = !string.IsNullOrEmpty(personalizado.ConfigGridDefinicao.Consulta_avd);
            if ((chavesVinculos == null || personalizado == null) ||
                (chavesVinculos.Length == 0 && string.IsNullOrEmpty(personalizado.ConfigGridDefinicao.ColunasBd_avd)))
            {
                // Empty results are cached as well. A constant with no links and no custom columns
                // does not query the database again for the life of this instance.
                this.ChavesAnexosMontada.Add(chaveConst, new Tuple<string[], Dictionary<string, string>, bool, bool, char>(
                    new string[0],
                    new Dictionary<string, string>(),
                    false,
                    false,
                    '.'));

                return false;
            }

            // Each link stores its key fields joined by '-'. For example, a Chave_acv of
            // "empresa-obra" yields the two tags "empresa" and "obra".
            List<string> chavesTag = chavesVinculos.SelectMany(x => x.Chave_acv.Split('-')).ToList();
            RegrasAnexos.RetornaConstanteEDicionarioValores(chaveConst, chavesTag.ToArray(), out dicionarioDados);

            if (personalizado != null && !string.IsNullOrEmpty(personalizado.ConfigGridDefinicao.ColunasBd_avd))
            {
                // The custom columns are added only to the tag list here. Their dictionary values
                // come from the query result further down.
                chavesTag.AddRange(personalizado.ConfigGridDefinicao.ColunasBd_avd.Split('|').ToArray());
            }

            int countDados = 0;
            if (personalizado != null && possuiConsulta)
            {
                Dictionary<string, string> dicionarioParametros = new Dictionary<string, string>();
                // The parameter map is keyed by query parameter name, so Dictionary.Add throws if
                // the same query parameter appears twice in the definition.
                foreach (IConfiguracaoDefinicaoParametros item in personalizado.DadosConsulta.ParametrosSql)
                {
                    dicionarioParametros.Add(item.ParametroConsulta, item.ParametroAnexo);
                }

                var resultadoSql = RegrasAnexos.ExecutarConsultaPersonalizada(personalizado.DadosConsulta.ConsultaSql, dicionarioParametros, dadosAnexo);
                // The query result is used only when the status is 200 and there is at least one
                // column and one row. Any other outcome leaves the dictionary with only the
                // linked-key values.
                if ((int)resultadoSql.Status == 200 && resultadoSql.Content.Columns.Count > 0 && resultadoSql.Content.Rows.Count > 0)
                {
                    // Every column value below is read from row 0 only. The row count matters only
                    // for the return value.
                    countDados = resultadoSql.Content.Rows.Count;

                    // agora atualizando os dados do dicionário com as colunas que não existem;
                    foreach (DataColumn coluna in resultadoSql.Content.Columns.Cast<DataColumn>().ToArray())
                    {
                        // Tags keep the column name exactly as the query returns it, while
                        // dictionary keys are stored lower-cased. Lookups elsewhere apply ToLower
                        // to the tag before searching.
                        if (!chavesTag.Contains(coluna.ColumnName))
                        {
                            chavesTag.Add(coluna.ColumnName);
                        }

                        // For example, a column "NumObra" is stored under the key "numobra". A
                        // value already present for that key, including one from the linked keys,
                        // is overwritten by the first row's value.
                        if (dicionarioDados.ContainsKey(coluna.ColumnName.ToLower()))
                        {
                            dicionarioDados[coluna.ColumnName.ToLower()] = resultadoSql.Content.Rows[0][coluna.ColumnName].ToString();
                        }
                        else
                        {
                            dicionarioDados.Add(coluna.ColumnName.ToLower(), resultadoSql.Content.Rows[0][coluna.ColumnName].ToString());
                        }
                    }
                }
            }

            // The array copies the tag list as it stands now: the linked-key fields first, then
            // the configured columns, then any query columns not already in the list.
            chaves = chavesTag.ToArray();
            if (personalizado != null && personalizado.ConfigGridDefinicao != null)
            {
                limparCampoPasta = personalizado.ConfigGridDefinicao.RemoverEspacoPasta_avd;
                limparCampoNome = personalizado.ConfigGridDefinicao.RemoverEspacoArquivo_avd;
                separadorNome = personalizado.ConfigGridDefinicao.SeparadorArquivo_adv;
                this.ChavesAnexosMontada.Add(chaveConst, new Tuple<string[], Dictionary<string, string>, bool, bool, char>(
                    chaves,
                    dicionarioDados,
                    limparCampoPasta,
                    limparCampoNome,
                    separadorNome));
            }
            else
            {
                this.ChavesAnexosMontada.Add(chaveConst, new Tuple<string[], Dictionary<string, string>, bool, bool, char>(
                    chaves,
                    dicionarioDados,
                    false,
                    false,
                    '.'));
            }

            // True only when the custom query ran and returned at least one row. Linked-key values
            // alone do not make this true.
            return countDados > 0;
        }

        /// <summary>
        /// Valida se a configuração nova é valida.
        /// </summary>
        /// <param name="itensChaveVinculo">
        /// Array com os itens disponíveis para configurar de chave vinculada.
        /// </param>
        /// <param name="itensPersonalizados">
        /// Array com os itens disponíveis para configurar de itens personalizados.
        /// </param>
        /// <param name="itensConsulta">
        /// Array com os itens disponíveis para configurar de consulta personalizada.
        /// </param>
        /// <param name="itemCategoria">
        /// Configuração da categoria.
        /// </param>
        /// <param name="constGeral">
        /// A constante do anexo para pesquisa.
        /// </param>
        /// <param name="chGeral">
        /// A chave do anexo para pesquisa.
        /// </param>
        /// <param name="tipoValidar">
        /// O tipo da validação nome de arquivo ou nome da pasta.
        /// </param>
        /// <typeparam name="T">
        /// O tipo de interface das classes.
        /// </typeparam>
        /// <returns>
        /// Valor booleano que indica se o valor informado pode ser gravado.
        /// </returns>
        public IResultValue<bool> ValidarConfiguracaoTag<T>(T[] itensChaveVinculo, T[] itensPersonalizados, T[] itensConsulta,
            T itemCategoria, string constGeral, string chGeral, TipoConfigGrid tipoValidar)
            where T : class, IDTOGridAnexoArquivoOuPasta
        {
            // The current list is built from the linked key fields. Custom-query columns are
            // appended further down, so validation sees both kinds of tag.
            List<DTOAnexoVinculo> configListaAtual = this.ConsultarAnexoVinculoSeparadosPorChave(constGeral, chGeral).ToList();

            DTOAnexoVinculo[] configListaPersonalizada;
            IDTOConfiguracaoDefinicao definicaoDados;
            if (configListaAtual != null && configListaAtual.Count > 0)
            {
                // The custom tags borrow the table and field names of the first linked entry. When
                // there are no links they get empty strings.
                definicaoDados = this.MontaConfiguracaoPersonalizadaConsulta(constGeral, configListaAtual[0].CampoAnexo_acv, configListaAtual[0].CampoEmpresa_acv,
                    configListaAtual[0].Tabela_acv, out configListaPersonalizada);
            }
            else
            {
                definicaoDados = this.MontaConfiguracaoPersonalizadaConsulta(
                    constGeral, string.Empty, string.Empty, string.Empty, out configListaPersonalizada);
            }

            if (configListaPersonalizada.Length > 0)
            {
                configListaAtual.AddRange(configListaPersonalizada);
            }

            // File names are validated with the separator configured for the constant. Folder
            // names always use the platform directory separator.
            switch (tipoValidar)
            {
                case TipoConfigGrid.NomeArquivos:
                    return ConfiguracoesGridAnexosRegrasArquivoPasta.ConfiguracaoChaveArquivo_avcValida(itensChaveVinculo, itensPersonalizados, itensConsulta,
                        definicaoDados.ConfigGridDefinicao.SeparadorArquivo_adv, configListaAtual.ToArray());
                case TipoConfigGrid.NomePastas:
                    return ConfiguracoesGridAnexosRegrasArquivoPasta.ConfiguracaoChavePasta_avcValida(itensChaveVinculo, itensPersonalizados, itensConsulta,
                        Path.DirectorySeparatorChar, configListaAtual.ToArray());
            }

            // Any other TipoConfigGrid value returns null instead of a result.
            return null;
        }

        /// <summary>
        /// Realizar a validação do valor informado para saber se pode ser utilizado na montagem do caminho ou na montagem do nome.
        /// </summary>
        /// <param name="valor">
        /// Valor para validar.
        /// </param>
        /// <returns>
        /// Valor booleano que indica se o valor informado pode ser utilizado.
        /// </returns>
        public bool TextoArquivoOuPastaValidos(object valor)
        {
            return ConfiguracoesGridAnexosRegrasArquivoPasta.ValorPersonalizadoValido(valor);
        }

        /// <summary>
        /// Montar a configuração standar com o valor informado para pasta ou arquivo mais a configuração padrão no banco de dados.
        /// </summary>
        /// <param name="itensChaveVinculo">
        /// Array com os itens disponíveis para configurar de chave vinculada.
        /// </param>
        /// <param name="itensPersonalizados">
        /// Array com os itens disponíveis para configurar de itens personalizados.
        /// </param>
        /// <param name="itensConsultas">
        /// Array com os itens disponíveis para configurar de itens personalizados.
        /// </param>
        /// <param name="itemCategoria">
        /// Configuração da categoria.
        /// </param>
        /// <param name="tipoPesquisa">
        /// Se a configuração é para pasta ou arquivo.
        /// </param>
        /// <param name="separador">
        /// O separador usado para nomes de arquivos de anexos.
        /// </param>
        /// <typeparam name="T">
        /// O tipo de objeto para interface passado.
        /// </typeparam>
        /// <returns>
        /// O item definido com as propriedades que podem ser utilizadas na configuração para pasta ou nome de arquivo.
        /// </returns>
        public IDTOConfiguracoesGridAnexos MontarTextoArquivoPastaGridConfiguracao<T>(T[] itensChaveVinculo, T[] itensPersonalizados, T[] itensConsultas,
            T itemCategoria, TipoConfigGrid tipoPesquisa, char separador)
            where T : class, IDTOGridAnexoArquivoOuPasta
        {
            switch (tipoPesquisa)
            {
                case TipoConfigGrid.NomeArquivos:
                    return ConfiguracoesGridAnexosRegrasArquivoPasta.SetConfiguracaoChaveArquivo_avc(
                        itensChaveVinculo, itensPersonalizados, itensConsultas, itemCategoria, separador);
                case TipoConfigGrid.NomePastas:
                    return ConfiguracoesGridAnexosRegrasArquivoPasta.SetConfiguracaoChavePasta_avc(
                        itensChaveVinculo, itensPersonalizados, itensConsultas, itemCategoria, separador);
            }

            // Any other TipoConfigGrid value returns null.
            return null;
        }

        /// <summary>
        /// Montar a configuração standard para definir se será recomendado um valor atual de uma chave para pasta ou arquivo com valores de nomes de colunas.
        /// </summary>
        /// <param name="valorAtual">
        /// Valor do parâmetro para verificar se quer alterar o valor atual, ou manter o valor atual informado.
        /// </param>
        /// <param name="constGeral">
        /// A constante do anexo para pesquisa.
        /// </param>
        /// <param name="chGeral">
        /// A chave do anexo para pesquisa.
        /// </param>
        /// <param name="tipoPesquisa">
        /// Se a configuração é para pasta ou arquivo.
        /// </param>
        /// <returns>
        /// Os itens disponíveis para configurar.
        /// </returns>
        public IDTOConfiguracoesGridAnexos MontarConfiguracaoGrid(string valorAtual, string constGeral, string chGeral, TipoConfigGrid tipoPesquisa)
        {
            List<DTOAnexoVinculo> configListaAtual = this.ConsultarAnexoVinculoSeparadosPorChave(constGeral, chGeral).ToList();

            DTOAnexoVinculo[] configListaPersonalizada;
            IDTOConfiguracaoDefinicao definicaoDados;
            if (configListaAtual != null && configListaAtual.Count > 0)
            {
                // The table and field names of the first linked entry are reused for the
                // custom-query tags, in the same way as in ValidarConfiguracaoTag.
                definicaoDados = this.MontaConfiguracaoPersonalizadaConsulta(constGeral, configListaAtual[0].CampoAnexo_acv, configListaAtual[0].CampoEmpresa_acv,
                    configListaAtual[0].Tabela_acv, out configListaPersonalizada);
            }
            else
            {
                definicaoDados = this.MontaConfiguracaoPersonalizadaConsulta(
                    constGeral, string.Empty, string.Empty, string.Empty, out configListaPersonalizada);
            }

            if (configListaPersonalizada.Length > 0)
            {
                configListaAtual.AddRange(configListaPersonalizada);
            }

            switch (tipoPesquisa)
            {
                case TipoConfigGrid.NomeArquivos:
                    IDTOConfiguracoesGridAnexos resultAchivo =
                        ConfiguracoesGridAnexosRegrasArquivoPasta.GetConfiguracaoChaveArquivo_avc(
                            valorAtual, definicaoDados.ConfigGridDefinicao.SeparadorArquivo_adv, configListaAtual.ToArray());
                    return resultAchivo;

                case TipoConfigGrid.NomePastas:
                    IDTOConfiguracoesGridAnexos result =
                        ConfiguracoesGridAnexosRegrasArquivoPasta.GetConfiguracaoChavePasta_avc(valorAtual, Path.DirectorySeparatorChar, configListaAtual.ToArray());
                    return result;
            }

            // Any other TipoConfigGrid value returns null.
            return null;
        }

        /// <summary>
        /// Consulta a configuração de caminho e nome de arquivo para o identificador informado.
        /// </summary>
        /// <param name="identificador">
        /// A constante e chave informada para busca.
        /// </param>
        /// <typeparam name="T">
        /// O tipo da classe para consulta retornar o objeto sem cast.
        /// </typeparam>
        /// <returns>
        /// O objeto de arquivo vinculado definição de configuração para caminho e nome do arquivo.
        /// </returns>
        public T ConsultarConfiguracao<T>(string identificador)
            where T : class, IDTOArquivoVinculadoConfig
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var serv = uow.NewService<IGestaoAnexosService>();

                IArquivoVinculadoConfig result = serv.ConsultarPorIdentificador_avc(
                        identificador.GetValorConstante());

                // When nothing is stored, an empty T is returned instead of null, so callers can
                // always read the properties.
                if (result == null)
                {
                    return Activator.CreateInstance<T>();
                }

                T value = Activator.CreateInstance<T>();
                value.ChaveArquivo_avc = result.ChaveArquivo_avc;
                value.ChavePasta_avc = result.ChavePasta_avc;
                value.Identificador_avc = result.Identificador_avc;
                value.NumAcg_avc = result.NumAcg_avc;
                value.Num_avc = result.Num_avc;
                value.OpcaoPasta_avc = result.OpcaoPasta_avc;
                value.OpcaoArquivo_avc = result.OpcaoArquivo_avc;

                return value;
            }
        }

        /// <summary>
        /// Formata o texto para ficar no padrão que será salvo no banco de dados.
        /// </summary>
        /// <param name="valor">
        /// O valor para formatar a tag.
        /// </param>
        /// <returns>
        /// O texto formatado.
        /// </returns>
        public string FormatarTagChave(string valor)
        {
            return RegrasAnexos.FormatarCampoChave_avc(valor);
        }

        /// <summary>
        /// Validar se a configuração está válida para salvar.
        /// </summary>
        /// <param name="value">
        /// O item para validar.
        /// </param>
        /// <returns>
        /// O booleano para identificar que o nome e caminho do arquivo pode ser modificado pelo usuário.
        /// </returns>
        public bool ConfiguracaoValida(IDTOArquivoVinculadoConfig value)
        {
            // The cheap field check comes first so an invalid group is rejected without opening a
            // database connection.
            if (value.NumAcg_avc < 1)
            {
                UAUAlerta.SendAlerta("É obrigatório informar o grupo da categoria.");
                return false;
            }

            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var serv = uow.NewService<IGestaoAnexosService>();
                // The group must exist in the database, not just be a positive number.
                if (serv.ConsultarArquivoCategoriaGrupos(value.NumAcg_avc) == null)
                {
                    UAUAlerta.SendAlerta("O grupo de categoria selecionado não é um grupo cadastrado no UAU. Selecione um grupo de catégoria válida.");
                    return false;
                }
            }

            if (string.IsNullOrEmpty(value.Identificador_avc))
            {
                UAUAlerta.SendAlerta("É obrigatório informar a constante geral do gride de anexo atual para gravar a configuração.");
                return false;
            }

            GerenciamentoArquivosAnexos intGA = new GerenciamentoArquivosAnexos();
            string constante = string.Empty;
            string chave = string.Empty;
            // The identifier must break down into a known constant and key. Otherwise the
            // configuration could not be matched to any grid.
            if (!intGA.GetValorConstanteEChavePorIdentificador(value.Identificador_avc, out constante, out chave))
            {
                UAUAlerta.SendAlerta($"A constante informada em \"{value.Identificador_avc}\" não é uma " +
                    $"constante válida. Verifique as atualizações automáticas do UAU, e tente novamente.");
                return false;
            }

            return true;
        }

        /// <summary>
        /// Excluir a configuração informada.
        /// </summary>
        /// <param name="value">
        /// O item para excluir.
        /// </param>
        /// <param name="mensagem">
        /// Caso aconteça um erro na exclusão, retorna os erros nesse campo.
        /// </param>
        /// <returns>
        /// Um booleano para indicar se foi excluído o item.
        /// </returns>
        public bool ExcluirConfiguracao(IDTOArquivoVinculadoConfig value, out string mensagem)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var serv = uow.NewService<IGestaoAnexosService>();
                {
                    // The configuration row and the constant's definition are deleted inside one
                    // unit of work. If the definition cannot be removed, Abort discards the
                    // configuration deletion too.
                    uow.Begin();
                    serv.ExcluirArquivoVinculadoConfig(value.Num_avc);

                    // The definition is looked up by the constant part of the identifier only, so
                    // it is shared by every key of that constant.
                    if (!this.ExcluirConfiguracaoDefinicaoConsulta(value.Identificador_avc.GetValorConstante(), out mensagem))
                    {
                        uow.Abort();
                        return false;
                    }

                    uow.Commit();

                    return true;
                }
            }
        }

        /// <summary>
        /// Gravar a configuração informada.
        /// </summary>
        /// <param name="value">
        /// O item para gravar.
        /// </param>
        /// <returns>
        /// Um booleano para indicar se foi gravado o item.
        /// </returns>
        public bool GravarConfiguracao(IDTOArquivoVinculadoConfig value)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var serv = uow.NewService<IGestaoAnexosService>();
                {
                    IArquivoVinculadoConfig info = serv.CreateNewArquivoVinculadoConfig();
                    // Missing patterns are stored as empty strings. Code that reads them checks
                    // IsNullOrEmpty to mean "no pattern".
                    info.ChaveArquivo_avc = value.ChaveArquivo_avc ?? string.Empty;
                    info.ChavePasta_avc = value.ChavePasta_avc ?? string.Empty;
                    // Only the constant part of the identifier is stored.
                    info.Identificador_avc = value.Identificador_avc.GetValorConstante();
                    info.NumAcg_avc = value.NumAcg_avc;
                    info.Num_avc = value.Num_avc;
                    info.OpcaoPasta_avc = value.OpcaoPasta_avc;
                    info.OpcaoArquivo_avc = value.OpcaoArquivo_avc;

                    uow.Begin();
                    serv.GravarArquivoVinculadoConfig(info);

                    /*atribui novamente por causa do new Id que pode ter sido gerado no banco de dados, caso seja um novo registro*/
                    value.Identificador_avc = info.Identificador_avc;
                    value.Num_avc = info.Num_avc;
                    uow.Commit();

                    // True when the saved row has a positive number, which is the case for both
                    // inserts and updates.
                    return (value.Num_avc) > 0;
                }
            }
        }

        #endregion

        #region Métodos Internos

        /// <summary>
        /// Montar a configuração standard para definir se será recomendado um valor atual de uma chave para pasta ou arquivo com valores de nomes de colunas,
        /// mantendo as tags que foram marcadas como selecionadas anteriormente.
        /// </summary>
        /// <param name="valorAtual">
        /// Valor do parâmetro para verificar se quer alterar o valor atual, ou manter o valor atual informado.
        /// </param>
        /// <param name="identificador">
        /// A constante e a chave do anexo para pesquisa.
        /// </param>
        /// <param name="tipoPesquisa">
        /// Se a configuração é para pasta ou arquivo.
        /// </param>
        /// <param name="OpcaoPasta_avc">
        /// Opção do banco de dados que verifica se o item selecionado também deve definir uma subpasta.
        /// </param>
        /// <param name="qtdRegistrosSelecionadosGrid">
        /// A quantidade de registros selecionados no grid, para utilizar com a opção de pasta.
        /// </param>
        /// <returns>
        /// Os itens disponíveis para configurar, mantendo as tags selecionadas anteriores.
        /// </returns>
        internal List<Tuple<int, ConfiguracoesGridAnexosRegrasArquivoPasta.TiposPersonalizacao, IDTOGridAnexoArquivoOuPasta>> MontarConfiguracaoGridTagsMarcadas(
            string valorAtual, string identificador, TipoConfigGrid tipoPesquisa, bool OpcaoPasta_avc = false, int qtdRegistrosSelecionadosGrid = 0)
        {
            // The identifier is split into its constant and its key before the linked fields are
            // read.
            string constante = identificador.GetValorConstante();
            string chave = identificador.GetValorChave(true);
            DTOAnexoVinculo[] configListaAtual = this.ConsultarAnexoVinculoSeparadosPorChave(constante, chave);
            IArquivoVinculadoDefinicao definicao = this.ConsultarConfiguracaoDefinicao(constante);

            IDTOConfiguracoesGridAnexos configuracao = null;
            switch (tipoPesquisa)
            {
                case TipoConfigGrid.NomeArquivos:
                    configuracao = ConfiguracoesGridAnexosRegrasArquivoPasta.GetConfiguracaoChaveArquivo_avc(
                        valorAtual, definicao.SeparadorArquivo_adv, configListaAtual);
                    break;
                case TipoConfigGrid.NomePastas:
                    configuracao = ConfiguracoesGridAnexosRegrasArquivoPasta.GetConfiguracaoChavePasta_avc(
                        valorAtual, Path.DirectorySeparatorChar, configListaAtual);
                    break;
                default:
                    configuracao = null;
                    break;
            }

            List<Tuple<int, ConfiguracoesGridAnexosRegrasArquivoPasta.TiposPersonalizacao, IDTOGridAnexoArquivoOuPasta>> retorno =
                new List<Tuple<int, ConfiguracoesGridAnexosRegrasArquivoPasta.TiposPersonalizacao, IDTOGridAnexoArquivoOuPasta>>();

            // With the folder option set and more than one record selected, only the category is
            // returned and every other tag is ignored. The caller then adds year and month
            // subfolders.
            if (OpcaoPasta_avc && qtdRegistrosSelecionadosGrid > 1)
            {
                retorno.Add(new Tuple<int, ConfiguracoesGridAnexosRegrasArquivoPasta.TiposPersonalizacao, IDTOGridAnexoArquivoOuPasta>(
                    configuracao.ParametrosCategoria.Index, ConfiguracoesGridAnexosRegrasArquivoPasta.TiposPersonalizacao.Categoria, configuracao.ParametrosCategoria));
            }
            else
            {
                // The linked-key, custom-text, query-column and category tags are gathered only
                // when marked as used. Their position comes from each item's Index.
                if (configuracao.ParametrosChaveVinculo != null)
                {
                    if (configuracao.ParametrosChaveVinculo.Where(x => x.Utilizado).ToArray().Length > 0)
                    {
                        retorno.AddRange(configuracao.ParametrosChaveVinculo.Where(x => x.Utilizado).Select(
                            x => new Tuple<int, ConfiguracoesGridAnexosRegrasArquivoPasta.TiposPersonalizacao, IDTOGridAnexoArquivoOuPasta>(
                                x.Index, ConfiguracoesGridAnexosRegrasArquivoPasta.TiposPersonalizacao.ChaveVinculo, x)));
                    }
                }

                if (configuracao.ParametrosPersonalizados != null)
                {
                    if (configuracao.ParametrosPersonalizados.Where(x => x.Utilizado).ToArray().Length > 0)
                    {
                        retorno.AddRange(configuracao.ParametrosPersonalizados.Where(x => x.Utilizado).Select(
                            x => new Tuple<int, ConfiguracoesGridAnexosRegrasArquivoPasta.TiposPersonalizacao, IDTOGridAnexoArquivoOuPasta>(
                                x.Index, ConfiguracoesGridAnexosRegrasArquivoPasta.TiposPersonalizacao.Personalizado, x)));
                    }
                }

                if (configuracao.ParametrosConsulta != null)
                {
                    if (configuracao.ParametrosConsulta.Where(x => x.Utilizado).ToArray().Length > 0)
                    {
                        retorno.AddRange(configuracao.ParametrosConsulta.Where(x => x.Utilizado).Select(
                            x => new Tuple<int, ConfiguracoesGridAnexosRegrasArquivoPasta.TiposPersonalizacao, IDTOGridAnexoArquivoOuPasta>(
                                x.Index, ConfiguracoesGridAnexosRegrasArquivoPasta.TiposPersonalizacao.ConsultaPersonalizada, x)));
                    }
                }

                if (configuracao.ParametrosCategoria != null && configuracao.ParametrosCategoria.Utilizado)
                {
                    retorno.Add(new Tuple<int, ConfiguracoesGridAnexosRegrasArquivoPasta.TiposPersonalizacao, IDTOGridAnexoArquivoOuPasta>(
                        configuracao.ParametrosCategoria.Index, ConfiguracoesGridAnexosRegrasArquivoPasta.TiposPersonalizacao.Categoria, configuracao.ParametrosCategoria));
                }
            }

            // Sorting by Index puts the path segments or name parts in the order the user
            // configured. For example, Index 2 comes after Index 1 no matter which group it
            // belongs to.
            return retorno.OrderBy(x => x.Item1).ToList();
        }

        /// <summary>
        /// Consulta as configurações do anexo informado.
        /// </summary>
        /// <param name="identificador">
        /// Identificador do arquivo que terá a configuração consultada.
        /// </param>
        /// <param name="value">
        /// A configuração atual do arquivo informado (caso já tenha sido carregada anteriormente).
        /// </param>
        /// <returns>
        /// Valor booleano que indica se a consulta devolveu uma configuração ou não.
        /// </returns>
        internal bool BuscarArquivoVinculadoConfigInfo(string identificador, ref IDTOArquivoVinculadoConfigGrpDesc value)
        {
            // The configuration is read only when the caller has not loaded it yet. Because value
            // is passed by ref, one load serves every file in a batch.
            if (value == null)
            {
                using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var serv = uow.NewService<IGestaoAnexosService>();
                    {
                        value = serv.ConsultarPorIdentificador_avcComDescricaoGrupo(identificador.GetValorConstante());
                    }
                }
            }

            return value != null;
        }

        /// <summary>
        /// Gera ou altera os campos e caminhos de arquivo.
        /// </summary>
        /// <param name="arquivo">
        /// O aruqivo que terá suas informações alteradas conforme a configuração.
        /// </param>
        /// <param name="configAtual">
        /// O item de configuração atual, caso já tenha sido carregado anteriormente (referência do item informado).
        /// </param>
        /// <param name="qtdRegistrosSelecionadosGrid">
        /// A quantidade de registros selecionados no grid, para utilizar com a opção de pasta.
        /// </param>
        internal void MontarNomeCaminhoConfiguracao(IDTOArquivoVinculado arquivo, ref IDTOArquivoVinculadoConfigGrpDesc configAtual, int qtdRegistrosSelecionadosGrid)
        {
            // Files that already have a number are already stored, so their path is left as it is.
            if (arquivo.Num_arq > 0)
            {
                // caso o arquivo já tenha sido gravado, não editar as configurações.
                return;
            }
            else if (arquivo.Chave_acv == null || arquivo.Chave_acv.Length == 0)
            {
                return;
            }

            Dictionary<string, string> valores = null;
            string identificador = string.Empty;
            // Values from the custom query are preferred when the file carries them. Otherwise the
            // values are taken from the file's identifier and linked keys.
            if (arquivo.ExisteConsulta && arquivo.DadosChave_acv != null && arquivo.DadosChave_acv.Count > 0)
            {
                identificador = arquivo.Identificador_arq.GetValorConstante();
                valores = arquivo.DadosChave_acv;
            }
            else
            {
                identificador = RegrasAnexos.RetornaConstanteEDicionarioValores(arquivo.Identificador_arq,
                    arquivo.Chave_acv, out valores);
            }

            if (this.BuscarArquivoVinculadoConfigInfo(identificador, ref configAtual))
            {
                // With no folder pattern the file keeps its current path.
                if (string.IsNullOrEmpty(configAtual.ChavePasta_avc))
                {
                    // nenhuma configuração de arquivo definida
                    return;
                }

                var caminhoLista = this.MontarConfiguracaoGridTagsMarcadas(
                    configAtual.ChavePasta_avc, arquivo.Identificador_arq, TipoConfigGrid.NomePastas,
                    configAtual.OpcaoPasta_avc, qtdRegistrosSelecionadosGrid);
                if (caminhoLista == null || caminhoLista.Count == 0)
                {
                    // nenhuma tag informada para aplicar como configuração e alterar o caminho do arquivo
                    return;
                }

                // Only the folder part is rebuilt. The current file name is kept and added back at
                // the end.
                string nomeArquivo = Path.GetFileName(arquivo.Caminho_arq);
                string caminho = string.Empty;
                foreach (var item in caminhoLista)
                {
                    string valorCaminho = string.Empty;
                    switch (item.Item2)
                    {
                        case ConfiguracoesGridAnexosRegrasArquivoPasta.TiposPersonalizacao.Personalizado:
                            valorCaminho = item.Item3.Valor.LimparCaractererEspeciaisArquivoPasta();
                            break;

                        case ConfiguracoesGridAnexosRegrasArquivoPasta.TiposPersonalizacao.ChaveVinculo:
                        case ConfiguracoesGridAnexosRegrasArquivoPasta.TiposPersonalizacao.ConsultaPersonalizada:
                            // Dictionary keys are lower case, so the tag is lowered before the
                            // lookup. A tag with no value adds no folder.
                            if (valores.ContainsKey(item.Item3.Valor.ToLower()))
                            {
                                valorCaminho = (item.Item3.ValorPre + valores[item.Item3.Valor.ToLower()] + item.Item3.ValorPos).LimparCaractererEspeciaisArquivoPasta();
                            }

                            break;

                        case ConfiguracoesGridAnexosRegrasArquivoPasta.TiposPersonalizacao.Categoria:
                            // The file's own category name takes priority. The configured group
                            // name is used only when the file has no category.
                            if (arquivo.NumArc_arq != null)
                            {
                                valorCaminho = arquivo.Nome_arc.LimparCaractererEspeciaisArquivoPasta();
                            }
                            else
                            {
                                valorCaminho = configAtual.Nome_acg.LimparCaractererEspeciaisArquivoPasta();
                            }

                            // With the folder option and several records selected, the folders
                            // become category, year, then two-digit month. For example, March
                            // gives the subfolder "03".
                            if (configAtual.OpcaoPasta_avc && qtdRegistrosSelecionadosGrid > 1)
                            {
                                string ano = DateTime.Now.Year.ToString();
                                string mes = DateTime.Now.Month.ToString("D2");

                                valorCaminho = Path.Combine(valorCaminho, ano, mes);
                            }

                            break;
                    }

                    // Empty values are skipped, so a missing field does not produce an empty
                    // folder level.
                    if (!string.IsNullOrEmpty(valorCaminho))
                    {
                        if (arquivo.LimparEspacosPasta)
                        {
                            valorCaminho = valorCaminho.Replace(" ", string.Empty);
                        }

                        // Each segment starts with a separator, so the path is built as "\A\B" (on
                        // Windows) and always begins with the separator.
                        caminho += $"{Path.DirectorySeparatorChar}{valorCaminho}";
                    }
                }

                // por segurança vamos remover os caracteres inválidos
                string padraoPastaInvalido = $"[{Regex.Escape(new string(Path.GetInvalidPathChars()))}]+";
                // GetInvalidPathChars does not include the directory separator, so the folder
                // levels survive this cleanup.
                caminho = Regex.Replace(caminho, padraoPastaInvalido, string.Empty);

                if (!string.IsNullOrEmpty(caminho))
                {
                    // The leading separator is removed before combining. Path.Combine would
                    // otherwise treat the second part as rooted and drop the network folder.
                    arquivo.Caminho_arq = Path.Combine(caminho, nomeArquivo);
                    arquivo.CaminhoCompleto = Path.Combine(
                        arquivo.PastaRede,
                        arquivo.Caminho_arq.StartsWith(Path.DirectorySeparatorChar.ToString()) ? arquivo.Caminho_arq.Substring(1) : arquivo.Caminho_arq);
                }
            }
        }

        /// <summary>
        /// Retorna um array com as chaves que podem ter sido utilizadas como configurações no caminho do arquivo, para excluir do array de chaves valores
        /// que devem monstar o resultado para nome de arquivo.
        /// </summary>
        /// <param name="identificador">Identificador do arquivo que terá a configuração consultada.</param>
        /// <param name="valores">Os valores disponíveis para o anexo.</param>
        /// <param name="configAtual">A configuração atual do arquivo informado (caso já tenha sido carregada anteriormente).</param>
        /// <returns>Um array para ignorar como chaves de nome de arquivo.</returns>
        internal string[] RetornaChavesCaminhoConfiguracao(string identificador, Dictionary<string, string> valores,
            IDTOArquivoVinculadoConfigGrpDesc configAtual)
        {
            List<string> resultado = new List<string>();

            // The folder pattern is read without the folder option or the selection count, so the
            // category-only rule for multi-record selections does not apply here.
            var caminhoLista = this.MontarConfiguracaoGridTagsMarcadas(
                                configAtual.ChavePasta_avc, identificador, TipoConfigGrid.NomePastas);

            if (caminhoLista == null || caminhoLista.Count == 0)
            {
                // nenhuma tag informada para aplicar como configuração e alterar o caminho do arquivo
                return resultado.ToArray();
            }

            foreach (var item in caminhoLista)
            {
                string valorCaminho = string.Empty;
                switch (item.Item2)
                {
                    case ConfiguracoesGridAnexosRegrasArquivoPasta.TiposPersonalizacao.ChaveVinculo:
                    case ConfiguracoesGridAnexosRegrasArquivoPasta.TiposPersonalizacao.ConsultaPersonalizada:
                        // Lower-cased names are returned so they match the dictionary keys the
                        // caller uses to exclude values.
                        if (valores.ContainsKey(item.Item3.Valor.ToLower()))
                        {
                            valorCaminho = item.Item3.Valor.ToLower();
                        }

                        break;
                }

                if (!string.IsNullOrEmpty(valorCaminho))
                {
                    resultado.Add(valorCaminho);
                }
            }

            return resultado.ToArray();
        }

        /// <summary>
        /// Gera ou altera os campos e caminhos de nome do arquivo.
        /// </summary>
        /// <param name="arquivo">
        /// O aruqivo que terá suas informações alteradas conforme a configuração.
        /// </param>
        /// <param name="configAtual">
        /// O item de configuração atual, caso já tenha sido carregado anteriormente (referência do item informado).
        /// </param>
        /// <param name="qtdRegistrosSelecionadosGrid">
        /// A quantidade de registros selecionados no grid, para utilizar com a opção de pasta.
        /// </param>
        internal void MontarNomeArquivoConfiguracao(IDTOArquivoVinculado arquivo, ref IDTOArquivoVinculadoConfigGrpDesc configAtual, int qtdRegistrosSelecionadosGrid = 0)
        {
            // Files that are already stored are never renamed.
            if (arquivo.Num_arq > 0)
            {
                // caso o arquivo já tenha sido gravado, automaticamente não permite gerar novamente a configuração
                return;
            }
            else if (arquivo.Chave_acv == null || arquivo.Chave_acv.Length == 0)
            {
                return;
            }
            else if (arquivo.RenomearArquivo == false)
            {
                return;
            }

            Dictionary<string, string> valores = null;
            string identificador = string.Empty;
            if (arquivo.ExisteConsulta && arquivo.DadosChave_acv != null && arquivo.DadosChave_acv.Count > 0)
            {
                identificador = arquivo.Identificador_arq.GetValorConstante();
                valores = arquivo.DadosChave_acv;
            }
            else
            {
                identificador = RegrasAnexos.RetornaConstanteEDicionarioValores(arquivo.Identificador_arq,
                    arquivo.Chave_acv, out valores);
            }

            if (this.BuscarArquivoVinculadoConfigInfo(identificador, ref configAtual))
            {
                // With no file-name pattern the current name is kept.
                if (string.IsNullOrEmpty(configAtual.ChaveArquivo_avc))
                {
                    return;
                }

                // When the file option is set and more than one record is selected, the original
                // names are kept. This prevents several files from getting the same generated
                // name.
                if (configAtual.OpcaoArquivo_avc && qtdRegistrosSelecionadosGrid > 1)
                {
                    return;
                }

                var nomeLista = this.MontarConfiguracaoGridTagsMarcadas(
                    configAtual.ChaveArquivo_avc, arquivo.Identificador_arq, TipoConfigGrid.NomeArquivos);
                if (nomeLista == null || nomeLista.Count == 0)
                {
                    // nenhuma tag informada para aplicar como configuração e alterar o nome do arquivo
                    return;
                }

                // The ".gz" suffix is removed first so the real extension is read and kept. It is
                // added back at the end, for example "x.pdf.gz" becomes "novo.pdf.gz".
                if (arquivo.Compactado_arq == true)
                {
                    arquivo.CaminhoCompleto = arquivo.CaminhoCompleto.EndsWithReplace(".gz".Length, "");
                    arquivo.Caminho_arq = arquivo.Caminho_arq.EndsWithReplace(".gz".Length, "");
                }

                string caminho = Path.GetDirectoryName(arquivo.Caminho_arq);
                string extensao = Path.GetExtension(arquivo.Caminho_arq);
                string nomeArquivo = string.Empty;
                foreach (var item in nomeLista)
                {
                    string valorNome = string.Empty;
                    switch (item.Item2)
                    {
                        case ConfiguracoesGridAnexosRegrasArquivoPasta.TiposPersonalizacao.Personalizado:
                            valorNome = item.Item3.Valor.LimparCaractererEspeciaisArquivoPasta();
                            break;

                        case ConfiguracoesGridAnexosRegrasArquivoPasta.TiposPersonalizacao.ChaveVinculo:
                        case ConfiguracoesGridAnexosRegrasArquivoPasta.TiposPersonalizacao.ConsultaPersonalizada:
                            if (valores.ContainsKey(item.Item3.Valor.ToLower()))
                            {
                                // Any value that parses as a date in the current culture is
                                // rewritten as ddMMyyyy. Other text is used unchanged.
                                string data = valores[item.Item3.Valor.ToLower()].ToString();
                                if (DateTime.TryParse(data, out DateTime dataTmp))
                                {
                                    data = dataTmp.ToString("ddMMyyyy");
                                }

                                valorNome = (item.Item3.ValorPre + data + item.Item3.ValorPos).LimparCaractererEspeciaisArquivoPasta();
                            }

                            break;

                        case ConfiguracoesGridAnexosRegrasArquivoPasta.TiposPersonalizacao.Categoria:
                            if (arquivo.NumArc_arq != null)
                            {
                                valorNome = arquivo.Nome_arc.LimparCaractererEspeciaisArquivoPasta();
                            }
                            else
                            {
                                valorNome = configAtual.Nome_acg.LimparCaractererEspeciaisArquivoPasta();
                            }

                            break;
                    }

                    // Empty values are skipped so no separator is doubled.
                    if (!string.IsNullOrEmpty(valorNome))
                    {
                        if (arquivo.LimparEspacosNome)
                        {
                            valorNome = valorNome.Replace(" ", string.Empty);
                        }

                        // The separator goes only between parts. For example, "A" and "B" with '.'
                        // give "A.B".
                        nomeArquivo += string.IsNullOrEmpty(nomeArquivo) ? valorNome : $"{arquivo.SeparadorNomes}{valorNome}";
                    }
                }

                // por segurança vamos remover os caracteres inválidos
                string padraoArquivoInvalido = $"[{Regex.Escape(new string(Path.GetInvalidFileNameChars()))}]+";
                // GetInvalidFileNameChars includes the directory separators, so values cannot
                // create subfolders inside the name.
                nomeArquivo = Regex.Replace(nomeArquivo, padraoArquivoInvalido, string.Empty);

                if (!string.IsNullOrEmpty(nomeArquivo))
                {
                    // When every part turns out empty, the original name is kept and only the
                    // ".gz" handling below applies.
                    arquivo.Caminho_arq = Path.Combine(caminho, $"{nomeArquivo}{extensao}");
                    arquivo.CaminhoCompleto = Path.Combine(
                        arquivo.PastaRede,
                        arquivo.Caminho_arq.StartsWith(Path.DirectorySeparatorChar.ToString()) ? arquivo.Caminho_arq.Substring(1) : arquivo.Caminho_arq);
                }

                if (arquivo.Compactado_arq == true)
                {
                    arquivo.CaminhoCompleto += ".gz";
                    arquivo.Caminho_arq += ".gz";
                }
            }
        }

        /// <summary>
        /// Retorna um array com as chaves que podem ter sido utilizadas como configurações no caminho do arquivo, para excluir do array de chaves valores
        /// que devem monstar o resultado para nome de arquivo.
        /// </summary>
        /// <param name="identificador">
        /// Identificador do arquivo que terá a configuração consultada.
        /// </param>
        /// <param name="valores">
        /// Os valores disponíveis para o anexo.
        /// </param>
        /// <param name="configAtual">
        /// A configuração atual do arquivo informado (caso já tenha sido carregada anteriormente).
        /// </param>
        /// <returns>
        /// Um array para ignorar como chaves de nome de arquivo.
        /// </returns>
        internal string[] RetornaChavesNomeConfiguracao(string identificador, Dictionary<string, string> valores,
            IDTOArquivoVinculadoConfigGrpDesc configAtual)
        {
            List<string> resultado = new List<string>();

            // With no file pattern there is nothing to exclude, and an empty array is returned.
            if (string.IsNullOrEmpty(configAtual.ChaveArquivo_avc))
            {
                return resultado.ToArray();
            }

            var nomeLista = this.MontarConfiguracaoGridTagsMarcadas(
                        configAtual.ChaveArquivo_avc, identificador, TipoConfigGrid.NomeArquivos);

            if (nomeLista == null || nomeLista.Count == 0)
            {
                // nenhuma tag informada para aplicar como configuração e alterar o caminho do arquivo
                return resultado.ToArray();
            }

            foreach (var item in nomeLista)
            {
                string valorCaminho = string.Empty;
                switch (item.Item2)
                {
                    case ConfiguracoesGridAnexosRegrasArquivoPasta.TiposPersonalizacao.ChaveVinculo:
                    case ConfiguracoesGridAnexosRegrasArquivoPasta.TiposPersonalizacao.ConsultaPersonalizada:
                        // The returned names are lower-cased to match the dictionary keys.
                        if (valores.ContainsKey(item.Item3.Valor.ToLower()))
                        {
                            valorCaminho = item.Item3.Valor.ToLower();
                        }

                        break;
                }

                if (!string.IsNullOrEmpty(valorCaminho))
                {
                    resultado.Add(valorCaminho);
                }
            }

            return resultado.ToArray();
        }

        /// <summary>
        /// Montar a configuração de definição de uma consulta personalizada explicada na classe de regras.
        /// </summary>
        /// <param name="constGeral_avd">
        /// A constante do gride anual para configurar.
        /// </param>
        /// <returns>
        /// A configuração de definição de consulta personalizada vazia para criar uma nova definição.
        /// </returns>
        public IDTOConfiguracaoDefinicao CriarConfiguracaoDefinicaoConsulta(string constGeral_avd)
        {
            // This initialiser sets a property on the ConfigGridDefinicao object that the DTO
            // already created; it does not assign a new object.
            return new DTOConfiguracaoDefinicao()
            {
                ConfigGridDefinicao = {
                    ConstGeral_avd = constGeral_avd
                }
            };
        }

        /// <summary>
        /// Consultar o objeto de configuração de definição no banco de dados.
        /// </summary>
        /// <param name="constGeral_avd">A constante para consultar.</param>
        /// <returns>O objeto de configuração de definição no banco de dados.</returns>
        public IArquivoVinculadoDefinicao ConsultarConfiguracaoDefinicao(string constGeral_avd)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var serv = uow.NewService<IGestaoAnexosService>();
                var value = serv.ConsultarArquivoVinculadoDefinicaoPorConstante(constGeral_avd);

                // A default definition is built in memory when none is stored: no spaces removed,
                // '.' as separator, no columns, no query. It is not saved.
                if (value == null)
                {
                    value = serv.CreateNewArquivoVinculadoDefinicao();
                    value.ConstGeral_avd = constGeral_avd;
                    value.RemoverEspacoArquivo_avd = false;
                    value.RemoverEspacoPasta_avd = false;
                    value.SeparadorArquivo_adv = '.';
                    value.ColunasBd_avd = null;
                    value.Consulta_avd = null;
                }

                return value;
            }
        }

        /// <summary>
        /// Consulta o objeto de configuração de definição no banco de dados, e monta o parâmetro dinâmico para o objeto de retorno, realizando a pesquisa da consulta sql.
        /// </summary>
        /// <param name="constGeral_avd">
        /// A constante para consultar.
        /// </param>
        /// <returns>
        /// O objeto de configuração de definição no banco de dados.
        /// </returns>
        public IDTOConfiguracaoDefinicao ConsultarConfiguracaoDefinicaoConsulta(string constGeral_avd)
        {
            var ext = this.ConsultarConfiguracaoDefinicao(constGeral_avd);

            IDTOConfiguracaoDefinicao value = this.CriarConfiguracaoDefinicaoConsulta(constGeral_avd);
            value.ConfigGridDefinicao = ext;

            // The JSON query settings are read only when a query is stored. ColunasBd_avd is then
            // split on '|' to restore the column list.
            if (!string.IsNullOrEmpty(ext.Consulta_avd))
            {
                using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    value.DadosConsulta = uow.JsonDeserializer<ConfiguracaoDefinicaoConsulta>(ext.Consulta_avd);
                    value.DadosConsulta.SetColunasSql(ext.ColunasBd_avd.Split('|'));
                }
            }

            return value;
        }

        /// <summary>
        /// Excluir no banco de dados a configuração de consulta personalizada padrão de uma constante.
        /// </summary>
        /// <param name="constGeral_avd">
        /// O objeto de configuração de definição no banco de dados.
        /// </param>
        /// <param name="message">
        /// O retorno caso a exclusão não seja possível notifica a mensagem.
        /// </param>
        /// <returns>
        /// O resultado da exclusão.
        /// </returns>
        public bool ExcluirConfiguracaoDefinicaoConsulta(string constGeral_avd, out string message)
        {
            message = string.Empty;
            // Permission is checked before any database access. The message explains the denial.
            if (!UAUPermissao.ValidarPermissaoSemAlerta("GEARQUIVOS", PermissaoAcesso.Excluir, out message))
            {
                return false;
            }

            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = uow.NewService<IGestaoAnexosService>();

                var entity = service.ConsultarArquivoVinculadoDefinicaoPorConstante(constGeral_avd);
                // A missing definition counts as already deleted, so the call returns success.
                if (entity == null || entity.Num_avd == 0)
                {
                    // não existe nada para excluir.
                    return true;
                }

                var validaArqExistente = service.ConsultarPorIdentificador_avc(constGeral_avd);
                // The definition cannot be deleted while a file configuration exists for the
                // constant. The configuration must be deleted first.
                if (validaArqExistente != null && validaArqExistente.Num_avc > 0)
                {
                    message = "A consulta programada para a configuração atual está sendo utilizada e não poderá ser excluída." +
                        "\nPara excluir a consulta atual é necessário excluir a configuração definida para uso de arquivos de anexos dessa chave.";
                    return false;
                }

                uow.Begin();
                service.ExcluirArquivoVinculadoDefinicao(entity);
                uow.Commit();

                return true;
            }
        }

        /// <summary>
        /// Grava no banco de dados a configuração de consulta personalizada padrão de uma constante.
        /// </summary>
        /// <param name="value">
        /// O objeto de configuração de definição no banco de dados.
        /// </param>
        /// <param name="message">
        /// O retorno caso a gravação não seja possível notifica a mensagem.
        /// </param>
        /// <returns>
        /// O resultado da gravação dos dados.
        /// </returns>
        public bool GravarConfiguracaoDefinicaoConsulta(IDTOConfiguracaoDefinicao value, out string message)
        {
            message = string.Empty;
            if (!UAUPermissao.ValidarPermissaoSemAlerta("GEARQUIVOS", PermissaoAcesso.Gravar, out message))
            {
                return false;
            }

            // A query must declare at least one result column, because the columns are what become
            // tags.
            if (!string.IsNullOrEmpty(value.DadosConsulta.ConsultaSql))
            {
                if (value.DadosConsulta.GetColunasSql() == null || value.DadosConsulta.GetColunasSql().Length == 0)
                {
                    message = "A configuração personalizada não pode ser gravada porque não existe nenhuma coluna para o resultado da consulta.";
                    return false;
                }
            }

            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = uow.NewService<IGestaoAnexosService>();

                var entity = service.ConsultarArquivoVinculadoDefinicaoPorConstante(value.ConfigGridDefinicao.ConstGeral_avd);
                // Reusing the stored number makes the save update the existing row instead of
                // adding a second one for the same constant.
                if (entity != null && entity.Num_avd > 0)
                {
                    value.ConfigGridDefinicao.Num_avd = entity.Num_avd;
                }

                uow.Begin();

                // Without SQL, both the query and the column list are cleared, so stale columns do
                // not remain as tags.
                if (string.IsNullOrEmpty(value.DadosConsulta.ConsultaSql))
                {
                    value.ConfigGridDefinicao.Consulta_avd = string.Empty;
                    value.ConfigGridDefinicao.ColunasBd_avd = string.Empty;
                }
                else
                {
                    value.ConfigGridDefinicao.Consulta_avd = uow.JsonSerializer(value.DadosConsulta as ConfiguracaoDefinicaoConsulta, false);
                    // The columns are joined with '|', the same separator that
                    // ConsultarConfiguracaoDefinicaoConsulta splits on.
                    value.ConfigGridDefinicao.ColunasBd_avd = string.Join("|", value.DadosConsulta.GetColunasSql());
                }

                bool result = service.GravarArquivoVinculadoDefinicao(value.ConfigGridDefinicao);

                uow.Commit();
                return result;
            }
        }
        #endregion

        #region Métodos Privados

        /// <summary>
        /// Consulta a configuração de definição da constante e monta as tags personalizadas com as colunas da consulta SQL definida.
        /// </summary>
        /// <param name="constGeral">
        /// A constante do anexo para pesquisa.
        /// </param>
        /// <param name="campoAnexo">
        /// O campo de anexo atribuído às tags personalizadas.
        /// </param>
        /// <param name="campoEmpresa">
        /// O campo de empresa atribuído às tags personalizadas.
        /// </param>
        /// <param name="tabela">
        /// A tabela atribuída às tags personalizadas.
        /// </param>
        /// <param name="tagsPersonalizadas">
        /// Retorno com as tags personalizadas montadas a partir das colunas da consulta.
        /// </param>
        /// <returns>
        /// A configuração de definição da constante.
        /// </returns>
        private IDTOConfiguracaoDefinicao MontaConfiguracaoPersonalizadaConsulta(string constGeral, string campoAnexo, string campoEmpresa, string tabela,
            out DTOAnexoVinculo[] tagsPersonalizadas)
        {
            // The out value defaults to an empty array, so callers can check Length without a null
            // check.
            tagsPersonalizadas = new DTOAnexoVinculo[0];

            IDTOConfiguracaoDefinicao definicao = this.ConsultarConfiguracaoDefinicaoConsulta(constGeral);
            if (!string.IsNullOrEmpty(definicao.ConfigGridDefinicao.Consulta_avd))
            {
                // Each query column becomes one custom tag, marked Personalizado, whose key is the
                // column name.
                DTOAnexoVinculo[] tagsConsulta = definicao.DadosConsulta.GetColunasSql().Select(
                    x => new DTOAnexoVinculo()
                    {
                        Personalizado = true,
                        Constante_acv = constGeral,
                        Tabela_acv = tabela,
                        CampoAnexo_acv = campoAnexo,
                        CampoEmpresa_acv = campoEmpresa,
                        Chave_acv = x
                    }).ToArray();

                if (tagsConsulta != null && tagsConsulta.Length > 0)
                {
                    tagsPersonalizadas = tagsConsulta;
                }
            }

            return definicao;
        }

        /// <summary>
        /// Consulta as chaves vinculadas da constante e chave informadas, separando cada campo de chave em um item.
        /// </summary>
        /// <param name="constGeral">
        /// A constante do anexo para pesquisa.
        /// </param>
        /// <param name="chGeral">
        /// A chave do anexo para pesquisa.
        /// </param>
        /// <returns>
        /// Os itens de vínculo separados por campo de chave.
        /// </returns>
        private DTOAnexoVinculo[] ConsultarAnexoVinculoSeparadosPorChave(string constGeral, string chGeral)
        {
            AnexoChaveVinculoInfo[] chavesVinculos = this.repositorio.ConsultarAnexoChaveVinculo(
                RegrasAnexos.GetValorIdentificador(constGeral, chGeral));

            if (chavesVinculos == null || chavesVinculos.Length == 0)
            {
                return new DTOAnexoVinculo[0];
            }

            // Each link row is expanded into one item per key field. A null company field is
            // stored as empty.
            return chavesVinculos.SelectMany(
                x => RegrasAnexos.SplitCamposChavesTabelaAnexoChaveVinculo(x.Constante_acv, x.Chave_acv).Select(
                    y => new DTOAnexoVinculo()
                    {
                        Personalizado = false,
                        Constante_acv = x.Constante_acv,
                        Tabela_acv = x.Tabela_acv,
                        CampoAnexo_acv = x.CampoAnexo_acv,
                        CampoEmpresa_acv = x.IsColumnNull(x.ColumnNames().CampoEmpresa_acv) ? string.Empty : x.CampoEmpresa_acv,
                        Chave_acv = y
                    }).ToArray()).ToArray();
        }

        #endregion
    }
}
