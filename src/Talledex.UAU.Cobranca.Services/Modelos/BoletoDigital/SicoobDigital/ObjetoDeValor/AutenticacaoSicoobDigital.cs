namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.SicoobDigital.ObjetoDeValor
{
    /// <summary>
    /// OAuth token answer: the token and its lifetime in seconds.
    /// </summary>
    public class AutenticacaoSicoobDigital
    {
        public string access_token { get; set; }
        public int expires_in { get; set; }
    }
}
