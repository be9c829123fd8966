namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Caixa
{
    using System.Xml.Serialization;
    using Talledex.UAU.BoletoRegistroOnLine.Bancos.Caixa.ObjetoDeValor;

    /// <summary>
    /// SOAP envelope of a request: the Body carries the SERVICO_ENTRADA.
    /// </summary>
    [XmlRoot(ElementName = "Envelope", Namespace = "http://schemas.xmlsoap.org/soap/envelope/")]
    public class Envelope
    {
        [XmlElement(ElementName = "Body", Namespace = "http://schemas.xmlsoap.org/soap/envelope/")]
        public EnvelopeBody Body { get; set; } = new EnvelopeBody();
    }

    public class EnvelopeBody
    {
        [XmlElement(ElementName = "SERVICO_ENTRADA", Namespace = "http://caixa.gov.br/sibar/manutencao_cobranca_bancaria/boleto/externo")]
        public ServicoEntrada ServicoEntrada { get; set; } = new ServicoEntrada();
    }

    /// <summary>
    /// SOAP envelope of a reply: the Body carries the SERVICO_SAIDA.
    /// </summary>
    [XmlRoot(ElementName = "Envelope", Namespace = "http://schemas.xmlsoap.org/soap/envelope/")]
    public class ServicoSaida
    {
        [XmlElement(ElementName = "Body", Namespace = "http://schemas.xmlsoap.org/soap/envelope/")]
        public ServicoSaidaBody Body { get; set; }
    }

    public class ServicoSaidaBody
    {
        [XmlElement(ElementName = "SERVICO_SAIDA", Namespace = "http://caixa.gov.br/sibar/manutencao_cobranca_bancaria/boleto/externo")]
        public SERVICO_SAIDA SERVICO_SAIDA { get; set; }
    }
}
