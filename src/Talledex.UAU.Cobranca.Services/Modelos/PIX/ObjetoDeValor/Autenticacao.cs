namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.ObjetoDeValor
{
    /// <summary>
    /// OAuth token answer of a Pix API: the token and its lifetime in seconds.
    /// </summary>
    public class Autenticacao
    {
        public string access_token { get; set; }
        public int expires_in { get; set; }
    }
}
