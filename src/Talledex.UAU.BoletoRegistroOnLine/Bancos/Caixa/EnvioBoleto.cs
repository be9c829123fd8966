/*
 * Models the INCLUI_BOLETO request as classes bound to XmlSerializer. IncluiBoleto wraps a
 * beneficiary code and one BoletoCaixa title. The title nests interest, fine, discount, payer,
 * guarantor, message and payment-rule objects. Most optional members are paired with an
 * XmlIgnore'd bool named after the member plus Specified. XmlSerializer reads that bool to decide
 * whether to write the element, and every such flag here starts as true, so callers opt out by
 * clearing it. Every nested object is created eagerly, so an untouched one is still written as an
 * empty element unless its flag is cleared.
 */
namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Caixa
{
    using System.Collections.Generic;
    using System.Xml.Serialization;

    /// <summary>
    /// The XmlRoot name applies only when IncluiBoleto is serialized on its own. Inside Dados, the
    /// element name comes from the XmlElement on that property. Neither member has a Specified
    /// flag, so each is written whenever it is non-null.
    /// </summary>
    [System.Xml.Serialization.XmlRootAttribute(ElementName = "INCLUI_BOLETO")]
    public class IncluiBoleto
    {
        [XmlElement(ElementName = "CODIGO_BENEFICIARIO")]
        public string CodigoBeneficiario { get; set; }

        [XmlElement(ElementName = "TITULO")]
        public BoletoCaixa Titulo { get; set; } = new BoletoCaixa();
    }

    [System.Xml.Serialization.XmlRootAttribute(ElementName = "TITULO")]
    public class BoletoCaixa
    {
        /// <summary>
        /// XmlSerializer omits strings left null even when their Specified flag is true, so a flag
        /// matters only for a value that is set. Setting the flag false drops the element even when
        /// NossoNumero holds a value.
        /// </summary>
        [XmlElement(ElementName = "NOSSO_NUMERO")]
        public string NossoNumero { get; set; }

        /// <summary>
        /// XmlSerializer pairs this bool with NossoNumero by name. XmlIgnore keeps the flag itself
        /// out of the XML. On deserialization, the serializer sets the flag to true when the
        /// element is present.
        /// </summary>
        [System.Xml.Serialization.XmlIgnore()]
        public bool NossoNumeroSpecified { get; set; } = true;

        [XmlElement(ElementName = "TIPO")]
        public string Tipo { get; set; }

        [System.Xml.Serialization.XmlIgnore()]
        public bool TipoSpecified { get; set; } = true;

        /// <summary>
        /// NumeroDocumento, DataVencimento, Valor and FlagAceite have no Specified flag, so they
        /// can be suppressed only by leaving them null. Dates and amounts are plain strings, so
        /// their text is written exactly as the caller sets it, with no formatting here.
        /// </summary>
        [XmlElement(ElementName = "NUMERO_DOCUMENTO")]
        public string NumeroDocumento { get; set; }

        [XmlElement(ElementName = "DATA_VENCIMENTO")]
        public string DataVencimento { get; set; }

        [XmlElement(ElementName = "VALOR")]
        public string Valor { get; set; }

        [XmlElement(ElementName = "TIPO_ESPECIE")]
        public string TipoEspecie { get; set; }

        [System.Xml.Serialization.XmlIgnore()]
        public bool TipoEspecieSpecified { get; set; } = true;

        [XmlElement(ElementName = "FLAG_ACEITE")]
        public string FlagAceite { get; set; }

        [XmlElement(ElementName = "DATA_EMISSAO")]
        public string DataEmissao { get; set; }

        [System.Xml.Serialization.XmlIgnore()]
        public bool DataEmissaoSpecified { get; set; } = true;

        /// <summary>
        /// JurosMora is created non-null, so an empty JUROS_MORA element is written unless
        /// JurosMoraSpecified is cleared. The same holds for each nested object below that has a
        /// flag.
        /// </summary>
        [XmlElement(ElementName = "JUROS_MORA")]
        public JurosMora JurosMora { get; set; } = new JurosMora();

        [System.Xml.Serialization.XmlIgnore()]
        public bool JurosMoraSpecified { get; set; } = true;

        [XmlElement(ElementName = "VALOR_ABATIMENTO")]
        public string ValorAbatimento { get; set; }

        [System.Xml.Serialization.XmlIgnore()]
        public bool ValorAbatimentoSpecified { get; set; } = true;

        /// <summary>
        /// PosVencimento has no flag and is always created, so POS_VENCIMENTO is written for every
        /// title. Its NumeroDias is an int with no flag, so an unset value is still written as 0.
        /// </summary>
        [XmlElement(ElementName = "POS_VENCIMENTO")]
        public PosVencimento PosVencimento { get; set; } = new PosVencimento();

        [XmlElement(ElementName = "CODIGO_MOEDA")]
        public string CodigoMoeda { get; set; }

        [System.Xml.Serialization.XmlIgnore()]
        public bool CodigoMoedaSpecified { get; set; } = true;

        [XmlElement(ElementName = "PAGADOR")]
        public Pagador Pagador { get; set; } = new Pagador();

        [System.Xml.Serialization.XmlIgnore()]
        public bool PagadorSpecified { get; set; } = true;

        /// <summary>
        /// The guarantor type lives in ObjetoDeValor and has the same CPF/CNPJ selection method as
        /// Pagador.
        /// </summary>
        [XmlElement(ElementName = "SACADOR_AVALISTA")]
        public ObjetoDeValor.SacadorAvalista SacadorAvalista { get; set; } = new ObjetoDeValor.SacadorAvalista();

        [System.Xml.Serialization.XmlIgnore()]
        public bool SacadorAvalistaSpecified { get; set; } = true;

        [XmlElement(ElementName = "MULTA")]
        public Multa Multa { get; set; } = new Multa();

        [System.Xml.Serialization.XmlIgnore()]
        public bool MultaSpecified { get; set; } = true;

        /// <summary>
        /// The DESCONTOS element is written whenever this flag stays true, even when the list
        /// inside holds no entries.
        /// </summary>
        [XmlElement(ElementName = "DESCONTOS")]
        public Descontos Descontos { get; set; } = new Descontos();

        [System.Xml.Serialization.XmlIgnore()]
        public bool DescontosSpecified { get; set; } = true;

        [XmlElement(ElementName = "VALOR_IOF")]
        public string ValorIOF { get; set; }

        [System.Xml.Serialization.XmlIgnore()]
        public bool ValorIOFSpecified { get; set; } = true;

        [XmlElement(ElementName = "IDENTIFICACAO_EMPRESA")]
        public string IdentificacaoEmpresa { get; set; }

        [System.Xml.Serialization.XmlIgnore()]
        public bool IdentificacaoEmpresaSpecified { get; set; } = true;

        /// <summary>
        /// FichaCompensacao and ReciboPagador each get their own Mensagens instance, so messages
        /// added to one do not appear in the other.
        /// </summary>
        [XmlElement(ElementName = "FICHA_COMPENSACAO")]
        public FichaCompensacao FichaCompensacao { get; set; } = new FichaCompensacao();

        [System.Xml.Serialization.XmlIgnore()]
        public bool FichaCompensacaoSpecified { get; set; } = true;

        [XmlElement(ElementName = "RECIBO_PAGADOR")]
        public ReciboPagador ReciboPagador { get; set; } = new ReciboPagador();

        [System.Xml.Serialization.XmlIgnore()]
        public bool ReciboPagadorSpecified { get; set; } = true;

        [XmlElement(ElementName = "PAGAMENTO")]
        public Pagamento Pagamento { get; set; } = new Pagamento();

        [System.Xml.Serialization.XmlIgnore()]
        public bool PagamentoSpecified { get; set; } = true;
    }

    [System.Xml.Serialization.XmlRootAttribute(ElementName = "JUROS_MORA")]
    public class JurosMora
    {
        /// <summary>
        /// Tipo has no flag and is written whenever it is set. DATA, VALOR and PERCENTUAL can each
        /// be turned off on their own through their flags.
        /// </summary>
        [XmlElement(ElementName = "TIPO")]
        public string Tipo { get; set; }

        [XmlElement(ElementName = "DATA")]
        public string Data { get; set; }

        [System.Xml.Serialization.XmlIgnore()]
        public bool DataSpecified { get; set; } = true;

        [XmlElement(ElementName = "VALOR")]
        public string Valor { get; set; }

        [System.Xml.Serialization.XmlIgnore()]
        public bool ValorSpecified { get; set; } = true;

        [XmlElement(ElementName = "PERCENTUAL")]
        public string Percentual { get; set; }

        [System.Xml.Serialization.XmlIgnore()]
        public bool PercentualSpecified { get; set; } = true;
    }

    [System.Xml.Serialization.XmlRootAttribute(ElementName = "POS_VENCIMENTO")]
    public class PosVencimento
    {
        [XmlElement(ElementName = "ACAO")]
        public string Acao { get; set; }

        [XmlElement(ElementName = "NUMERO_DIAS")]
        public int NumeroDias { get; set; }
    }

    [System.Xml.Serialization.XmlRootAttribute(ElementName = "PAGADOR")]
    public class Pagador
    {
        [XmlElement(ElementName = "CPF")]
        public string Cpf { get; set; }

        [System.Xml.Serialization.XmlIgnore()]
        public bool CpfSpecified { get; set; } = true;

        [XmlElement(ElementName = "NOME")]
        public string Nome { get; set; }

        [System.Xml.Serialization.XmlIgnore()]
        public bool NomeSpecified { get; set; } = true;

        [XmlElement(ElementName = "CNPJ")]
        public string CNPJ { get; set; }

        [System.Xml.Serialization.XmlIgnore()]
        public bool CNPJSpecified { get; set; } = true;

        [XmlElement(ElementName = "RAZAO_SOCIAL")]
        public string RazaoSocial { get; set; }

        [System.Xml.Serialization.XmlIgnore()]
        public bool RazaoSocialSpecified { get; set; } = true;

        /// <summary>
        /// Fills exactly one of the two identity pairs, chosen by length alone. A 14-character
        /// value is taken as a CNPJ; anything else, including null or an 11-character value, is
        /// taken as a CPF. The method only clears flags and never sets them back to true. A second
        /// call with the other kind of document therefore leaves all four elements suppressed.
        /// </summary>
        public void AtribuirCpfCnpjNome(string cpfCnpj, string nome)
        {
            if (cpfCnpj != null && cpfCnpj.Length == 14) // => cpf não deve ser informado
            {
                // Example: with a 14-character document, only CNPJ and RAZAO_SOCIAL are written.
                // CPF and NOME are dropped even if those properties were set earlier.
                this.CpfSpecified = false;
                this.NomeSpecified = false;

                this.RazaoSocial = nome;
                this.CNPJ = cpfCnpj;
            }
            else
            {
                // A null document also lands here. Cpf becomes null and the serializer omits it,
                // while NOME is still written if a name was given.
                this.CNPJSpecified = false;
                this.RazaoSocialSpecified = false;

                this.Nome = nome;
                this.Cpf = cpfCnpj;
            }
        }

        /// <summary>
        /// ENDERECO is written unless EnderecoSpecified is cleared. The Endereco fields have no
        /// flags, so each address part appears whenever it is non-null.
        /// </summary>
        [XmlElement(ElementName = "ENDERECO")]
        public Endereco Endereco { get; set; } = new Endereco();

        [System.Xml.Serialization.XmlIgnore()]
        public bool EnderecoSpecified { get; set; } = true;
    }

    [System.Xml.Serialization.XmlRootAttribute(ElementName = "ENDERECO")]
    public class Endereco
    {
        [XmlElement(ElementName = "LOGRADOURO")]
        public string Logradouro { get; set; }

        [XmlElement(ElementName = "BAIRRO")]
        public string Bairro { get; set; }

        [XmlElement(ElementName = "CIDADE")]
        public string Cidade { get; set; }

        [XmlElement(ElementName = "UF")]
        public string Uf { get; set; }

        [XmlElement(ElementName = "CEP")]
        public string Cep { get; set; }
    }

    [System.Xml.Serialization.XmlRootAttribute(ElementName = "MULTA")]
    public class Multa
    {
        [XmlElement(ElementName = "DATA")]
        public string Data { get; set; }

        [System.Xml.Serialization.XmlIgnore()]
        public bool DataSpecified { get; set; } = true;

        [XmlElement(ElementName = "VALOR")]
        public string Valor { get; set; }

        [System.Xml.Serialization.XmlIgnore()]
        public bool ValorSpecified { get; set; } = true;

        [XmlElement(ElementName = "PERCENTUAL")]
        public string Percentual { get; set; }

        [System.Xml.Serialization.XmlIgnore()]
        public bool PercentualSpecified { get; set; } = true;
    }

    [System.Xml.Serialization.XmlRootAttribute(ElementName = "DESCONTOS")]
    public class Descontos
    {
        /// <summary>
        /// With XmlElement on a list, each item becomes its own DESCONTO element directly inside
        /// DESCONTOS, with no extra wrapper. An empty list yields no DESCONTO children.
        /// </summary>
        [XmlElement(ElementName = "DESCONTO")]
        public List<Desconto> Desconto { get; set; } = new List<Desconto>();
    }

    [System.Xml.Serialization.XmlRootAttribute(ElementName = "DESCONTO")]
    public class Desconto
    {
        [XmlElement(ElementName = "DATA")]
        public string Data { get; set; }

        [System.Xml.Serialization.XmlIgnore()]
        public bool DataSpecified { get; set; } = true;

        [XmlElement(ElementName = "VALOR")]
        public string Valor { get; set; }

        [System.Xml.Serialization.XmlIgnore()]
        public bool ValorSpecified { get; set; } = true;

        [XmlElement(ElementName = "PERCENTUAL")]
        public string Percentual { get; set; }

        [System.Xml.Serialization.XmlIgnore()]
        public bool PercentualSpecified { get; set; } = true;

        [XmlElement(ElementName = "TIPO")]
        public string Tipo { get; set; }
    }

    [System.Xml.Serialization.XmlRootAttribute(ElementName = "FICHA_COMPENSACAO")]
    public class FichaCompensacao
    {
        [XmlElement(ElementName = "MENSAGENS")]
        public Mensagens Mensagens { get; set; } = new Mensagens();
    }

    [System.Xml.Serialization.XmlRootAttribute(ElementName = "RECIBO_PAGADOR")]
    public class ReciboPagador
    {
        [XmlElement(ElementName = "MENSAGENS")]
        public Mensagens Mensagens { get; set; } = new Mensagens();
    }

    [System.Xml.Serialization.XmlRootAttribute(ElementName = "MENSAGENS")]
    public class Mensagens
    {
        /// <summary>
        /// Each string is written as a separate MENSAGEM element inside MENSAGENS, in list order.
        /// An empty list leaves MENSAGENS empty.
        /// </summary>
        [XmlElement(ElementName = "MENSAGEM")]
        public List<string> Mensagem { get; set; } = new List<string>();
    }

    [System.Xml.Serialization.XmlRootAttribute(ElementName = "PAGAMENTO")]
    public class Pagamento
    {
        /// <summary>
        /// QuantidadePermitida is an int with no flag, so QUANTIDADE_PERMITIDA is always written,
        /// as 0 when never set. The string limits below can each be suppressed through their flags.
        /// </summary>
        [XmlElement(ElementName = "QUANTIDADE_PERMITIDA")]
        public int QuantidadePermitida { get; set; }

        [XmlElement(ElementName = "TIPO")]
        public string Tipo { get; set; }

        [System.Xml.Serialization.XmlIgnore()]
        public bool TipoSpecified { get; set; } = true;

        [XmlElement(ElementName = "VALOR_MINIMO")]
        public string ValorMinimo { get; set; }

        [System.Xml.Serialization.XmlIgnore()]
        public bool ValorMinimoSpecified { get; set; } = true;

        [XmlElement(ElementName = "VALOR_MAXIMO")]
        public string ValorMaximo { get; set; }

        [System.Xml.Serialization.XmlIgnore()]
        public bool ValorMaximoSpecified { get; set; } = true;

        [XmlElement(ElementName = "PERCENTUAL_MINIMO")]
        public string PercentualMinimo { get; set; }

        [System.Xml.Serialization.XmlIgnore()]
        public bool PercentualMinimoSpecified { get; set; } = true;

        [XmlElement(ElementName = "PERCENTUAL_MAXIMO")]
        public string PercentualMaximo { get; set; }

        [System.Xml.Serialization.XmlIgnore()]
        public bool PercentualMaximoSpecified { get; set; } = true;
    }
}
