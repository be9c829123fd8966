/*
 * Amount block with fine, interest, rebate and discount parts, each pre-created by the constructor
 * so none is null after construction. abatimento and desconto carry JsonIgnore, so only original,
 * multa and juros are written or read.
 */
using Newtonsoft.Json;

namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Bradesco.ObjetoDeValor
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

    public class Multa
    {
        public Multa()
        {
        }

        /// <summary>
        /// A short that defaults to zero, so an untouched Multa still serializes modalidade as 0.
        /// </summary>
        public short modalidade { get; set; }
        public string valorPerc { get; set; }
    }

    public class Juros
    {
        public Juros()
        {
        }

        public short modalidade { get; set; }
        public string valorPerc { get; set; }
    }

    public class Abatimento
    {
        public Abatimento()
        {
        }

        public short modalidade { get; set; }
        public string valorPerc { get; set; }
    }

    public class Desconto
    {
        /// <summary>
        /// Also pre-creates the fixed-date discount, although Valor's attribute keeps the whole
        /// Desconto out of JSON.
        /// </summary>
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
        public DescontoDataFixa()
        {
        }

        public string data { get; set; }
        public string valorPerc { get; set; }
    }
}
