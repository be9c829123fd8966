/*
 * Holds a QR code result as text: link, EMV payload and base64 image.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Itau.ObjetoDeValor
{
    public class RespostaItauQRCode
    {
        public string pix_link { get; set; }
        public string emv { get; set; }
        public string imagem_base64 { get; set; }
    }
}
