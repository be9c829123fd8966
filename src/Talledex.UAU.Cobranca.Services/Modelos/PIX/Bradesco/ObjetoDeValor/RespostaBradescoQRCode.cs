/*
 * Link, emv payload and base64 image, under snake_case names that Newtonsoft matches to keys of
 * the same name.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Bradesco.ObjetoDeValor
{
    public class RespostaBradescoQRCode
    {
        public string pix_link { get; set; }
        public string emv { get; set; }
        public string imagem_base64 { get; set; }
    }
}
