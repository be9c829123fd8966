/*
 * Holds only the message text of a certificate-related reply.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Bradesco.ObjetoDeValor
{
    public class RespostaBradescoCertificado
    {
        public string message { get; set; }
    }
}
