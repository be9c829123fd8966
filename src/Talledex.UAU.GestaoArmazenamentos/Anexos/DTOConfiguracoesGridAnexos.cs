using Talledex.UAU.GestaoArmazenamentos.Interfaces.Anexos;

namespace Talledex.UAU.GestaoArmazenamentos.Anexos
{
    /// <summary>
    /// Holds the folder naming layout for the attachment grid. The arrays are kept as the same
    /// references that were passed in, so changes to their elements stay visible through this
    /// object.
    /// </summary>
    internal class DTOConfiguracoesGridAnexos : IDTOConfiguracoesGridAnexos
    {
        public DTOConfiguracoesGridAnexos(string pTextoPadraoBd,
                                          string pTextoDescricaoUsuario,
                                          char pSeparador,
                                          IDTOGridAnexoArquivoOuPasta[] pParametros,
                                          IDTOGridAnexoArquivoOuPasta[] pParametrosPersonalizados,
                                          IDTOGridAnexoArquivoOuPasta[] pParametrosConsulta,
                                          IDTOGridAnexoArquivoOuPasta pParametrosCategoria)
        {
            // Nothing is checked. Any of the arrays or the category item may be null, and the
            // separator may be any char, including one that also appears in column values.
            this.TextoPadraoBd = pTextoPadraoBd;
            this.TextoDescricaoUsuario = pTextoDescricaoUsuario;
            this.Separador = pSeparador;
            // The pParametros argument becomes ParametrosChaveVinculo. The constructor's parameter
            // order also differs from the property order, with the category last.
            this.ParametrosChaveVinculo = pParametros;
            // ParametrosCategoria is a single item, not an array, so at most one category is
            // carried.
            this.ParametrosCategoria = pParametrosCategoria;
            this.ParametrosPersonalizados = pParametrosPersonalizados;
            this.ParametrosConsulta = pParametrosConsulta;
        }
        /// <summary>
        /// Representa o texto padrão que será salvo na tabela ArquivoAnexoGED.PastaServidor_acg ou .CaminhoPasta_acg
        /// </summary>
        public string TextoPadraoBd { get; }

        /// <summary>
        /// Representa o caractere que separará as colunas e valores dentro do parametro [AGLConfigPastaAnexo2]
        /// </summary>
        public char Separador { get; }

        /// <summary>
        /// Representa o texto padrão que será utilizado para exibição da descrição das pastas
        /// </summary>
        public string TextoDescricaoUsuario { get; }

        /// <summary>
        /// Representa os itens personalizados que obrigatoriamente precisam ser criados.
        /// Esses itens são representados pelas colunas
        ///     ConstanteProduto_acv
        ///     CampoEmpresa_acv (Sempre será o valor relacionado ao campo EMPRESA.EFD)
        ///     CampoAnexo_acv
        ///     Identificador_avc
        /// </summary>
        public IDTOGridAnexoArquivoOuPasta[] ParametrosChaveVinculo { get; }
        /// <summary>
        /// Representa a categoria em questão de caso haja
        /// </summary>
        public IDTOGridAnexoArquivoOuPasta ParametrosCategoria { get; }

        /// <summary>
        /// Representa as informações da tabela [ARQUIVOVINCULADOCONFIG].
        /// A identificação é feita pelo número da tabela [ARQUIVOVINCULADODEFINICAO] + cada uma das
        /// referencias a todas as colunas que foram passadas para pesquisar a chave vinculo e suas categorias.
        /// Com isso todos estarão ordenados de maneira correta e vinculado ao seu nome respectivamente.
        /// 
        /// Padrao: CHAVEVINCULO;CATEGORIA;CHAVEVINCULO;CATEGORIA
        /// </summary>
        public IDTOGridAnexoArquivoOuPasta[] ParametrosPersonalizados { get; }

        /// <summary>
        /// Representa os parametros vindo da tela referente aos filtros para mostrar na grid
        /// são todos os parametros utilizados para consulta com excessão das categorias.
        /// </summary>
        public IDTOGridAnexoArquivoOuPasta[] ParametrosConsulta { get; }
    }
}
