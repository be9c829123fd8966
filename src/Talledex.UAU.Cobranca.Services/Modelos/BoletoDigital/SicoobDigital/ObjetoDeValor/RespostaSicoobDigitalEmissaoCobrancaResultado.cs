using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.SicoobDigital.ObjetoDeValor;
using Newtonsoft.Json;
using System.ComponentModel.DataAnnotations;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.SicoobDigital.ObjetoDeValor
{
    /// <summary>
    /// Requisição de registro de boleto
    /// </summary>
    public class RespostaSicoobDigitalEmissaoCobrancaResultado
    {
        /// <summary>
        /// Objeto onde os dados estão contidos
        /// </summary>
        public RespostaSicoobDigitalEmissaoCobranca resultado { get; set; }
    }
}
