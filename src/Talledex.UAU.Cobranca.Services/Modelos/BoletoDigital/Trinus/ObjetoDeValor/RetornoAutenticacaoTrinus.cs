using Newtonsoft.Json;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus.ObjetoDeValor
{
    /// <summary>
    /// Auth tokens returned by Trinus. They are kept as strings, and no expiry is modelled here.
    /// </summary>
    public class RetornoAutenticacaoTrinus
    {
        /// <summary>
        /// Token utilizado para autenticação na API
        /// </summary>
        public string Token { get; set; }

        /// <summary>
        /// Refresh Token utilizado para autenticação na API
        /// </summary>
        public string RefreshToken { get; set; }
    }
}
