namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus.ObjetoDeValor
{
    /// <summary>
    /// Claims of the decoded Trinus token (entity and expiry as Unix seconds), the tokens
    /// themselves, the credentials it was asked with (to reuse it from the cached list) and, when
    /// no token came, the bank's answer in msg.
    /// </summary>
    public class AutenticacaoTrinus
    {
        public long entityId { get; set; }
        public long exp { get; set; }
        public string token { get; set; }
        public string refreshToken { get; set; }
        public string msg { get; set; }
        public string ClientId { get; set; }
        public string ClientSecret { get; set; }
    }
}
