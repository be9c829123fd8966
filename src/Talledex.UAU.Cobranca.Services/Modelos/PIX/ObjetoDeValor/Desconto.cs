/*
 * Describes a discount by modalidade and valorPerc. The constructor creates descontoDataFixa, so a
 * new instance always has the nested object, with its data and valorPerc both null.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.ObjetoDeValor
{
    public class Desconto
    {
        public Desconto()
        {
            this.descontoDataFixa = new DescontoDataFixa();

        }
        public short modalidade { get; set; }
        public string valorPerc { get; set; }
        public DescontoDataFixa descontoDataFixa { get; set; }
    }

    public class DescontoDataFixa
    {
        public string data { get; set; }
        public string valorPerc { get; set; }
    }

}
