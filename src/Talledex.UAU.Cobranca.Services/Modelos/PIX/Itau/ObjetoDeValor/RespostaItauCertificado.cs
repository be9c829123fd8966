/*
 * Carries only one message string, left null until assigned.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Itau.ObjetoDeValor
{
    public class RespostaItauCertificado
    {
        public string message { get; set; }
    }
}
