namespace Talledex.UAU.GestaoArmazenamentos.Anexos
{
    /// <summary>
    /// Carrier for one product's link between attached files and a source table. Every member is a
    /// plain settable property, so nothing here checks that the table, key or field names exist.
    /// </summary>
    internal class DTOAnexoVinculo
    {
        /// <summary>
        /// Variavel que contem o valor da constante referente ao produto
        /// </summary>
        public string Constante_acv { get; set; }

        /// <summary>
        /// Variavel que contem o nome do campo que armazena o caminho do arquivo
        /// </summary>
        public string CampoAnexo_acv { get; set; }

        /// <summary>
        /// Variavel que contem o nome do campo de empresa da tabela.
        /// Somente se desejar armazenar separado por empresa, necessario se
        /// optar por armazenar todos os arquivos na mesma pasta deixe em branco ou null.
        /// O sistema vai na tabela que deve conter o campo, pega os dados e adiciona a 
        /// pasta em questao.
        /// </summary>
        public string CampoEmpresa_acv { get; set; }

        /// <summary>
        /// Variavel que contem o nome da tabela de origem para os dados.
        /// Esta herdada da semente para pesquisar ao fazer upload ou indice de pesquisar geral.
        /// </summary>
        public string Tabela_acv { get; set; }

        /// <summary>
        /// Variavel que contem o nome da chave onde o sistema ira fazer o relacionamento
        /// para armazenar os dados dos arquivos e pastas
        /// </summary>
        public string Chave_acv { get; set; }

        /// <summary>
        /// Variavel que contem a informacao para determinar se a consulta eh parametrizada
        /// por interface ou se existe uma chave definida pelo produto
        /// </summary>
        public bool Personalizado { get; set; }
    }
}
