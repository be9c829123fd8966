using System.ComponentModel.DataAnnotations;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Santander
{
    /// <summary>
    /// One downloaded movement file. arquivo must be base64-decoded before use.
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
}
