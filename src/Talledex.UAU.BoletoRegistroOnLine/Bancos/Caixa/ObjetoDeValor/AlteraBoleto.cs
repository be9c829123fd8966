/*
 * Defines the ALTERA_BOLETO payload: a beneficiary code plus a BoletoCaixa title that is created
 * empty, with all its Specified flags starting true.
 */
namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Caixa.ObjetoDeValor
{
    using System.Xml.Serialization;

    [System.Xml.Serialization.XmlRootAttribute(ElementName = "ALTERA_BOLETO")]
    public class AlteraBoleto
    {
        [XmlElement(ElementName = "CODIGO_BENEFICIARIO")]
        public string CodigoBeneficiario { get; set; }

        [XmlElement(ElementName = "TITULO")]
        public BoletoCaixa Titulo { get; set; } = new BoletoCaixa();
    }
}
