/*
 * Builds the amount with its nested multa, juros, abatimento and desconto, so none is null on a
 * new instance. Newtonsoft.Json writes only original, multa and juros; abatimento and desconto are
 * built but left out of the JSON.
 */
using Newtonsoft.Json;

namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.ObjetoDeValor
{
    public class Valor
    {
        public Valor()
        {
            this.multa = new Multa();
            this.juros = new Juros();
            this.abatimento = new Abatimento();
            this.desconto = new Desconto();
        }

        public string original { get; set; }
        public Multa multa { get; set; }
        public Juros juros { get; set; }
        [JsonIgnore]
        public Abatimento abatimento { get; set; }

        [JsonIgnore]
        public Desconto desconto { get; set; }
    }
}
