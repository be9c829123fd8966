namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Itau.ObjetoDeValor
{
    /// <summary>
    /// OAuth token answer: token, lifetime in seconds, refresh token, scope and the "active" flag
    /// as text.
    /// </summary>
    public class AutenticacaoItau
    {
        public string access_token { get; set; }
        public int expires_in { get; set; }
        public string refresh_token { get; set; }
        public string scope { get; set; }
        public string active { get; set; }
    }
}
