/*
 * Person name fields, with tipo_pessoa created non-null so its members can be set directly.
 */
namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Itau.ObjetoDeValorV2
{
    public class Pessoa
    {
        public string nome_pessoa { get; set; }
        public string nome_fantasia { get; set; }
        public Tipo_pessoa tipo_pessoa { get; set; } = new Tipo_pessoa();
    }
}
