using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.SicoobDigital.ObjetoDeValor;
using System.ComponentModel.DataAnnotations;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.SicoobDigital
{
    /// <summary>
    /// File content in base64 plus its name with extension.
    /// </summary>
    public class DTORetornoConsultarMovimentacaoArquivo
    {

        /// <summary>
        ///  Arquivo codificado em base 64 (para download entre em contato com a central de atendimento)
        /// </summary>
        [Display(Name = "Arquivo")]
        public string arquivo { get; set; }

        /// <summary>
        /// Nome do arquivo contendo a extensão
        /// </summary>
        [Display(Name = "Nome Arquivo")]
        public string nomeArquivo { get; set; }
    }

    /// <summary>
    /// Envelope under the "resultado" key.
    /// </summary>
    public class DTORetornoConsultarMovimentacaoArquivoResultado
    {
        /// <summary>
        /// Objeto onde os dados estão contidos
        /// </summary>
        public DTORetornoConsultarMovimentacaoArquivo resultado { get; set; }
    }
}
