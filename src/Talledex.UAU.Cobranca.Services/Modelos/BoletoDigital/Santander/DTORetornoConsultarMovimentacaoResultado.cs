using Newtonsoft.Json;
using System.ComponentModel.DataAnnotations;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Santander
{
    /// <summary>
    /// A public field, not a property. Newtonsoft.Json still maps it.
    /// </summary>
    public class DTORetornoConsultarMovimentacaoResultado
    {
        /// <summary>
        /// Objeto onde os dados estão contidos
        /// </summary>
        public DTORetornoConsultarMovimentacao resultado;
    }
}
