/*
 * Keeps every calendar field as an unparsed string, so formatting and parsing fall to whoever
 * fills or reads them.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Bradesco.ObjetoDeValor
{
    public class Calendario
    {
        public string expiracao { get; set; }
        public string validadeAposVencimento { get; set; }
        public string criacao { get; set; }
        public string dataDeVencimento { get; set; }
    }

}
