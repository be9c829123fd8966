/*
 * RespostaTxId reuses the registration reply's type, RespostaBradesco; all three members stay null
 * until assigned.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Bradesco.ObjetoDeValor
{
    public class RespostaBradescoRegistro
    {


        public RespostaBradesco RespostaRegistro { get; set; }
        public RespostaBradesco RespostaTxId { get; set; }
        public RespostaBradescoQRCode RespostaQrCode { get; set; }

    }
}
