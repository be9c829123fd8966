/*
 * Builds the SERVICO_ENTRADA envelope. Under a namespaced root, it holds a HEADER in the sibar
 * namespace followed by a DADOS element in no namespace. Header and Dados are created eagerly, so
 * both always appear. Dados offers three operation payloads: inclusion, change and write-off. Each
 * payload's Specified flag starts false, so a caller must both assign a payload and set its flag
 * for it to be written.
 */
namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Caixa
{
    using System.Xml.Serialization;

    [XmlRoot(ElementName = "SERVICO_ENTRADA", Namespace = "http://caixa.gov.br/sibar/manutencao_cobranca_bancaria/boleto/externo")]
    public class ServicoEntrada
    {
        [XmlElement(ElementName = "HEADER", Namespace = "http://caixa.gov.br/sibar")]
        public Header Header { get; set; } = new Header();

        [XmlElement(ElementName = "DADOS", Namespace = "")]
        public Dados Dados { get; set; } = new Dados();
    }

    [XmlRoot(ElementName = "HEADER", Namespace = "")]
    public class Header
    {
        /// <summary>
        /// Order fixes the sequence VERSAO through ID_PROCESSO regardless of declaration order.
        /// XmlSerializer requires Order on every serialized member once any one uses it, so a new
        /// Header element needs an Order too.
        /// </summary>
        [XmlElement(ElementName = "VERSAO", Order = 0)]
        public string Versao { get; set; }

        [XmlElement(ElementName = "AUTENTICACAO", Order = 1)]
        public string Autenticacao { get; set; }

        [XmlElement(ElementName = "USUARIO_SERVICO", Order = 2)]
        public string UsuarioServico { get; set; }

        [XmlElement(ElementName = "OPERACAO", Order = 3)]
        public string Operacao { get; set; }

        [XmlElement(ElementName = "SISTEMA_ORIGEM", Order = 4)]
        public string SistemaOrigem { get; set; }

        [XmlElement(ElementName = "UNIDADE", Order = 5)]
        public string Unidade { get; set; }
        /// <summary>
        /// UNIDADE is written by default. The flags for IDENTIFICADOR_ORIGEM and ID_PROCESSO below
        /// default to false, which drops those elements even when a value is assigned.
        /// </summary>
        [XmlIgnore]
        public bool UnidadeSpecified { get; set; } = true;
        [XmlElement(ElementName = "DATA_HORA", Order = 6)]
        public string DataHora { get; set; }

        [XmlElement(ElementName = "IDENTIFICADOR_ORIGEM", Order = 7)]
        public string IdentificadorOrigem { get; set; }

        [XmlIgnore]
        public bool IdentificadorOrigemSpecified { get; set; }

        [XmlElement(ElementName = "ID_PROCESSO", Order = 8)]
        public string IdProcesso { get; set; }

        [XmlIgnore]
        public bool IdProcessoSpecified { get; set; }
    }

    [XmlRoot(ElementName = "DADOS")]
    public class Dados
    {
        /// <summary>
        /// Each payload starts null with its flag false. For example, assigning BaixaBoleto without
        /// setting BaixaBoletoSpecified to true produces an empty DADOS element.
        /// </summary>
        [XmlElement(ElementName = "INCLUI_BOLETO")]
        public IncluiBoleto IncluiBoleto { get; set; }

        [System.Xml.Serialization.XmlIgnore()]
        public bool IncluiBoletoSpecified { get; set; }

        [XmlElement(ElementName = "ALTERA_BOLETO")]
        public ObjetoDeValor.AlteraBoleto AlteraBoleto { get; set; }

        [System.Xml.Serialization.XmlIgnore()]
        public bool AlteraBoletoSpecified { get; set; }

        [XmlElement(ElementName = "BAIXA_BOLETO")]
        public ObjetoDeValor.BaixaBoleto BaixaBoleto { get; set; }

        [System.Xml.Serialization.XmlIgnore()]
        public bool BaixaBoletoSpecified { get; set; }
    }
}
