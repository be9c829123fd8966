/*
 * Holds only expiry and creation, both as unparsed strings.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Itau.ObjetoDeValor
{
    public class Calendario
    {
        public string expiracao { get; set; }
        public string criacao { get; set; }
    }
}
