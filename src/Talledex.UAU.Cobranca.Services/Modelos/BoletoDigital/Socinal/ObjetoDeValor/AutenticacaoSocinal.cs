namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Socinal.ObjetoDeValor
{
    /// <summary>
    /// Token answer: the token and its lifetime in seconds.
    /// </summary>
    public class AutenticacaoSocinal
    {
        public string token { get; set; }
        public int expires_in { get; set; }
    }
}
