using Newtonsoft.Json;
using System.ComponentModel.DataAnnotations;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Santander
{
    /// <summary>
    /// Envelope for maintenance responses under the "resultado" key.
    /// </summary>
    public class DTORetornoMovimentacaoResultado
    {
        /// <summary>
        /// Objeto onde os dados estão contidos
        /// </summary>
        public DTORetornoMovimentacao resultado { get; set; }
    }
}
