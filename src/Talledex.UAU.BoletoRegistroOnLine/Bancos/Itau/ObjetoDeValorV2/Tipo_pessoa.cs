/*
 * Person type code and the two registration numbers, all as text and written as assigned.
 */
namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Itau.ObjetoDeValorV2
{
    public class Tipo_pessoa
    {
        public string codigo_tipo_pessoa { get; set; }
        public string numero_cadastro_pessoa_fisica { get; set; }
        public string numero_cadastro_nacional_pessoa_juridica { get; set; }
    }
}
