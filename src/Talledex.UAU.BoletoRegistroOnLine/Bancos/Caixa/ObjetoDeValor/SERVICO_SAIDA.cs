/*
 * Defines the shape of the bank service's reply so that XmlSerializer can turn the reply XML into
 * objects. Deserialization starts at SERVICO_SAIDA, fills HEADER from the sibar namespace, and
 * then fills DADOS, which holds the business result in CONTROLE_NEGOCIAL and one element per
 * boleto operation. Each property only reads and writes its backing field, so the classes have no
 * logic and no shared state. The serializer uses the namespace settings on each type and property
 * to match elements, so a reply whose elements are qualified differently leaves the affected
 * properties at their defaults.
 */
namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Caixa.ObjetoDeValor
{
    /// <summary>
    /// Service reply. Its root is in the same namespace as the request, and its children are
    /// unqualified except HEADER.
    /// </summary>
    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://caixa.gov.br/sibar/manutencao_cobranca_bancaria/boleto/externo")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace = "http://caixa.gov.br/sibar/manutencao_cobranca_bancaria/boleto/externo", IsNullable = false)]
    public class SERVICO_SAIDA
    {

        /// <summary>
        /// Stays null when the reply has no HEADER element in the sibar namespace; a HEADER in the
        /// root namespace is not matched and is skipped.
        /// </summary>
        private HEADER hEADERField;

        /// <summary>
        /// A value type with no matching Specified member, so a reply without COD_RETORNO leaves 0
        /// here and cannot be told apart from a real code of 0.
        /// </summary>
        private byte cOD_RETORNOField;

        private string oRIGEM_RETORNOField;

        /// <summary>
        /// XmlSerializer usually builds an XmlNode array for untyped element content, so a plain
        /// message text comes back wrapped in nodes rather than as a string.
        /// </summary>
        private object mSG_RETORNOField;

        /// <summary>
        /// Null when the reply carries no DADOS element, for example when the envelope-level code
        /// reports a failure before any business data is produced.
        /// </summary>
        private DADOS dADOSField;

        /// <summary>
        /// The explicit sibar namespace here overrides the unqualified rule the other children
        /// follow, matching the namespace declared on the HEADER type.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Namespace = "http://caixa.gov.br/sibar")]
        public HEADER HEADER
        {
            get
            {
                return this.hEADERField;
            }
            set
            {
                this.hEADERField = value;
            }
        }

        /// <summary>
        /// Typed as byte, so a reply code outside 0 to 255 or a non-numeric code makes
        /// deserialization fail.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Namespace = "")]
        public byte COD_RETORNO
        {
            get
            {
                return this.cOD_RETORNOField;
            }
            set
            {
                this.cOD_RETORNOField = value;
            }
        }

        /// <summary>
        /// Null when the element is missing; an empty element gives an empty string instead.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Namespace = "")]
        public string ORIGEM_RETORNO
        {
            get
            {
                return this.oRIGEM_RETORNOField;
            }
            set
            {
                this.oRIGEM_RETORNOField = value;
            }
        }

        /// <summary>
        /// Typed as object, so element content arrives untyped and must be inspected before use
        /// instead of being read as a string.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Namespace = "")]
        public object MSG_RETORNO
        {
            get
            {
                return this.mSG_RETORNOField;
            }
            set
            {
                this.mSG_RETORNOField = value;
            }
        }

        /// <summary>
        /// Callers have to null-check this before they read CONTROLE_NEGOCIAL or any operation
        /// block.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Namespace = "")]
        public DADOS DADOS
        {
            get
            {
                return this.dADOSField;
            }
            set
            {
                this.dADOSField = value;
            }
        }
    }

    /// <summary>
    /// Reply header. VERSAO, UNIDADE and DATA_HORA are numeric here even though they are strings in
    /// the request, so non-numeric text in the reply fails deserialization.
    /// </summary>
    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://caixa.gov.br/sibar")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace = "http://caixa.gov.br/sibar", IsNullable = false)]
    public class HEADER
    {

        /// <summary>
        /// Read through XmlConvert, which is culture-invariant, so "1.0" parses to 1.0 and "1,0"
        /// fails whatever the machine's locale is.
        /// </summary>
        private decimal vERSAOField;

        /// <summary>
        /// Strings in the header are taken as sent, and a missing element leaves null.
        /// </summary>
        private string aUTENTICACAOField;

        private string uSUARIO_SERVICOField;

        private string oPERACAOField;

        private string sISTEMA_ORIGEMField;

        /// <summary>
        /// Holds 0 to 65535, so a unit value such as 70000 or one with a sign fails
        /// deserialization.
        /// </summary>
        private ushort uNIDADEField;

        /// <summary>
        /// Leading zeros in the digit string are dropped once parsed, so writing the value back
        /// with ToString can produce fewer digits than the bank sent.
        /// </summary>
        private ulong dATA_HORAField;

        [System.Xml.Serialization.XmlElementAttribute(Namespace = "")]
        public decimal VERSAO
        {
            get
            {
                return this.vERSAOField;
            }
            set
            {
                this.vERSAOField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace = "")]
        public string AUTENTICACAO
        {
            get
            {
                return this.aUTENTICACAOField;
            }
            set
            {
                this.aUTENTICACAOField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace = "")]
        public string USUARIO_SERVICO
        {
            get
            {
                return this.uSUARIO_SERVICOField;
            }
            set
            {
                this.uSUARIO_SERVICOField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace = "")]
        public string OPERACAO
        {
            get
            {
                return this.oPERACAOField;
            }
            set
            {
                this.oPERACAOField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace = "")]
        public string SISTEMA_ORIGEM
        {
            get
            {
                return this.sISTEMA_ORIGEMField;
            }
            set
            {
                this.sISTEMA_ORIGEMField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Namespace = "")]
        public ushort UNIDADE
        {
            get
            {
                return this.uNIDADEField;
            }
            set
            {
                this.uNIDADEField = value;
            }
        }

        /// <summary>
        /// Parsed as one unsigned integer, so the date and time arrive as a plain digit string with
        /// no separators.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Namespace = "")]
        public ulong DATA_HORA
        {
            get
            {
                return this.dATA_HORAField;
            }
            set
            {
                this.dATA_HORAField = value;
            }
        }
    }

    /// <summary>
    /// Reply data. ALTERA_BOLETO and BAIXA_BOLETO are read with the same type as INCLUI_BOLETO.
    /// </summary>
    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    [System.Xml.Serialization.XmlRootAttribute(Namespace = "", IsNullable = false)]
    public class DADOS
    {

        /// <summary>
        /// The properties of DADOS carry no element attribute, so each element name must match its
        /// property name exactly.
        /// </summary>
        private DADOSCONTROLE_NEGOCIAL cONTROLE_NEGOCIALField;

        /// <summary>
        /// Each operation block stays null unless its element appears in the reply.
        /// </summary>
        private DADOSINCLUI_BOLETO iNCLUI_BOLETOField;

        /// <summary>
        /// Elements that appear only in alteration replies have no matching property in the shared
        /// type, so XmlSerializer passes over them, raising only its unknown-element event, and
        /// they are lost.
        /// </summary>
        private DADOSINCLUI_BOLETO aLTERA_BOLETOField;

        private DADOSINCLUI_BOLETO bAIXA_BOLETOField;

        /// <summary>
        /// Consultation replies are also read with the inclusion type, so the same loss of extra
        /// elements applies here.
        /// </summary>
        private DADOSINCLUI_BOLETO cONSULTA_BOLETOField;

        public DADOSCONTROLE_NEGOCIAL CONTROLE_NEGOCIAL
        {
            get
            {
                return this.cONTROLE_NEGOCIALField;
            }
            set
            {
                this.cONTROLE_NEGOCIALField = value;
            }
        }

        public DADOSINCLUI_BOLETO INCLUI_BOLETO
        {
            get
            {
                return this.iNCLUI_BOLETOField;
            }
            set
            {
                this.iNCLUI_BOLETOField = value;
            }
        }

        public DADOSINCLUI_BOLETO ALTERA_BOLETO
        {
            get
            {
                return this.aLTERA_BOLETOField;
            }
            set
            {
                this.aLTERA_BOLETOField = value;
            }
        }

        public DADOSINCLUI_BOLETO BAIXA_BOLETO
        {
            get
            {
                return this.bAIXA_BOLETOField;
            }
            set
            {
                this.bAIXA_BOLETOField = value;
            }
        }

        public DADOSINCLUI_BOLETO CONSULTA_BOLETO
        {
            get
            {
                return this.cONSULTA_BOLETOField;
            }
            set
            {
                this.cONSULTA_BOLETOField = value;
            }
        }
    }

    /// <summary>
    /// Business result of the operation, separate from the envelope-level return code on
    /// SERVICO_SAIDA.
    /// </summary>
    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class DADOSCONTROLE_NEGOCIAL
    {

        /// <summary>
        /// The origin of the business result, distinct from the envelope-level ORIGEM_RETORNO,
        /// which can report a different source.
        /// </summary>
        private string oRIGEM_RETORNOField;

        /// <summary>
        /// Same limits as the envelope code: 0 to 255, and 0 when the element is absent.
        /// </summary>
        private byte cOD_RETORNOField;

        /// <summary>
        /// An empty MENSAGENS wrapper gives a zero-length array, so null and empty mean different
        /// reply shapes.
        /// </summary>
        private string[] mENSAGENSField;

        public string ORIGEM_RETORNO
        {
            get
            {
                return this.oRIGEM_RETORNOField;
            }
            set
            {
                this.oRIGEM_RETORNOField = value;
            }
        }

        public byte COD_RETORNO
        {
            get
            {
                return this.cOD_RETORNOField;
            }
            set
            {
                this.cOD_RETORNOField = value;
            }
        }

        /// <summary>
        /// Read from a MENSAGENS wrapper with one RETORNO child per message. A missing wrapper
        /// leaves this null, not an empty array.
        /// </summary>
        [System.Xml.Serialization.XmlArrayItemAttribute("RETORNO", IsNullable = false)]
        public string[] MENSAGENS
        {
            get
            {
                return this.mENSAGENSField;
            }
            // The setter is needed because XmlSerializer gathers the RETORNO items and then
            // assigns the finished array through it. A get-only array property would not be
            // filled.
            set
            {
                this.mENSAGENSField = value;
            }
        }
    }
}
