using Talledex.UAU.Geral.AppService.Arquivos.Interfaces;

namespace Talledex.UAU.Geral.AppService.Integracao.Armazenamento.Entidade
{
    /// <summary>
    /// Describes one stored file or folder moving between the UI and the storage services.
    /// </summary>
    public class Arquivo : IArquivo
    {
        /// <summary>
        /// Bytes da Imagem/Arquivo
        /// </summary>
        public byte[] bytes { get; set; }

        /// <summary>
        /// Diretório do Arquivo (Físico = local ou Webservice= relativo)
        /// </summary>
        public string Diretorio { get; set; }

        /// <summary>
        /// Nome do Arquivo
        /// </summary>
        public string Nome { get; set; }

        /// <summary>
        /// Tamanho do Arquivo (KB,MB,GB)
        /// </summary>
        public string Tamanho { get; set; }

        /// <summary>
        /// Tipo do Arquivo (Pasta ou Arquivo)
        /// </summary>
        public string Tipo { get; set; }

        /// <summary>
        /// URI do Arquivo (Física)
        /// </summary>
        public string Url { get; set; }

        /// <summary>
        /// Repositório de Armazenamento do Arquivo - Enumerados.ArquivoRepositorio
        /// </summary>
        public int Origem { get; set; }

        /// <summary>
        /// Extensão do Arquivo
        /// </summary>
        public string Extensao { get; set; }

        /// <summary>
        /// Verificar se é Arquivo.
        /// </summary>
        public bool isArquivo { get; set; }

        /// <summary>
        /// Parent Path do Arquivo ou Pasta.
        /// </summary>
        public string Parent { get; set; }

        /// <summary>
        /// Caminho indentificador do arquivo no banco de dados onde lista os anexos dos registros
        /// </summary>
        public string CaminhoExclusivo { get; set; }

        /// <summary>
        /// Verificar se o arquivo/pasta é controlado no Banco de Dados
        /// </summary>
        public bool ControlaAnexoUAUWeb { get; set; }

        /// <summary>
        /// Nome do usuario vinculado ao anexo
        /// </summary>
        public string Usuario { get; set; }

        /// <summary>
        /// Identificador único de controle interno do armazenamento
        /// </summary>
        public string Identificador { get; set; }

        /// <summary>
        /// indica se o nome do arquivo precisa ser renomeado no armazenamento
        /// </summary>
        public bool IsRenomear { get; set; }

        /// <summary>
        /// Propriedade destinada para guardar empresa associada a transferencia de arquivos
        /// </summary>
        public int? Empresa { get; set; }

        /// <summary>
        /// Caminho a ser gravado no armazenamento
        /// </summary>
        public string Caminho { get; set; }

        /// <summary>
        /// Caminho que deve ser gravado inicialmente no cliente UAU
        /// </summary>
        public string CaminhoPadrao { get; set; }
    }
}
