/*
 * Transaction id, copy-and-paste payload and QR image as base64 text.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Abc.ObjetoDeValor
{
    public class RespostaAbcQRCode
    {
        public string txId { get; set; }
        public string pixCopiaECola { get; set; }
        public string imagemBase64 { get; set; }
    }
}
