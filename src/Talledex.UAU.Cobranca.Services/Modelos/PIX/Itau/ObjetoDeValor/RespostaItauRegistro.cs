/*
 * Bundles two RespostaItau values and a QR code reply, each null unless set.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Itau.ObjetoDeValor
{
    public class RespostaItauRegistro
    {
        public RespostaItau RespostaRegistro { get; set; }
        public RespostaItau RespostaTxId { get; set; }
        public RespostaItauQRCode RespostaQrCode { get; set; }
    }
}
