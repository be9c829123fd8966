namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Bradesco.ObjetoDeValor
{
    /// <summary>
    /// OAuth token answer: the token and its lifetime in seconds.
    /// </summary>
    public class AutenticacaoBradesco
    {
        public string access_token { get; set; }
        public int expires_in { get; set; }
    }
}
