namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Santander.ObjetoDeValor
{

    /// <summary>
    /// OAuth-style credentials and token holder. expires_in is a long and reads 0 when absent.
    /// </summary>
    public class AutenticacaoSantanderDigital
    {
        
        /// <summary>
        /// cliente_id
        /// </summary>
        public string cliente_id { get; set; }

        /// <summary>
        /// client_secret
        /// </summary>
        public string client_secret { get; set; }

        /// <summary>
        /// access_token
        /// </summary>
        public string access_token { get; set; }

        /// <summary>
        /// msg
        /// </summary>
        public string msg { get; set; }

        /// <summary>
        /// expires_in
        /// </summary>
        public long expires_in { get; set; }
    }

    /// <summary>
    /// Error item. The leading underscores are part of the JSON keys.
    /// </summary>
    public class MensagensErroSantander
    {
        /// <summary>
        /// Código de erro
        /// </summary>
        public int _code { get; set; }

        /// <summary>
        /// Campo que apresentou o erro
        /// </summary>
        public string _field { get; set; }

        /// <summary>
        /// Descrição do erro
        /// </summary>
        public string _message { get; set; }


    }
}
