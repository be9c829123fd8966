using System.Collections.Generic;
using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.SicoobDigital.ObjetoDeValor;
using System.ComponentModel.DataAnnotations;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.SicoobDigital
{
    /// <summary>
    /// Query summary. File ids in idArquivos are downloaded individually.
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
        [Display(Name = "Quantidade Registro Arquivo")]
        public int quantidadeRegistrosArquivo { get; set; }

        /// <summary>
        /// Quantidade de arquivos que serão fornecidos conforme o identificador
        /// </summary>
        [Display(Name = "Quantidade Arquivo")]
        public int quantidadeArquivo { get; set; }

        /// <summary>
        /// Identificador dos arquivos que estão disponíveis para Download
        /// </summary>
        [Display(Name = "Id Arquivos")]
        public List<int> idArquivos { get; set; }
    }

    /// <summary>
    /// A public field, mapped by Newtonsoft.Json like a property.
    /// </summary>
    public class DTORetornoConsultarMovimentacaoResultado
    {
        /// <summary>
        /// Objeto onde os dados estão contidos
        /// </summary>
        public DTORetornoConsultarMovimentacao resultado;
    }
}
