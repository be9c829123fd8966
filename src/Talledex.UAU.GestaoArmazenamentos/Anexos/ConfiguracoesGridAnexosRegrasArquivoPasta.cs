namespace Talledex.UAU.GestaoArmazenamentos.Anexos
{
    using Talledex.UAU.GestaoArmazenamentos.Helpers;
    using Talledex.UAU.GestaoArmazenamentos.Interfaces.Anexos;
    using Talledex.UAU.Helpers.Execucao;
    using Talledex.UAU.Helpers.Extensoes;
    using System;
    using System.Collections.Generic;
    using System.IO;
    using System.Linq;

    /// <summary>
    /// Regras para os arquivos de método
    /// </summary>
    internal static class ConfiguracoesGridAnexosRegrasArquivoPasta
    {
        /// <summary>
        /// Caracteres inválidos para utilização em um nome de arquivo/pasta
        /// </summary>
        private static Char[] CaracteresInvalidos { get; set; }

        /// <summary>
        /// Tipos de personalizações válidas no grid de anexos
        /// </summary>
        internal enum TiposPersonalizacao
        {
            /// <summary>
            /// Vazio
            /// </summary>
            Vazio = 6,
            /// <summary>
            /// Personalizado digitado
            /// </summary>
            Personalizado = 0,
            /// <summary>
            /// Chave de vinculo de anexo
            /// </summary>
            ChaveVinculo = 1,
            /// <summary>
            /// Campos vinculados a categoria do anexo
            /// </summary>
            Categoria = 2,
            /// <summary>
            /// Tipo indefinido de campo selecionado
            /// </summary>
            Indefinido = 3,
            /// <summary>
            /// Tag do index do grid para ordem de apresentação
            /// </summary>
            Index = 4,
            /// <summary>
            /// Tag que indica o tipo do valor personalizado ou vinculo de anexo
            /// </summary>
            TipoValor = 5,
            /// <summary>
            /// Consulta personalizada
            /// </summary>
            ConsultaPersonalizada = 7
        }

        /// <summary>
        /// Tag de abertura de categoria de anexo
        /// </summary>
        private static String TagCategoriaAbertura { get { return "[{"; } }

        /// <summary>
        /// Tag de fechamento de categoria de anexo
        /// </summary>
        private static String TagCategoriaFechamento { get { return "}]"; } }
        /// <summary>
        /// Categoria de anexo
        /// </summary>
        private static String TagCategoriaValor { get { return TagCategoriaAbertura + "Categoria" + TagCategoriaFechamento; } }

        /// <summary>
        /// Tag de abertura de chave especial, como prefixo e sufixo
        /// </summary>
        private static String TagChaveAbertura { get { return "{{"; } }

        /// <summary>
        /// Tag de fechamento de chave especial, como prefixo e sufixo
        /// </summary>
        private static String TagChaveFechamento { get { return "}}"; } }

        /// <summary>
        /// Tag de abertura de index de chave personalizado para ordenação
        /// </summary>
        private static String TagIndexAbertura { get { return "[["; } }

        /// <summary>
        /// Tag de fechamento de index de chave personalizado para ordenação
        /// </summary>
        private static String TagIndexFechamento { get { return "]]"; } }
        /// <summary>
        /// Tag de abertura de tipo do valor personalizado do grid
        /// </summary>
        private static String TagTipoValorAbertura { get { return "{["; } }

        /// <summary>
        /// Tag de fechamento de tipo do valor personalizado do grid
        /// </summary>
        private static String TagTipoValorFechamento { get { return "]}"; } }

        /// <summary>
        /// Verifica se o valor é válido e transforma em string se correto
        /// </summary>
        /// <param name="entrada">Entrada que será verificada</param>
        /// <param name="valorValido">Valor tratado</param>
        /// <returns></returns>
        private static Boolean StringNotNull(Object entrada, out String valorValido)
        {
            // Null, empty and whitespace-only values all count as invalid and give an empty
            // string.
            bool invalido = entrada == null || String.IsNullOrEmpty(entrada.ToString()) || String.IsNullOrWhiteSpace(entrada.ToString());

            if (invalido)
            {
                valorValido = String.Empty;
            }
            else
            {
                valorValido = entrada.ToString();
            }

            return !invalido;
        }

        /// <summary>
        /// Formata o texto para adicionar as tags
        /// </summary>
        /// <param name="tipo">Tipo de tag que será usada</param>
        /// <param name="valor">Valor que será formatado</param>
        /// <param name="pre">Prefixo que poderá ser incluído na tag</param>
        /// <param name="pos">Sufixo que poderá ser incluído na tag</param>
        /// <returns>Texto formatado</returns>
        private static String FormatarTexto(TiposPersonalizacao tipo, Object valor, String pre = null, String pos = null)
        {
            //Verifica se o valor a ser formatado é válido
            string vlrValidado = string.Empty;
            // An empty or whitespace value produces no text at all, not even the tags. Index 0
            // still formats, because "0" is not blank.
            if (!StringNotNull(valor, out vlrValidado))
            {
                return string.Empty;
            }

            //Verifica os parametros de entrada para evitar null
            if (String.IsNullOrEmpty(pre)) { pre = string.Empty; }
            if (String.IsNullOrEmpty(pos)) { pos = string.Empty; }

            // Disposição das tags deixando o campo fora das tags
            switch (tipo)
            {
                case TiposPersonalizacao.Index:
                    // The index tag wraps the grid position. Example: index 3 gives "[[3]]".
                    return string.Format("{0}{1}{2}", TagIndexAbertura, valor, TagIndexFechamento);
                case TiposPersonalizacao.TipoValor:
                    return string.Format("{0}{1}{2}", TagTipoValorAbertura, valor, TagTipoValorFechamento);
                case TiposPersonalizacao.Personalizado:
                case TiposPersonalizacao.ChaveVinculo:
                case TiposPersonalizacao.ConsultaPersonalizada:
                    // Prefix and suffix are trimmed and sit outside the key tags. Example: pre " a
                    // ", value "X", pos "b" gives "a{{X}}b".
                    return string.Format("{0}{1}{2}{3}{4}", pre.Trim(), TagChaveAbertura, valor, TagChaveFechamento, pos.Trim());
                case TiposPersonalizacao.Categoria:
                    // The category always writes the fixed category tag, whatever its value.
                    return string.Format("{0}", TagCategoriaValor);
                default:
                    return string.Empty;
            }
        }

        /// <summary>
        /// Cria um itens para exibição no Grid de configuração de Grid
        /// </summary>
        /// <param name="itensAnexo">Itens que serão mostrados no Grid</param>
        /// <returns></returns>
        private static DTOGridAnexoArquivoOuPasta[] CriarItensConsultaPersonalizada(DTOAnexoVinculo[] itensAnexo)
        {
            // The index is the item's position in this list, starting at 0. Index values restart
            // at 0 for each call.
            var groupAnexos = itensAnexo.Select(x => new Tuple<String, String>(x.Tabela_acv, x.Chave_acv.LimparCampo())).ToArray();

            List<DTOGridAnexoArquivoOuPasta> chaveIndex = new List<DTOGridAnexoArquivoOuPasta>();

            foreach (Tuple<String, String> item in groupAnexos)
            {
                // This differs from CriarItensChaveVinculo only in the last constructor argument.
                DTOGridAnexoArquivoOuPasta itemNew = new DTOGridAnexoArquivoOuPasta(chaveIndex.Count, item.Item2, string.Empty, item.Item2, string.Empty, item.Item1, false, true);
                chaveIndex.Add(itemNew);
            }

            return chaveIndex.ToArray();
        }

        /// <summary>
        /// Cria um itens para exibição no Grid de configuração de Grid
        /// </summary>
        /// <param name="itensAnexo">Itens que serão mostrados no Grid</param>
        /// <returns></returns>
        private static DTOGridAnexoArquivoOuPasta[] CriarItensChaveVinculo(DTOAnexoVinculo[] itensAnexo)
        {
            var groupAnexos = itensAnexo.Select(x => new Tuple<String, String>(x.Tabela_acv, x.Chave_acv.LimparCampo())).ToArray();

            List<DTOGridAnexoArquivoOuPasta> chaveIndex = new List<DTOGridAnexoArquivoOuPasta>();

            foreach (Tuple<String, String> item in groupAnexos)
            {
                DTOGridAnexoArquivoOuPasta itemNew = new DTOGridAnexoArquivoOuPasta(chaveIndex.Count, item.Item2, string.Empty, item.Item2, string.Empty, item.Item1, false, false);
                chaveIndex.Add(itemNew);
            }

            return chaveIndex.ToArray();
        }

        /// <summary>
        /// Cria um itens para exibição no Grid de configuração de Grid
        /// </summary>
        /// <param name="index">index do grid</param>
        /// <returns></returns>
        private static DTOGridAnexoArquivoOuPasta CriarItemCategoria(int index = 0)
        {
            // The display value is the category tag itself, which SplitValoresTags and the parser
            // look for.
            return new DTOGridAnexoArquivoOuPasta(index, string.Empty, string.Empty, TagCategoriaValor, string.Empty, string.Empty, false, false);
        }

        /// <summary>
        /// Cria um itens para exibição no Grid de configuração de Grid
        /// </summary>
        /// <param name="valorPerson">Valor personalizado</param>
        /// <param name="index">index do grid</param>
        /// <returns></returns>
        private static DTOGridAnexoArquivoOuPasta CriarItemPersonalizado(String valorPerson, int index = 0)
        {
            return new DTOGridAnexoArquivoOuPasta(index, string.Empty, string.Empty, valorPerson, string.Empty, string.Empty, false, false);
        }

        /// <summary>
        /// Atualiza o Grid de apresentação atual
        /// </summary>
        /// <param name="chavesVinculos">Vinculos de chaves de anexo</param>
        /// <param name="personalizados">Campos personalizados do grid</param>
        /// <param name="categoria">Categoria de vinculo de anexo</param>
        private static void AtualizarValorApresentacao(
            IDTOGridAnexoArquivoOuPasta[] chavesVinculos,
            IDTOGridAnexoArquivoOuPasta[] personalizados,
            IDTOGridAnexoArquivoOuPasta[] consulta,
            IDTOGridAnexoArquivoOuPasta categoria)
        {
            if (chavesVinculos != null)
            {
                for (int i = 0; i < chavesVinculos.Length; i++)
                {
                    // The description shows only "{{key}}". Prefix and suffix go into the stored
                    // column only.
                    chavesVinculos[i].ColunaDescricao = FormatarTexto(TiposPersonalizacao.ChaveVinculo, chavesVinculos[i].Valor, null, null);
                    // The stored column is index tag, then type tag, then value. Type 1 matches
                    // ChaveVinculo, so reading it back picks the same branch. Example: index 2,
                    // key X, pre a gives "[[2]]{[1]}a{{X}}".
                    chavesVinculos[i].ColunaBD =
                        FormatarTexto(TiposPersonalizacao.Index, chavesVinculos[i].Index, null, null) +
                        FormatarTexto(TiposPersonalizacao.TipoValor, 1, null, null) +
                        FormatarTexto(TiposPersonalizacao.ChaveVinculo, chavesVinculos[i].Valor, chavesVinculos[i].ValorPre, chavesVinculos[i].ValorPos);
                }
            }
            if (personalizados != null)
            {
                for (int i = 0; i < personalizados.Length; i++)
                {
                    personalizados[i].ColunaDescricao = FormatarTexto(TiposPersonalizacao.Personalizado, personalizados[i].Valor, null, null);
                    // Type 0 matches Personalizado. Custom text stores no prefix or suffix.
                    personalizados[i].ColunaBD =
                        FormatarTexto(TiposPersonalizacao.Index, personalizados[i].Index, null, null) +
                        FormatarTexto(TiposPersonalizacao.TipoValor, 0, null, null) +
                        FormatarTexto(TiposPersonalizacao.Personalizado, personalizados[i].Valor, null, null);
                }
            }
            if (consulta != null)
            {
                for (int i = 0; i < consulta.Length; i++)
                {
                    consulta[i].ColunaDescricao = FormatarTexto(TiposPersonalizacao.ConsultaPersonalizada, consulta[i].Valor, null, null);
                    // Type 7 matches ConsultaPersonalizada and keeps prefix and suffix like a link
                    // key.
                    consulta[i].ColunaBD =
                        FormatarTexto(TiposPersonalizacao.Index, consulta[i].Index, null, null) +
                        FormatarTexto(TiposPersonalizacao.TipoValor, 7, null, null) +
                        FormatarTexto(TiposPersonalizacao.ConsultaPersonalizada, consulta[i].Valor, consulta[i].ValorPre, consulta[i].ValorPos);
                }
            }
            if (categoria != null)
            {
                categoria.ColunaDescricao = FormatarTexto(TiposPersonalizacao.Categoria, categoria.Valor, null, null);
                // Type 2 matches Categoria. Example at index 0: "[[0]]{[2]}[{Categoria}]".
                categoria.ColunaBD =
                    FormatarTexto(TiposPersonalizacao.Index, categoria.Index, null, null) +
                    FormatarTexto(TiposPersonalizacao.TipoValor, 2, null, null) +
                    FormatarTexto(TiposPersonalizacao.Categoria, categoria.Valor, null, null);
            }
        }

        /// <summary>
        /// Monta o texto que será mostrado no BD separado pelo separador
        /// </summary>
        /// <param name="itens">Itens que serão mostrados no BD separado pelo separador</param>
        /// <param name="sep">Caractere que será utilizado como separados</param>
        /// <returns></returns>
        private static String MontarTextoDescricao(IDTOGridAnexoArquivoOuPasta[] itens, Char sep)
        {
            // Only items marked as used are joined, in grid index order. Null items are skipped,
            // and no used items gives an empty string.
            var note = itens?.Where(x => x != null && x.Utilizado).OrderBy(x => x.Index).Select(x => x.ColunaDescricao).ToArray();

            if (note == null || note.Length == 0)
            {
                return string.Empty;
            }

            return String.Join(sep.ToString(), note);
        }

        /// <summary>
        /// Monta o texto que será mostrado no BD separado pelo separador
        /// </summary>
        /// <param name="itens">Itens que serão mostrados no BD separado pelo separador</param>
        /// <param name="sep">Caractere que será utilizado como separados</param>
        /// <returns></returns>
        private static String MontarTextoDescricaoApresentacao(IDTOGridAnexoArquivoOuPasta[] itens, Char sep)
        {
            // Unlike MontarTextoDescricao, prefix and suffix are shown around each description.
            var note = itens?
                .Where(x => x != null && x.Utilizado)
                .OrderBy(x => x.Index)
                .Select(x => x.ValorPre + x.ColunaDescricao + x.ValorPos).ToArray();

            if (note == null || note.Length == 0)
            {
                return string.Empty;
            }

            return String.Join(sep.ToString(), note);
        }

        /// <summary>
        /// Monta o texto que será mostrado no BD separado pelo separador
        /// </summary>
        /// <param name="itens">Itens que serão mostrados no BD separado pelo separador</param>
        /// <param name="sep">Caractere que será utilizado como separados</param>
        /// <returns></returns>
        private static String MontarTextoBD(IDTOGridAnexoArquivoOuPasta[] itens, Char sep)
        {
            // This is the stored text that SplitValoresTags reads back. Items are joined by the
            // separator in index order.
            var note = itens?.Where(x => x != null && x.Utilizado).OrderBy(x => x.Index).Select(x => x.ColunaBD).ToArray();
            if (note == null || note.Length == 0)
            {
                return string.Empty;
            }

            return String.Join(sep.ToString(), note);
        }

        /// <summary>
        /// Separa os valores das tags separadas por chave de categoria
        /// </summary>
        /// <param name="entrada">Entrada do texto para separar os campos personalizados</param>
        /// <param name="separador">Separador geral de campos</param>
        /// <returns></returns>
        private static String[] SplitValoresTags(String entrada, Char separador)
        {
            //Separa os valores pelo critério de regras das tags
            //Lista das opções de tags válidas para separar os valores com o split
            if (String.IsNullOrEmpty(entrada) || String.IsNullOrWhiteSpace(entrada))
            {
                // Blank or whitespace-only input yields an empty array, so the caller's loop runs
                // zero times.
                return new String[] { };
            }

            // Stored items are joined by a single separator char, and every tag is two chars long.
            // A cut is made where a closing tag, the separator and an opening tag meet, or where
            // the separator is followed by an index tag, which starts every stored item.
            var regrasDireita = new[]
            {
                String.Format("{0}{1}{2}", TagCategoriaFechamento, separador, TagChaveAbertura),
                String.Format("{0}{1}{2}", TagCategoriaFechamento, separador, TagIndexAbertura),
                String.Format("{0}{1}{2}", TagCategoriaFechamento, separador, TagTipoValorAbertura),

                String.Format("{0}{1}{2}", TagChaveFechamento, separador, TagCategoriaAbertura),
                String.Format("{0}{1}{2}", TagChaveFechamento, separador, TagIndexAbertura),
                String.Format("{0}{1}{2}", TagChaveFechamento, separador, TagTipoValorAbertura),
                String.Format("{0}{1}{2}", TagChaveFechamento, separador, TagChaveAbertura),

                String.Format("{0}{1}{2}", TagIndexFechamento, separador, TagCategoriaAbertura),
                String.Format("{0}{1}{2}", TagIndexFechamento, separador, TagChaveAbertura),
                String.Format("{0}{1}{2}", TagIndexFechamento, separador, TagTipoValorAbertura),
                String.Format("{0}{1}{2}", TagIndexFechamento, separador, TagIndexAbertura),

                String.Format("{0}{1}{2}", TagTipoValorFechamento, separador, TagCategoriaAbertura),
                String.Format("{0}{1}{2}", TagTipoValorFechamento, separador, TagChaveAbertura),
                String.Format("{0}{1}{2}", TagTipoValorFechamento, separador, TagIndexAbertura),
                String.Format("{0}{1}{2}", TagTipoValorFechamento, separador, TagTipoValorAbertura),
            };
            List<String> lstRetorno = new List<String>();
            // 9000 means "no boundary found". A boundary is recorded only when its position is
            // below this value.
            int regrasIndex = 9000;//Valor minimo da regra válida mais 1, mas é melhor deixar mais distante para evitar erro de soma
            while (true)
            {
                //Percorre todas as tags para pegar e que tenha sua posição mais próxima do inicio da frase
                foreach (var regra in regrasDireita)
                {
                    // Of all the boundary patterns, the one that starts earliest in the remaining
                    // text wins, so items come out left to right.
                    if (entrada.IndexOf(regra) > -1 && entrada.IndexOf(regra) < regrasIndex)
                    {
                        regrasIndex = entrada.IndexOf(regra);
                    }
                }

                // A separator followed by an index tag is also a boundary, even after a suffix.
                var posSeparadorIndex = entrada.IndexOf(String.Format("{0}{1}", separador, TagIndexAbertura));
                if (posSeparadorIndex > 1 && posSeparadorIndex - 2 < regrasIndex)
                {
                    regrasIndex = posSeparadorIndex - 2;
                }

                //Adiciona na lista o separador mais próximo possível do inicio
                if (regrasIndex == 9000)
                {
                    // The last piece after the final boundary is kept only when it is not empty.
                    if (!String.IsNullOrEmpty(entrada))
                    {
                        lstRetorno.Add(entrada);
                    }
                    break;
                }
                else
                {
                    //Separa o texto na posição exata do separador
                    lstRetorno.Add(entrada.Substring(0, regrasIndex + 2));
                    // The +2 keeps the two-char closing tag with the current item. The +3 skips
                    // that tag plus the one-char separator, so the next piece starts at its
                    // opening tag. Example: "[[0]]{[2]}[{Categoria}]-[[1]]{[0]}{{X}}" is cut after
                    // "}]", and the rest starts at "[[1]]".
                    entrada = entrada.Substring(regrasIndex + 3);
                    // The sentinel is reset so the next pass searches the shortened text from
                    // scratch.
                    regrasIndex = 9000;
                }
            }

            return lstRetorno.ToArray();
        }

        /// <summary>
        /// Pega as configurações para apresentar o Grid de configuração de Grid conforme informações já salvas
        /// </summary>
        /// <param name="valorBd">Informações que estão salvas em BD</param>
        /// <param name="sep">Separador de campos do BD</param>
        /// <param name="vinculosExistentes">Vinculos de anexos existentes</param>
        /// <param name="personalizados">Campos utilizados como chaveVinculo + personalizados</param>
        /// <param name="consulta">Campos utilizados como consulta personalizada</param>
        /// <param name="categoria">Categoria de vinculo de anexo</param>
        private static void RetornaArquivoOuPastaGridAnexoPelaChave(
            String valorBd,
            Char sep,
            List<DTOGridAnexoArquivoOuPasta> vinculosExistentes,
            out IDTOGridAnexoArquivoOuPasta[] chaveVinculos,
            out IDTOGridAnexoArquivoOuPasta[] personalizados,
            out IDTOGridAnexoArquivoOuPasta[] consulta,
            out IDTOGridAnexoArquivoOuPasta categoria)
        {
            // The outputs start empty and the category starts at index 0, so the caller gets
            // usable values even for blank saved text.
            chaveVinculos = new DTOGridAnexoArquivoOuPasta[] { };
            personalizados = new DTOGridAnexoArquivoOuPasta[] { };
            consulta = new DTOGridAnexoArquivoOuPasta[] { };
            categoria = CriarItemCategoria(0);
            List<DTOGridAnexoArquivoOuPasta> anexosPastas = new List<DTOGridAnexoArquivoOuPasta>();
            List<DTOGridAnexoArquivoOuPasta> personalizadosLst = new List<DTOGridAnexoArquivoOuPasta>();
            List<DTOGridAnexoArquivoOuPasta> consultaLst = new List<DTOGridAnexoArquivoOuPasta>();
            // -1 marks "no index read from the tag". It is reset for every item.
            int regrasIndex = -1;
            try
            {
                if (!String.IsNullOrEmpty(valorBd) && !String.IsNullOrWhiteSpace(valorBd))
                {
                    var valoresTags = SplitValoresTags(valorBd, sep);
                    foreach (var item in valoresTags)
                    {
                        String valorValido = String.Empty;
                        var tipoPersonalizado = TiposPersonalizacao.Indefinido;
                        // The index is reset per item so one item's position never carries over to
                        // the next.
                        regrasIndex = -1;

                        var indexDe = 0;

                        //Pega a posição do index no campo caso seja personalizado
                        if (item.IndexOf(TagIndexAbertura) > -1 && item.IndexOf(TagIndexFechamento) > -1)
                        {
                            // The value text starts after the closing "]]". Line 464 may move this
                            // further if a type tag follows.
                            indexDe = item.IndexOf(TagIndexFechamento) + TagIndexFechamento.Length;
                            var indexValid = item.Substring(item.IndexOf(TagIndexAbertura)).Split(TagIndexFechamento.ToCharArray(), StringSplitOptions.RemoveEmptyEntries)[0].LimparCampo();
                            // When the tag is present but the number does not parse, TryParse sets
                            // 0, not -1, so the fallback position below is not used.
                            Int32.TryParse(indexValid, out regrasIndex);
                        }

                        //Verifica se o tipo de personalicação já é pré-determinada
                        if (item.IndexOf(TagTipoValorAbertura) > -1 && item.IndexOf(TagTipoValorFechamento) > -1)
                        {
                            // The value starts after whichever closing tag ends later, the index
                            // tag or the type tag.
                            var tipoPersonalizanteDe = item.IndexOf(TagTipoValorFechamento) + TagTipoValorFechamento.Length;
                            if (indexDe < tipoPersonalizanteDe)
                            {
                                indexDe = tipoPersonalizanteDe;
                            }
                            var vlrValid = item.Substring(item.IndexOf(TagTipoValorAbertura)).Split(TagTipoValorFechamento.ToCharArray(), StringSplitOptions.RemoveEmptyEntries)[0].LimparCampo();
                            // The type stays Indefinido when the number does not parse.
                            var valorTipo = 3;
                            if (Int32.TryParse(vlrValid, out valorTipo))
                            {
                                tipoPersonalizado = (TiposPersonalizacao)valorTipo.EnumConvert<TiposPersonalizacao>();
                            }
                        }

                        //Pega o valor após a tag de personalização
                        valorValido = item.Substring(indexDe);

                        //Verifica se o item tem ordenação inválida para evitar erro
                        if (regrasIndex == -1)
                        {
                            //Se estiver categoria setado, precisa do +1 para não duplicar o index
                            if (categoria != null) { regrasIndex++; }
                            // The category is always assigned by this point, so the fallback is 1
                            // plus the count of items already read. Example: two keys and one
                            // custom item already read gives position 4.
                            regrasIndex += anexosPastas.Count + personalizadosLst.Count;
                        }

                        //Verifica se o campo é personalizado ou não
                        switch (tipoPersonalizado)
                        {
                            case TiposPersonalizacao.Personalizado:
                                // Custom text ignores prefix and suffix; only the text after the
                                // tags is kept.
                                var itemPersonalizado = CriarItemPersonalizado(valorValido.LimparCampo(), regrasIndex);
                                itemPersonalizado.Utilizado = true;
                                personalizadosLst.Add(itemPersonalizado);
                                break;
                            case TiposPersonalizacao.Categoria:
                                // A category tag replaces the default category item and moves it
                                // to the stored position.
                                categoria = CriarItemCategoria(regrasIndex);
                                categoria.Utilizado = true;
                                break;
                            case TiposPersonalizacao.ChaveVinculo:
                            case TiposPersonalizacao.Indefinido:
                            case TiposPersonalizacao.ConsultaPersonalizada:
                                //6.	Se for indefinido, ele avalia se existe a tag do grupo interno do vinculo e pega o valor do campo sem espaço e separa em 3 variáveis, prefixo, valor, sufixo
                                //7.	Para cada valor pegado, ele percorre a lista de apresentação e verifica se o valor da lista de apresentação da categoria é igual
                                //8.	Caso seja igual, após inclui os campos na grade e configura para estar marcado no checkbox
                                //9.	Caso não encontre igual, verifica se o nome do campo é do tipo Personalizado e adiciona 
                                //se não estiver na tag chave e percorrer todas e não encontrar campo fica na ultima posição da lista, somado a posição do index, se a posição já estiver setada e ser diferente, 
                                //incrementa a posição até encontrar uma posição ainda não utilizada do grid
                                List<String> campoChave = new List<string>();
                                // The value is split into prefix, "{{key}}" and suffix. When the
                                // value starts with "{{", the prefix is empty.
                                if (valorValido.IndexOf(TagChaveAbertura) == 0 && valorValido.IndexOf(TagChaveFechamento) > -1)
                                {
                                    campoChave.Add(String.Empty);
                                    campoChave.Add(valorValido.Substring(0, valorValido.IndexOf(TagChaveFechamento) + TagChaveFechamento.Length).LimparCampo());
                                    campoChave.Add(valorValido.Substring(valorValido.IndexOf(TagChaveFechamento)).LimparCampo());
                                }
                                else if (valorValido.IndexOf(TagChaveAbertura) > 0 && valorValido.IndexOf(TagChaveFechamento) > -1)
                                {
                                    campoChave.Add(valorValido.Substring(0, valorValido.IndexOf(TagChaveAbertura)));
                                    campoChave.Add(valorValido.Substring(valorValido.IndexOf(TagChaveAbertura), (valorValido.IndexOf(TagChaveFechamento) - valorValido.IndexOf(TagChaveAbertura)) + TagChaveFechamento.Length).LimparCampo());
                                    campoChave.Add(valorValido.Substring(valorValido.IndexOf(TagChaveFechamento)).LimparCampo());
                                }

                                // At least the key part must exist, and there must be links left
                                // to match against. Otherwise the item is dropped.
                                if (campoChave.Count > 1 && vinculosExistentes != null && vinculosExistentes.Count > 0)
                                {
                                    // The match is case-insensitive on the link value. A matched
                                    // link is removed, so a key stored twice matches only once,
                                    // and the second copy goes to the custom branch.
                                    var campoVinculoProcura = vinculosExistentes.Where(x => x.Valor.LimparCampo().ToLower() == campoChave[1].ToLower()).FirstOrDefault();
                                    if (campoVinculoProcura != null)
                                    {
                                        campoVinculoProcura.Index = regrasIndex;
                                        campoVinculoProcura.Utilizado = true;
                                        campoVinculoProcura.ValorPre = campoChave[0];
                                        campoVinculoProcura.ValorPos = campoChave[2];

                                        vinculosExistentes.Remove(campoVinculoProcura);
                                        // The list is chosen by the link's own flag, not by the
                                        // stored type tag.
                                        if (campoVinculoProcura.ConsultaPersonalizada)
                                        {
                                            consultaLst.Add(campoVinculoProcura);
                                        }
                                        else
                                        {
                                            anexosPastas.Add(campoVinculoProcura);
                                        }
                                    }
                                    else
                                    {
                                        // A key with no matching link is kept as custom text. The
                                        // text includes the "{{ }}" tags, and it goes to the query
                                        // list only when the stored type was
                                        // ConsultaPersonalizada.
                                        var campoPersonalizadoNew = CriarItemPersonalizado(campoChave[1], regrasIndex);
                                        campoPersonalizadoNew.Utilizado = true;
                                        if (tipoPersonalizado == TiposPersonalizacao.ConsultaPersonalizada)
                                        {
                                            consultaLst.Add(campoPersonalizadoNew);
                                        }
                                        else
                                        {
                                            personalizadosLst.Add(campoPersonalizadoNew);
                                        }
                                    }
                                }
                                break;
                            default:
                                break;
                        }
                    }
                }

                //9.	Após percorrer todas as opções da lista ele verifica se  ainda existe campos para percorrer, putilizando uma variável de index para controlar e percorrer novamente desde o iniciopesquisando pelo index caso seja diferente, para colocar o indexDoGrid 
                int auxIndex = 0;
                // Links not found in the saved text are placed, unchecked, into the first grid
                // positions that no list and no category already use. Each free position takes one
                // link, so the loop ends when the links run out.
                while (vinculosExistentes.Count > 0)
                {
                    regrasIndex = anexosPastas.FindIndex(x => x.Index == auxIndex);//Procura em anexosPasta
                    if (regrasIndex == -1)
                    {
                        regrasIndex = personalizadosLst.FindIndex(x => x.Index == auxIndex);//Procura em personalizados
                    }
                    if (regrasIndex == -1)
                    {
                        regrasIndex = consultaLst.FindIndex(x => x.Index == auxIndex);//Procura em consultaPersonalizadaLst
                    }
                    // The category occupies its index too, so an unused link never shares its
                    // slot.
                    if (regrasIndex == -1 && categoria.Index == auxIndex) //Procura em categoria
                    {
                        regrasIndex = auxIndex;
                    }

                    if (regrasIndex == -1) //Se nao achar em nenhum dos campos insere no campo vazio
                    {
                        DTOGridAnexoArquivoOuPasta vinculoNaoUsado = vinculosExistentes[0];
                        vinculoNaoUsado.Index = auxIndex;
                        vinculoNaoUsado.Utilizado = false;
                        if (vinculoNaoUsado.ConsultaPersonalizada)
                        {
                            consultaLst.Add(vinculoNaoUsado);
                        }
                        else
                        {
                            anexosPastas.Add(vinculoNaoUsado);
                        }

                        vinculosExistentes.Remove(vinculoNaoUsado);
                    }
                    auxIndex++;
                }

                var anexosPastasArray = anexosPastas.ToArray();
                var personalizadosLstArray = personalizadosLst.ToArray();
                var consultaLstArray = consultaLst.ToArray();
                // Both columns are rebuilt from the parsed items, so the returned texts follow the
                // current tag format, not the raw stored text.
                AtualizarValorApresentacao(anexosPastasArray, personalizadosLstArray, consultaLstArray, categoria);

                chaveVinculos = anexosPastasArray.ToArray();
                personalizados = personalizadosLstArray.ToArray();
                consulta = consultaLstArray.ToArray();
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Pega as configurações para apresentar o Grid de configuração de Grid conforme informações já salvas
        /// </summary>
        /// <param name="ChavePasta_avc">Configurações que estão salvas em BD que será no formato de chave de pasta</param>
        /// <param name="separador">separador de campos geral</param>
        /// <param name="Chave_acv_s">Vinculos e chave de anexo para montar o grid</param>
        /// <returns>DTO de configuração Grid de anexo, serve para separar os itens de tags personalizadas e vinculos de anexo</returns>
        public static IDTOConfiguracoesGridAnexos GetConfiguracaoChavePasta_avc(String ChavePasta_avc, Char separador, DTOAnexoVinculo[] Chave_acv_s)
        {
            // Plain link keys come first and query links after them. Both groups are numbered from
            // 0 by their builders.
            var configVinculos = CriarItensChaveVinculo(Chave_acv_s.Where(x => !x.Personalizado).ToArray()).ToList();
            configVinculos.AddRange(CriarItensConsultaPersonalizada(Chave_acv_s.Where(x => x.Personalizado).ToArray()));

            IDTOGridAnexoArquivoOuPasta[] chaveVinculos = null;
            IDTOGridAnexoArquivoOuPasta[] personalizados = null;
            IDTOGridAnexoArquivoOuPasta[] consulta = null;
            IDTOGridAnexoArquivoOuPasta categoria = null;

            //Retorna os itens preenchidos conforme o formato que está em banco
            RetornaArquivoOuPastaGridAnexoPelaChave(ChavePasta_avc, separador, configVinculos, out chaveVinculos, out personalizados, out consulta, out categoria);

            var lstParaInserirDescricaoBd = chaveVinculos.ToList();
            lstParaInserirDescricaoBd.AddRange(personalizados);
            lstParaInserirDescricaoBd.AddRange(consulta);
            // The category is always added. MontarTextoBD keeps it only when it is marked as used.
            lstParaInserirDescricaoBd.Add(categoria);
            return new DTOConfiguracoesGridAnexos(MontarTextoBD(lstParaInserirDescricaoBd.ToArray(), separador), MontarTextoDescricao(lstParaInserirDescricaoBd.ToArray(), separador), separador, chaveVinculos, personalizados, consulta, categoria);
        }

        /// <summary>
        /// Pega as configurações para apresentar o Grid de configuração de Grid conforme informações já salvas
        /// </summary>
        /// <param name="ChaveArquivo_avc">Configurações que estão salvas em BD que será no formato de chave de arquivo</param>
        /// <param name="separador">separador de campos geral</param>
        /// <param name="Chave_acv_s">Vinculos e chave de anexo para montar o grid</param>
        /// <returns>DTO de configuração Grid de anexo, serve para separar os itens de tags personalizadas e vinculos de anexo</returns>
        public static IDTOConfiguracoesGridAnexos GetConfiguracaoChaveArquivo_avc(String ChaveArquivo_avc, Char separador, DTOAnexoVinculo[] Chave_acv_s)
        {
            var configVinculos = CriarItensChaveVinculo(Chave_acv_s.Where(x => !x.Personalizado).ToArray()).ToList();
            configVinculos.AddRange(CriarItensConsultaPersonalizada(Chave_acv_s.Where(x => x.Personalizado).ToArray()));

            IDTOGridAnexoArquivoOuPasta[] chaveVinculos = null;
            IDTOGridAnexoArquivoOuPasta[] personalizados = null;
            IDTOGridAnexoArquivoOuPasta[] consulta = null;
            IDTOGridAnexoArquivoOuPasta categoria = null;

            //Retorna os itens preenchidos conforme o formato que está em banco
            RetornaArquivoOuPastaGridAnexoPelaChave(ChaveArquivo_avc, separador, configVinculos, out chaveVinculos, out personalizados, out consulta, out categoria);

            var lstParaInserirDescricaoBd = chaveVinculos.ToList();
            lstParaInserirDescricaoBd.AddRange(personalizados);
            lstParaInserirDescricaoBd.AddRange(consulta);
            lstParaInserirDescricaoBd.Add(categoria);
            return new DTOConfiguracoesGridAnexos(MontarTextoBD(lstParaInserirDescricaoBd.ToArray(), separador), MontarTextoDescricao(lstParaInserirDescricaoBd.ToArray(), separador), separador, chaveVinculos, personalizados, consulta, categoria);
        }

        /// <summary>
        /// Valida se a configuração que está montada é possível de salvar em BD
        /// </summary>
        /// <param name="itensChaveVinculo">Itens de chave de vinculo que está no grid</param>
        /// <param name="itensPersonalizado">Itens de personalizados que está no grid</param>
        /// <param name="itensConsulta">Itens de consulta que está no grid</param>
        /// <param name="separador">Item do caractere separador do grid</param>
        /// <param name="Chave_acv_s">Itens obtidos do banco de dados</param>
        /// <returns>IResultValue de retorno</returns>
        public static IResultValue<bool> ConfiguracaoChavePasta_avcValida(IDTOGridAnexoArquivoOuPasta[] itensChaveVinculo, IDTOGridAnexoArquivoOuPasta[] itensPersonalizado, IDTOGridAnexoArquivoOuPasta[] itensConsulta, Char separador, DTOAnexoVinculo[] Chave_acv_s)
        {
            // An empty saved text builds the full list of links known now, used as the reference
            // to compare the grid against.
            var valoresOriginais = GetConfiguracaoChavePasta_avc(String.Empty, separador, Chave_acv_s);
            return ConfiguracaoValidaDados(valoresOriginais, itensChaveVinculo, itensConsulta, itensPersonalizado);
        }

        /// <summary>
        /// Valida se a configuração que está montada é possível de salvar em BD
        /// </summary>
        /// <param name="itensChaveVinculo">Itens de chave de vinculo que está no grid</param>
        /// <param name="itensPersonalizado">Itens de personalizados que está no grid</param>
        /// <param name="itensConsulta">Itens de consulta que está no grid</param>
        /// <param name="separador">Item do caractere separador do grid</param>
        /// <param name="Chave_acv_s">Itens obtidos do banco de dados</param>
        /// <returns>IResultValue de retorno</returns>
        public static IResultValue<bool> ConfiguracaoChaveArquivo_avcValida(IDTOGridAnexoArquivoOuPasta[] itensChaveVinculo, IDTOGridAnexoArquivoOuPasta[] itensPersonalizado, IDTOGridAnexoArquivoOuPasta[] itensConsulta, Char separador, DTOAnexoVinculo[] Chave_acv_s)
        {
            var valoresOriginais = GetConfiguracaoChaveArquivo_avc(String.Empty, separador, Chave_acv_s);
            return ConfiguracaoValidaDados(valoresOriginais, itensChaveVinculo, itensConsulta, itensPersonalizado);
        }

        /// <summary>
        /// Valida se a configuração que está montada é possível de salvar em BD
        /// </summary>
        /// <param name="origem">O texto utilizados como orígem para comparar</param>
        /// <param name="itensChaveVinculos">Itens de chave de vinculo que está no grid</param>
        /// <param name="itensConsulta">Itens de consulta que está no grid</param>
        /// <param name="itensPersonalizados">Itens de personalizados que está no grid</param>
        /// <returns>IResultValue de retorno</returns>
        private static IResultValue<bool> ConfiguracaoValidaDados(IDTOConfiguracoesGridAnexos origem, IDTOGridAnexoArquivoOuPasta[] itensChaveVinculos, IDTOGridAnexoArquivoOuPasta[] itensConsulta, IDTOGridAnexoArquivoOuPasta[] itensPersonalizados)
        {
            var retorno = ResultValueEx.NewResultValue<bool>();

            // The result starts as OK and valid; each failed check switches the status to
            // BadRequest.
            retorno.AddResultValid(true);
            retorno.Status = StatusReturn.OK;

            //Verifica se existe um campo de vinculo diferente do original
            var auxReal = origem.ParametrosChaveVinculo.Select(x => x.TabelaColuna + x.ColunaTabela).ToArray();
            var auxMockado = itensChaveVinculos.Select(x => x.TabelaColuna + x.ColunaTabela).ToArray();
            // The grid must hold exactly the same set of table+column keys as the reference.
            // Counts must match and no unknown key is allowed; otherwise the check stops here.
            if (auxMockado.Length != auxReal.Length || auxMockado.Where(x => !auxReal.Contains(x)).ToArray().Length > 0)
            {
                retorno.AddMessage("Existem valores de campos não encontrados nos registros de anexos do sistema UAU, isso pode ocorrer quando existe uma atualização do sistema. Execute o atualizador do UAU para receber as atualizações de anexo, se você já realizou essa operação, pode ser necessário realizar a reconfiguração desse Grid, caso já tenha feito essa operação entre em contato com o suporte para maiores informações.", StatusPendencia.GravidadeMedia);
                retorno.Status = StatusReturn.BadRequest;
                return retorno;
            }

            //Grupo de validação 2
            foreach (var itens in itensChaveVinculos.Where(x => x.Utilizado).ToArray())
            {
                // Only used items are checked. A blank prefix or suffix passes, because
                // ValorPersonalizadoValido accepts blank values.
                if (!ValorPersonalizadoValido(itens.ValorPre)) { retorno.AddMessage("O valor \"" + itens.ValorPre + "\" usado como prefixo para a chave \"" + itens.ColunaTabela + "\", é inválido ou não aceito para ser informado em um nome de arquivo ou pasta.", StatusPendencia.GravidadeMedia); retorno.Status = StatusReturn.BadRequest; }
                if (!ValorPersonalizadoValido(itens.ValorPos)) { retorno.AddMessage("O valor \"" + itens.ValorPos + "\" usado como sufixo para a chave \"" + itens.ColunaTabela + "\", é inválido ou não aceito para ser informado em um nome de arquivo ou pasta.", StatusPendencia.GravidadeMedia); retorno.Status = StatusReturn.BadRequest; }
                if (String.IsNullOrEmpty(itens.Valor) || String.IsNullOrWhiteSpace(itens.Valor)) { retorno.AddMessage("A \"" + itens.ColunaTabela + "\" não pode ser vazio para ser utilizado em um nome de arquivo ou pasta.", StatusPendencia.GravidadeMedia); retorno.Status = StatusReturn.BadRequest; }
            }

            //Grupo de validação 3
            if (itensConsulta != null && itensConsulta.Length > 0)
            {
                foreach (var itens in itensConsulta.Where(x => x.Utilizado).ToArray())
                {
                    if (!ValorPersonalizadoValido(itens.ValorPre)) { retorno.AddMessage("O valor \"" + itens.ValorPre + "\" usado como prefixo para a chave \"" + itens.ColunaTabela + "\", é inválido ou não aceito para ser informado em um nome de arquivo ou pasta.", StatusPendencia.GravidadeMedia); retorno.Status = StatusReturn.BadRequest; }
                    if (!ValorPersonalizadoValido(itens.ValorPos)) { retorno.AddMessage("O valor \"" + itens.ValorPos + "\" usado como sufixo para a chave \"" + itens.ColunaTabela + "\", é inválido ou não aceito para ser informado em um nome de arquivo ou pasta.", StatusPendencia.GravidadeMedia); retorno.Status = StatusReturn.BadRequest; }
                    if (String.IsNullOrEmpty(itens.Valor) || String.IsNullOrWhiteSpace(itens.Valor)) { retorno.AddMessage("A \"" + itens.ColunaTabela + "\" não pode ser vazio para ser utilizado em um nome de arquivo ou pasta.", StatusPendencia.GravidadeMedia); retorno.Status = StatusReturn.BadRequest; }
                }
            }

            //Grupo de validação 4
            if (itensPersonalizados != null && itensPersonalizados.Length > 0)
            {
                foreach (var itens in itensPersonalizados.Where(x => x.Utilizado).ToArray())
                {
                    // A blank value passes the character check, so the else branch is what rejects
                    // empty custom text.
                    if (!ValorPersonalizadoValido(itens.Valor)) { retorno.AddMessage("O valor \"" + itens.Valor + "\" usado como valor personalizado, é inválido ou não aceito para ser informado em um nome de arquivo ou pasta.", StatusPendencia.GravidadeMedia); retorno.Status = StatusReturn.BadRequest; }
                    else if (String.IsNullOrEmpty(itens.Valor) || String.IsNullOrWhiteSpace(itens.Valor)) { retorno.AddMessage("Um valor personalizado não pode ser vazio para ser utilizado em um nome de arquivo ou pasta.", StatusPendencia.GravidadeMedia); retorno.Status = StatusReturn.BadRequest; }
                }
            }

            return retorno;
        }

        /// <summary>
        /// Verifica se o valor é válido e não tem caracteres inválidos
        /// </summary>
        /// <param name="value">Value para verificar os caracteres inválidos</param>
        /// <returns></returns>
        public static Boolean ValorPersonalizadoValido(Object value)
        {
            //Verifica os caracteres inválidos do nome do arquivo/pasta
            if (CaracteresInvalidos == null)
            {
                // The set is built once and cached: invalid file-name chars, invalid path chars,
                // and '.'.
                List<Char> lstCaracterTmp = new List<char>();
                lstCaracterTmp.AddRange(Path.GetInvalidFileNameChars());
                lstCaracterTmp.AddRange(Path.GetInvalidPathChars());
                lstCaracterTmp.Add('.');
                CaracteresInvalidos = lstCaracterTmp.ToArray();
            }

            string valorValido = string.Empty;
            // Null or blank values skip the check and count as valid. Callers test emptiness on
            // their own.
            if (StringNotNull(value, out valorValido))
            {
                var charVals = valorValido.Where(x => CaracteresInvalidos.Contains(x)).ToArray();
                if (charVals != null && charVals.Length > 0)
                {
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// Cria a configuração que será salva em BD no formato de chave de pasta
        /// </summary>
        /// <param name="itensChaveVinculo">Itens de chave de vinculo que está no grid</param>
        /// <param name="itensPersonalizado">Itens de personalizados que está no grid</param>
        /// <param name="consulta">Itens de consulta que está no grid</param>
        /// <param name="itemCategoria">Itens de categoria que está no grid</param>
        /// <param name="separador">Caractere que será o separador do texto</param>
        /// <returns></returns>
        public static IDTOConfiguracoesGridAnexos SetConfiguracaoChavePasta_avc(
            IDTOGridAnexoArquivoOuPasta[] itensChaveVinculo,
            IDTOGridAnexoArquivoOuPasta[] itensPersonalizado,
            IDTOGridAnexoArquivoOuPasta[] consulta,
            IDTOGridAnexoArquivoOuPasta itemCategoria,
            Char separador)
        {
            // The columns are rebuilt before joining, so the stored text always follows the
            // current grid values. All arrays and the category must be non-null, or ToList and
            // AddRange throw.
            AtualizarValorApresentacao(itensChaveVinculo, itensPersonalizado, consulta, itemCategoria);
            var lstInserirBD = itensChaveVinculo.ToList();
            lstInserirBD.AddRange(itensPersonalizado);
            lstInserirBD.AddRange(consulta);
            lstInserirBD.Add(itemCategoria);
            var retorno = new DTOConfiguracoesGridAnexos(
                MontarTextoBD(lstInserirBD.ToArray(), separador),
                MontarTextoDescricaoApresentacao(lstInserirBD.ToArray(), separador),
                separador,
                itensChaveVinculo,
                itensPersonalizado,
                consulta,
                itemCategoria);

            return retorno;
        }

        /// <summary>
        /// Cria a configuração que será salva em BD no formato de chave de arquivo
        /// </summary>
        /// <param name="itensChaveVinculo">Itens de chave de vinculo que está no grid</param>
        /// <param name="itensPersonalizado">Itens de personalizados que está no grid</param>
        /// <param name="consulta">Itens de consulta que está no grid</param>
        /// <param name="itemCategoria">Itens de categoria que está no grid</param>
        /// <param name="separador">Caractere que será o separador do texto</param>
        /// <returns></returns>
        public static IDTOConfiguracoesGridAnexos SetConfiguracaoChaveArquivo_avc(
            IDTOGridAnexoArquivoOuPasta[] itensChaveVinculo,
            IDTOGridAnexoArquivoOuPasta[] itensPersonalizado,
            IDTOGridAnexoArquivoOuPasta[] consulta,
            IDTOGridAnexoArquivoOuPasta itemCategoria,
            Char separador)
        {
            // Same steps as SetConfiguracaoChavePasta_avc. The arrays and the category must be
            // non-null here too.
            AtualizarValorApresentacao(itensChaveVinculo, itensPersonalizado, consulta, itemCategoria);
            var lstInserirBD = itensChaveVinculo.ToList();
            lstInserirBD.AddRange(itensPersonalizado);
            lstInserirBD.AddRange(consulta);
            lstInserirBD.Add(itemCategoria);
            var retorno = new DTOConfiguracoesGridAnexos(
                MontarTextoBD(lstInserirBD.ToArray(), separador),
                MontarTextoDescricaoApresentacao(lstInserirBD.ToArray(), separador),
                separador,
                itensChaveVinculo,
                itensPersonalizado,
                consulta,
                itemCategoria);
            return retorno;
        }
    }
}
