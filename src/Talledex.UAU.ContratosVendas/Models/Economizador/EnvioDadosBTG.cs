/*
 * Pairs a type string with an EnvioResultadoEconomizadorDTO payload under the lowercase names type
 * and metadata.
 */
using Talledex.UAU.ContratosVendas.Interfaces.Economizador;

namespace Talledex.UAU.ContratosVendas.Models.Economizador
{
    public class EnvioDadosBTG : IEnvioDadosBTG
    {
        public string type { get; set; }
        public EnvioResultadoEconomizadorDTO metadata { get; set; }
    }
}
