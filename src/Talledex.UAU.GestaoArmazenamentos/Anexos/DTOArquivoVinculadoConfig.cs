using Talledex.UAU.GestaoArmazenamentos.Interfaces.Anexos;

namespace Talledex.UAU.GestaoArmazenamentos.Anexos
{
    /// <summary>
    /// Per-table rules for building folder and file names of linked attachments. All members are
    /// settable and unchecked; the two Opcao flags only say whether the folder or file description
    /// column is filled in.
    /// </summary>
    internal class DTOArquivoVinculadoConfig : IDTOArquivoVinculadoConfig
    {
        /// <summary>
        /// Representa o código do arquivo vinculado das configurações da tabela
        /// </summary>
        public int Num_avc { get; set; }

        /// <summary>
        /// Representa a coluna que representará o caminho onde será salvo o arquivo.
        /// </summary>
        public string ChavePasta_avc { get; set; }

        /// <summary>
        /// Representa o nome físico do arquivo que será salvo no servidor
        /// </summary>
        public string ChaveArquivo_avc { get; set; }

        /// <summary>
        /// Representa o último código do anexo gerado para este arquivo
        /// </summary>
        public int NumAcg_avc { get; set; }

        /// <summary>
        /// Representa o caminho que será utilizado para filtrar
        /// o campo de acordo com a empresa selecionada na EMPRESA.EFD
        /// </summary>
        public string Identificador_avc { get; set; }

        /// <summary>
        /// representa se precisa preencher a coluna da BD com a descrição da pasta
        /// </summary>
        public bool OpcaoPasta_avc { get; set; }

        /// <summary>
        /// representa se precisa preencher a coluna da BD com a descrição do arquivo
        /// </summary>
        public bool OpcaoArquivo_avc { get; set; }
    }
}
