using Talledex.UAU.Repositorio;

namespace Talledex.UAU.Cobrancas.Services.Dominios
{
    /// <summary>
    /// Credenciais que o cliente está usando no intermediario
    /// </summary>
    public class IntermediarioDigitalCredencial : IntermediarioDigitalCobCredenciamentoInfo
    {
        /// <summary>
        /// Adds no members to the base class.
        /// </summary>
        public IntermediarioDigitalCredencial()
        {

        }
    }
}
