using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Santander
{
    /// <summary>
    /// Movement query summary. idArquivos lists the file ids to fetch one by one through the
    /// file-download result.
    /// </summary>
    public class DTORetornoConsultarMovimentacao
    {

        /// <summary>
        /// Quantidade total de registros encontrado para o filtro solicitado
        /// </summary>
        [Display(Name = "Quantidade Total de Registro")]
        public int quantidadeTotalRegistros { get; set; }

        /// <summary>
        /// Quantidade de registro que está contidos no arquivo codificado em base 64
        /// </summary>
        [Display(Name = "Quantidade de Registro Arquivo")]
        public int quantidadeRegistrosArquivo { get; set; }

        /// <summary>
        /// Quantidade de arquivos que serão fornecidos conforme o identificador
        /// </summary>
        [Display(Name = "Quantidade de Arquivo")]
        public int quantidadeArquivo { get; set; }

        /// <summary>
        /// Identificador dos arquivos que estão disponíveis para Download
        /// </summary>
        [Display(Name = "ID Arquivos")]
        public List<int> idArquivos { get; set; }
    }
}
