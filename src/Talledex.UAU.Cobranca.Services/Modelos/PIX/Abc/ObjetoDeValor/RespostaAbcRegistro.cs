/*
 * Bundles the registration, transaction-id lookup and QR code responses; each stays null until
 * assigned.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Abc.ObjetoDeValor
{
    public class RespostaAbcRegistro
    {
        public RespostaAbc RespostaRegistro { get; set; }
        public RespostaAbcTxID RespostaTxId { get; set; }
        public RespostaAbcQRCode RespostaQrCode { get; set; }
    }
}
