using Newtonsoft.Json;
using System.ComponentModel.DataAnnotations;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Santander
{
    /// <summary>
    /// Envelope matching the API's "resultado" wrapper. Remove it and deserialization finds no
    /// data.
    /// </summary>
    public class DTORetornoConsultarMovimentacaoArquivoResultado
    {
        /// <summary>
        /// Objeto onde os dados estão contidos
        /// </summary>
        public DTORetornoConsultarMovimentacaoArquivo resultado { get; set; }
    }
}
