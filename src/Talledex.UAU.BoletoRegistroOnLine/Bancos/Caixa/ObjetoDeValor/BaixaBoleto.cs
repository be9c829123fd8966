/*
 * Defines the BAIXA_BOLETO payload, which carries only the beneficiary code and NOSSO_NUMERO.
 * Neither has a flag, so both are written whenever non-null.
 */
namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Caixa.ObjetoDeValor
{
    using System.Xml.Serialization;

    [System.Xml.Serialization.XmlRootAttribute(ElementName = "BAIXA_BOLETO")]
    public class BaixaBoleto
    {
        [XmlElement(ElementName = "CODIGO_BENEFICIARIO")]
        public string CodigoBeneficiario { get; set; }

        [XmlElement(ElementName = "NOSSO_NUMERO")]
        public string NossoNumero { get; set; }
    }
}
