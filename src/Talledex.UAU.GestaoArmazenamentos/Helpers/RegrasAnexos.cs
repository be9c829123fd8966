using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Dal.Interfaces.Queries;
using Talledex.UAU.Helpers.Execucao;
using Talledex.UAU.Helpers.Extensoes;
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;

namespace Talledex.UAU.GestaoArmazenamentos.Helpers
{
    /// <summary>
    /// Representa as regras para os anexos e suas funções auxiliares
    /// </summary>
    internal static class RegrasAnexos
    {
        #region Variaveis

        /// <summary>
        /// Programa que representa a configuração do usuário
        /// </summary>
        public const string PROGRAMA_PERMISSAO = "GEARQUIVOS";

        /// <summary>
        /// Separador em que os campos de uma chave estão ligados
        /// </summary>
        internal const char TAGSeparador1 = ' ';

        /// <summary>
        /// Separador em que os campos de uma chave estão ligados
        /// </summary>
        internal const char TAGSeparador2 = '-';

        /// <summary>
        /// Caracter que divide as colunas na TAG
        /// </summary>
        internal const char TAGSeparadorColunas = '|';

        /// <summary>
        /// Caracter que divide o nome da extensão
        /// </summary>
        /// <remarks>
        /// Usado para dizer aonde começa a extensão do arquivo
        /// </remarks>
        internal const char TAGSeparacaoNome = '.';

        /// <summary>
        /// Representa a de abertura do campo de chave do BD na cor azul
        /// </summary>
        internal const string TAGBDChaveAbertura1 = "[";

        /// <summary>
        /// Representa a de abertura do campo de chave do BD na cor azul
        /// </summary>
        internal const string TAGBDChaveFechamento1 = "]";

        /// <summary>
        /// Representa a de abertura do campo de chave do BD na cor azul
        /// </summary>
        internal const string TAGBDChaveAbertura2 = "{";

        /// <summary>
        /// Representa a de abertura do campo de chave do BD na cor azul
        /// </summary>
        internal const string TAGBDChaveFechamento2 = "}";

        #endregion Variaveis

        #region Métodos

        #region Classe Valida Extensão

        /// <summary>
        /// Retorna se a extensão é valida ou não
        /// </summary>
        /// <param name="value"></param>
        /// <returns></returns>
        public static bool TipoExtensaoValida(string value)
        {
            // A fresh list on each call keeps the shared static arrays unchanged when the zipped
            // extensions are added.
            var extensoes = ExtensoesValidas.ToList();
            extensoes.AddRange(ExtensoesZipadas);
            // Accepts "pdf" or ".PDF": a leading dot is added and the value is lowercased, so both
            // match ".pdf". A null value throws.
            if (!value.StartsWith(".")) value = value.Insert(0, ".");
            return extensoes.Contains(value.ToLower());
        }

        #endregion Classe Valida Extensão

        #region Classe de identificador | chave | valores

        /// <summary>
        /// Retorna a constante do identificador_arq
        /// </summary>
        /// <param name="identificador_arq"></param>
        /// <returns></returns>
        public static string GetValorConstante(this string identificador_arq)
        {
            // Takes the token before the first space, in upper case. For the exclusive constants
            // CODGER and CADASTRO the text is cut at the first '-' instead, so the constant may
            // include the words after the space.
            if (string.IsNullOrEmpty(identificador_arq) || string.IsNullOrWhiteSpace(identificador_arq)) return string.Empty;
            var parte1 = identificador_arq.Split(' ');
            if (Exclusivas.Contains(parte1[0].Trim().ToUpper()))
                return GetValorConstanteExclusiva(identificador_arq);
            else
                return parte1[0].Trim().ToUpper();
        }

        /// <summary>
        /// The parameter receives the whole identifier, not only its first token.
        /// </summary>
        private static string GetValorConstanteExclusiva(string parte1)
        {
            return parte1.Split('-')[0].Trim().ToUpper();
        }

        /// <summary>
        /// Retorna a constante do identificador_arq
        /// </summary>
        /// <param name="constGeral"></param>
        /// <param name="chGeral"></param>
        /// <returns></returns>
        public static string GetValorConstante(string constGeral, string chGeral)
        {
            // Joins the two parts with a space and extracts the constant back, so exclusive
            // constants follow the '-' rule.
            return GetValorConstante(GetValorIdentificador(constGeral, chGeral));
        }

        /// <summary>
        /// Monta o valor do campo identificador
        /// </summary>
        /// <param name="constGeral"></param>
        /// <param name="chGeral"></param>
        /// <returns></returns>
        public static string GetValorIdentificador(string constGeral, string chGeral)
        {
            return $"{constGeral}{TAGSeparador1}{chGeral}";
        }

        /// <summary>
        /// <para>Retorna os valores da chave em um array de string</para>
        /// </summary>
        /// <param name="identificador_arq"></param>
        /// <param name="removerEmpresa">Se verdadeiro remove o último item a direita do array</param>
        /// <returns></returns>
        public static string[] GetValorChaveToArray(string identificador_arq, bool removerEmpresa = false)
        {
            if (string.IsNullOrEmpty(identificador_arq) || string.IsNullOrWhiteSpace(identificador_arq)) return new string[] { };
            string parte1 = GetValorConstante(identificador_arq);
            // Removes the constant by its length and splits the rest on '-'. Example: "ABC 1-2-3"
            // gives ["1","2","3"], and with removerEmpresa it gives ["1","2"].
            var chave = identificador_arq.Substring(parte1.Length).Trim().Split('-').ToList();
            if (removerEmpresa)
                chave.RemoveAt(chave.Count - 1);
            return chave.ToArray();
        }

        /// <summary>
        /// <para>Retorna os valores da chave concatenado com o separador</para>
        /// </summary>
        /// <param name="identificador_arq"></param>
        /// <param name="removerEmpresa">Se verdadeiro remove o último item a direita do array</param>
        /// <returns></returns>
        public static string GetValorChave(this string identificador_arq, bool removerEmpresa = false)
        {
            var retorno = GetValorChaveToArray(identificador_arq, removerEmpresa);
            if (retorno.Length == 0)
                return string.Empty;
            return string.Join(TAGSeparador2.ToString(), retorno.ToArray());
        }

        /// <summary>
        /// Valida e passa os dados
        /// </summary>
        /// <param name="identificador_arq"></param>
        /// <param name="valores"></param>
        /// <returns></returns>
        public static string RetornaConstanteEDicionarioValores(string identificador_arq, string[] chave_acv, out Dictionary<string, string> valores)
        {
            valores = new Dictionary<string, string>();
            // With no key columns the dictionary stays empty and only the constant is returned.
            if (string.IsNullOrWhiteSpace(identificador_arq) || string.IsNullOrEmpty(identificador_arq) || chave_acv == null || chave_acv.Length == 0) return GetValorConstante(identificador_arq);
            // Only key columns enclosed in "[...]" count; the other entries of chave_acv are
            // ignored.
            var chave = chave_acv.Where(x => { return x.StartsWith($"{TAGBDChaveAbertura1}") && x.EndsWith($"{TAGBDChaveFechamento1}"); }).ToArray();
            var chaveIdentificador = GetValorChaveToArray(identificador_arq, false);

            // If the identifier has more values than there are key columns, the trailing company
            // value is dropped before the lengths are compared.
            if (chaveIdentificador.Length > chave.Length)
                chaveIdentificador = GetValorChaveToArray(identificador_arq, true);
            #region Caso constantes com conta

            // The count check is skipped for constants with an account. For the rest it throws
            // only when the counts differ and the column count is not a multiple of the value
            // count, e.g. 4 columns with 2 values passes and 3 with 2 throws.
            if (!ConstantesComConta.Contains(identificador_arq.Split(' ').First().Trim().ToUpper())
                && chaveIdentificador.Length != chave.Length
                && chave.Length % chaveIdentificador.Length > 0)
                throw new OverflowException("A quantidade de valores da chave do anexo \"identificador_arq => Valor chave\" não correspondem a quantidade de chaves cadastradas em \"AnexoChaveVinculo => Chave_acv\".Você pode rodar o atualizador automático do UAU para tentar resolver esse problema. Caso já tenha feito isso, entre em contato com o suporte.");

            #endregion Caso constantes com conta

            if (chaveIdentificador.Length >= 1)
            {
                //Normalizar os dados
                int j = 0;
                // Values repeat cyclically across the columns: columns [a],[b],[c],[d] with values
                // 1,2 give a=1, b=2, c=1, d=2.
                for (int i = 0; i < chave.Length; i++)
                {
                    //Garantir que sempre passaram todos os valores chave
                    if (j == chaveIdentificador.Length)
                        j = 0;
                    // The keys are lowercased and cleaned column names; a duplicate cleaned name
                    // makes Add throw ArgumentException.
                    valores.Add(LimparCampo(chave[i].ToLower().Trim()), chaveIdentificador[j].Trim());
                    j++;
                }
            }

            return GetValorConstante(identificador_arq);
        }

        /// <summary>
        /// Limpa apenas o campo e retorna, seja ele chave do banco ou identificador arq
        /// </summary>
        /// <param name="valor"></param>
        /// <returns></returns>
        public static string LimparCampo(this string valor)
            // remove o separador ' '
            => valor.Replace(TAGSeparador1, StringHelpers.CharEmpty)
                    // remove o separador '-'
                    .Replace(TAGSeparador2, StringHelpers.CharEmpty)
                    // Separador de nome
                    .Replace(TAGSeparacaoNome, StringHelpers.CharEmpty)
                    // Retira os chavetas da chave do BD
                    .Replace(TAGBDChaveAbertura1, string.Empty)
                    .Replace(TAGBDChaveFechamento1, string.Empty)
                    .Replace(TAGBDChaveAbertura2, string.Empty)
                    .Replace(TAGBDChaveFechamento2, string.Empty);

        /// <summary>
        /// Limpa o nome do arquivo e da pasta dos caracteres especiais
        /// </summary>
        /// <param name="value"></param>
        public static string LimparCaractererEspeciaisArquivoPasta(this string value)
        {
            if (string.IsNullOrEmpty(value) || string.IsNullOrWhiteSpace(value))
                return string.Empty;
            string resultado = string.Empty;
            // Caracteres não permitidos no início ou no fim do nome
            char[] caracteresBorda = new char[] { TAGSeparacaoNome, Path.DirectorySeparatorChar };
            List<char> caracteresInvalidos = new List<char>();
            caracteresInvalidos.AddRange(Path.GetInvalidFileNameChars());
            caracteresInvalidos.AddRange(Path.GetInvalidPathChars());
            for (int i = 0; i < value.Length; i++)
            {
                // A dot or the directory separator is dropped only at the first or last position.
                // Invalid path and file characters are dropped anywhere.
                bool borda = i == 0 || i == value.Length - 1;
                if (borda && !caracteresBorda.Contains(value[i]) && !caracteresInvalidos.Contains(value[i])
                    || !borda && !caracteresInvalidos.Contains(value[i]))
                    resultado += value[i].ToString();
            }
            return resultado;
        }

        /// <summary>
        /// Faz o Split nos dados, limpando todos os lixos de pontos e separadores da string antes
        /// de jogar para dentro do array
        /// </summary>
        /// <param name="chave"></param>
        /// <returns></returns>
        public static string[] SplitCamposChave(string chave)
        {
            if (string.IsNullOrEmpty(chave))
                return new string[] { };
            string[] resultado = chave.Split('-')
                            // Separador '-'
                            .Select(x => x.Replace(TAGSeparador2, StringHelpers.CharEmpty)
                            // remove o separador ' '
                            .Replace(TAGSeparador1, StringHelpers.CharEmpty)
                            // Separador de nome
                            .Replace(TAGSeparacaoNome, StringHelpers.CharEmpty)
                            // Retira os chavetas da chave do BD
                            .Replace(TAGBDChaveAbertura1, string.Empty)
                            .Replace(TAGBDChaveFechamento1, string.Empty)
                            .Replace(TAGBDChaveAbertura2, string.Empty)
                            .Replace(TAGBDChaveFechamento2, string.Empty))
                            .ToArray();
            return resultado;
        }

        /// <summary>
        /// Faz o split das chaves no objeto AnexoChaveVinculo onde temos a constante configurada
        /// </summary>
        /// <param name="constante_acv"></param>
        /// <param name="chave_acv"></param>
        /// <returns></returns>
        public static string[] SplitCamposChavesTabelaAnexoChaveVinculo(string constante_acv, string chave_acv)
        {
            var parte1 = constante_acv.Split(' ');
            // For exclusive constants the first key field is dropped, matching how their constant
            // absorbs the text before the first '-'.
            if (Exclusivas.Contains(parte1[0].Trim().ToUpper()))
            {
                var chaves = SplitCamposChave(chave_acv).ToList();
                // Throws on an empty list, which happens when chave_acv is null or empty.
                chaves.RemoveAt(0);
                return chaves.ToArray();
            }
            else
                return SplitCamposChave(chave_acv);
        }

        /// <summary>
        /// Join nas chaves, limpando os lixos antes de concatenar
        /// </summary>
        /// <param name="chaves"></param>
        public static string JoinCamposChaveToArquivoVinculadoConfig(string[] chaves)
        {
            if (chaves == null || chaves.Length == 0)
                return string.Empty;
            // Each key is cleaned, wrapped as "[x]" and joined with '-'. Example: ["a.b","c"]
            // gives "[ab]-[c]".
            var chaveConcat = chaves.Select(x => x.Replace(TAGSeparador2, StringHelpers.CharEmpty)
                .Replace(TAGSeparador1, StringHelpers.CharEmpty)
                .Replace(TAGSeparacaoNome, StringHelpers.CharEmpty)
                // Retira os chavetas da chave do BD
                .Replace(TAGBDChaveAbertura1, string.Empty)
                .Replace(TAGBDChaveFechamento1, string.Empty)
                .Replace(TAGBDChaveAbertura2, string.Empty)
                .Replace(TAGBDChaveFechamento2, string.Empty))
                .Select(x => $"{TAGBDChaveAbertura1}{x}{TAGBDChaveFechamento1}")
                .ToArray();

            return string.Join(TAGSeparador2.ToString(), chaveConcat);
        }

        /// <summary>
        /// Formata a coluna da consulta personalizada removendo os caractere especiais e colcoando no formato da coluna
        /// </summary>
        /// <param name="valor"></param>
        /// <returns></returns>
        public static string FormatarCampoChave_avc(string valor)
        {
            var valorLimpo = valor.Replace(TAGSeparador1, StringHelpers.CharEmpty)
                .Replace(TAGSeparador2, StringHelpers.CharEmpty)
                .Replace(TAGSeparacaoNome, StringHelpers.CharEmpty)
                // Retira os chavetas da chave do BD
                .Replace(TAGBDChaveAbertura1, string.Empty)
                .Replace(TAGBDChaveFechamento1, string.Empty)
                .Replace(TAGBDChaveAbertura2, string.Empty)
                .Replace(TAGBDChaveFechamento2, string.Empty);

            // The cleaned value is wrapped in double braces: "x.y" gives "{{xy}}".
            return $"{TAGBDChaveAbertura2}{TAGBDChaveAbertura2}{valorLimpo}{TAGBDChaveFechamento2}{TAGBDChaveFechamento2}";
        }
        #endregion

        #region Consultas Personalizadas

        public static IResultValue<DataTable> ExecutarConsultaPersonalizada(string sintaxe, Dictionary<string, string> parametrosDePara, Dictionary<string, object> DicionarioDados)
        {
            IResultCreate<DataTable> resultado = ResultValueEx.NewResultValue<DataTable>();
            List<string> erros = new List<string>();
            Dictionary<string, object> dadosDePara = new Dictionary<string, object>();
            // Maps each query parameter name to a value from the attachment data through its
            // mapped field name. Every parameter without data is collected, so the error lists
            // them all at once instead of stopping at the first.
            foreach (var item in parametrosDePara.Keys)
                if (DicionarioDados.ContainsKey(parametrosDePara[item]))
                    dadosDePara.Add(item, DicionarioDados[parametrosDePara[item]]);
                else
                    erros.Add($"O parametro da consulta {item}, não foi encontrado nos dados do anexo atual.");
            if (erros.Count > 0)
            {
                resultado.AddError(new Exception($"Os parametros abaixo não existem mais para esse anexo, será necessário realizar a manutenção da cosulta personalizada deste grid atual.\n{string.Join("\n", erros.ToArray())}"));
                resultado.Status = StatusReturn.InternalServerError;
                return resultado;
            }

            // Only SELECT syntax is run, and the check happens before any connection is opened.
            if (!sintaxe.IsSyntaxSelect())
            {
                resultado.AddError(new Exception("A sintaxe atual não é uma consulta de busca de dados válida para utilização na pesquisa de tags do anexo.\nFaça a correção da consulta e/ou consulte o suporte/consultor do UAU para maiores informações."));
                resultado.Status = StatusReturn.InternalServerError;
                return resultado;
            }

            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IGestaoAnexosService gestao = uow.NewService<IGestaoAnexosService>();
                DataTable result = null; Exception ocorridoErroEmException = null;
                // On failure the service reports the error through ocorridoErroEmException instead
                // of throwing, and the error is attached to the result.
                if (gestao.ExecutarConsultaPersonalizada(sintaxe, dadosDePara, out result, out ocorridoErroEmException))
                {
                    resultado.AddResultValid(result);
                    resultado.Status = StatusReturn.Ok;
                }
                else
                {
                    resultado.AddError(ocorridoErroEmException, $"Não foi possível executar a consulta. Caso você esteja executando a primeira vez pode ser um erro na sintaxe do SQL, se você já executou essa consulta em outro momento pode ter ocorrido uma manutenção no sistema e será necessário modificar sua consulta.");
                    resultado.Status = StatusReturn.InternalServerError;
                }
            }

            return resultado;
        }
        #endregion
        #endregion

        #region Constantes
        /// <summary>
        /// Constante contendo todas as extensões válidas
        /// </summary>
        public static string[] ExtensoesValidas =
        {
            //Documentos
            ".pdf",".docx", ".rtf", ".doc", ".docm",".odt",".mht",
            //Planilhas
            ".xlsm",".csv",".xlsx",".xlsb",".xltx",".xltm",".xlt",".xls",
            //Imagens
            ".png",".svg",".txt",".jpg",".jpeg",".gif",".tiff",".bmp",".jpe",".jfif",
            //Códigos
            ".cs",".vb",".ts",".js",".xml",".c",".html",".htm",
            //Áudios
            ".mp3",".wma",".aac",".ogg",".ac3",".wav",
            //Vídeos
            ".avi",".mpeg",".mov",".rmvb",".mkv",
            //Outros
            ".json"
        };

        /// <summary>
        /// Constante contendo as extensões zipadas que serão aceitas
        /// </summary>
        public static string[] ExtensoesZipadas =
        {
            ".zip",".rar",".7z"
        };

        /// <summary>
        /// Constante com constantes exclusivas
        /// </summary>
        static string[] Exclusivas = new string[]{
            "CODGER",
            "CADASTRO"
        };

        /// <summary>
        /// Constantes em que a quantidade de chaves não é validada
        /// </summary>
        internal static string[] ConstantesComConta = new string[]{
            "CONTACORRENTE",
            "CONTFINANCEIROENTRADA",
            "CONTFINANCEIROSAIDA",
            "DEPOSITO",
            "EMISSAO",
            "EXTRATO"
        };
        #endregion
    }

    internal class ValidException : Exception
    {
        public ValidException(string message) : base(message) { }
    }
}
