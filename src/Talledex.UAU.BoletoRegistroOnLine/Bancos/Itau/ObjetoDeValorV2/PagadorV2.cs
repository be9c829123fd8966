/*
 * Groups payer person and address, both created non-null so their fields can be set directly.
 */
namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Itau.ObjetoDeValorV2
{
    public class PagadorV2
    {
        public Pessoa pessoa { get; set; } = new Pessoa();

        public Endereco endereco { get; set; } = new Endereco();
    }
}
