/*
 * Keeps the dates as strings, while validadeAposVencimento is an int that stays zero when not set.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.ObjetoDeValor
{
    public class Calendario
    {
        public string expiracao { get; set; }
        public string criacao { get; set; }
        public string dataDeVencimento { get; set; }
        public int validadeAposVencimento { get; set; }
    }
}
