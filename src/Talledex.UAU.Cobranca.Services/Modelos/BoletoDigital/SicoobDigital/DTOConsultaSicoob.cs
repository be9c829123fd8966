using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Santander;
using Newtonsoft.Json;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.SicoobDigital
{
    /// <summary>
    /// Movement query filter. Dates are strings, so their format must be the one the API expects.
    /// </summary>
    public class DTOConsultaSicoob
    {
        /// <summary>
        /// Código da cooperativa/conta corrente atribuído ao beneficiário pela Sicoob Confederação
        /// </summary>
        public int numeroCliente { get; set; }

        /// <summary>
        /// tipoMovimento
        /// </summary>
        public int tipoMovimento { get; set; }

        /// <summary>
        /// dataInicial
        /// </summary>
        public string dataInicial { get; set; }

        /// <summary>
        /// dataFinal
        /// </summary>
        public string dataFinal { get; set; }
    }
}
