using Newtonsoft.Json;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.SicoobDigital.ObjetoDeValor
{
    /// <summary>
    /// Objeto de retorno da API de autenticação Sicoob
    /// </summary>
    public class RetornoAutenticacaoSicoobDigital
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
